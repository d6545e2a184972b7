' Provides read-only access to three web-service endpoint settings through one shared,
' synchronized settings object. The shared field is created once during type initialization and
' wrapped by ApplicationSettingsBase.Synchronized, and Default hands that same object to every
' caller. Each property looks up its value by string key in the settings store. When configuration
' supplies no value, the value in the property's DefaultSettingValue attribute is used instead.
Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "15.9.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' Synchronized returns a wrapper whose members are thread-safe, so concurrent readers can
        ''' share this single instance without their own locking.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' Application scope means the value comes from the application's configuration and cannot
        ''' be saved back at runtime, which matches the missing setter. WebServiceUrl tags the
        ''' setting as a service endpoint.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:18080/LicenseService/Service.asmx")>  _
        Public ReadOnly Property CHK_NETWinForms_LicenseService_Service() As String
            Get
                ' The indexer key must match the setting name exactly. A mismatch throws
                ' SettingsPropertyNotFoundException instead of falling back to the default.
                Return CType(Me("CHK_NETWinForms_LicenseService_Service"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:18080/ProductsService/Service.asmx")>  _
        Public ReadOnly Property CHK_NETWinForms_v5_1_ProductsService_Service() As String
            Get
                Return CType(Me("CHK_NETWinForms_v5_1_ProductsService_Service"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:18080/LicenseService2012/Service.asmx")>  _
        Public ReadOnly Property CHK_NETWinForms_v5_1_0_9_LicenseService2012_Service() As String
            Get
                Return CType(Me("CHK_NETWinForms_v5_1_0_9_LicenseService2012_Service"),String)
            End Get
        End Property
    End Class
End Namespace
