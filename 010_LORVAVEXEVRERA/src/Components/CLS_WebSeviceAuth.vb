Imports System.Configuration

Namespace Components
    ''' <summary>
    ''' The user name and password the program sends to the support web services, from the
    ''' program's settings (appSettings WebServiceAuthUser and WebServiceAuthPassword).
    ''' </summary>
    Public Class CLS_WebSeviceAuth
        Public Function GetAuthUser() As String
            Return If(ConfigurationManager.AppSettings("WebServiceAuthUser"), String.Empty)
        End Function

        Public Function GetAuthPassw() As String
            Return If(ConfigurationManager.AppSettings("WebServiceAuthPassword"), String.Empty)
        End Function
    End Class
End Namespace
