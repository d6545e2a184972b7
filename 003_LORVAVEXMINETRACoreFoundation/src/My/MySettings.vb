Option Strict Off
Option Explicit On

Namespace My

    ''' <summary>
    ''' Application settings of CoreFoundation: the service addresses of its proxies. The defaults
    ''' point at the web-service stand-in (stubs/WebServices) on this machine; an app.config entry
    ''' of the same name overrides them.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "15.9.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' Address of the DbMinetraWS store (stubs/WebServices on this machine).
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:18080/DbMinetraWS/Service.asmx")>  _
        Public ReadOnly Property PrivoRia_v5_1_0_35_DbMinetraWS_Service() As String
            Get
                Return CType(Me("PrivoRia_v5_1_0_35_DbMinetraWS_Service"),String)
            End Get
        End Property

        ''' <summary>
        ''' Address of the licence service, read by both MinetraLicenseService and MinetraMxLicenseService.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:18080/MinetraLicenseService/Service.asmx")>  _
        Public ReadOnly Property PrivoRia_MinetraLicenseService_Service() As String
            Get
                Return CType(Me("PrivoRia_MinetraLicenseService_Service"),String)
            End Get
        End Property

        ''' <summary>
        ''' Address of the corporate web service that CLS_MinetraCorpWebService_BAL calls by hand-built SOAP.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:18080/CoreFoundation_DbMinetraWS_Comm/CoreFoundation_DbMinetraWS_Server.asmx")>  _
        Public ReadOnly Property MinetraCorpWebService_Url() As String
            Get
                Return CType(Me("MinetraCorpWebService_Url"),String)
            End Get
        End Property
    End Class
End Namespace
