Imports LORVAVEX.EVRERA.DataAccess

Namespace Classes
    Partial Public Class CLS_USUARIO
        ''' <summary>The user with the lowest id in the project's Passwords database, or Nothing when there is none.</summary>
        Public Shared Function GetFirstUser() As CLS_USUARIO
            Dim Login As Object = SqlHelper.ExecuteScalar("SELECT TOP 1 USUA_LOGI FROM usuario ORDER BY USUA_ID", [GLOBAL].CONFIG.PassConnectionString)
            If Login Is Nothing OrElse IsDBNull(Login) Then Return Nothing
            Return GetUsuaurioByLogin_(CStr(Login))
        End Function
    End Class
End Namespace
