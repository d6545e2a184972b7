Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The application settings of this part: the address of the report XML service. Its default
    ''' points at the web-service stand-in on this machine (stubs/WebServices).
    ''' </summary>
    Friend NotInheritable Class MySettings
        Inherits System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared Function GetInstance() As MySettings
            Return defaultInstance
        End Function

        <System.Configuration.ApplicationScopedSettingAttribute(),
         System.Configuration.SpecialSettingAttribute(System.Configuration.SpecialSetting.WebServiceUrl),
         System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:18080/WS_EscribeXML/Service1.asmx")>
        Public ReadOnly Property ReportesX_WSxml_ServicioEscribeXML() As String
            Get
                Return CType(Me("ReportesX_WSxml_ServicioEscribeXML"), String)
            End Get
        End Property
    End Class
End Namespace
