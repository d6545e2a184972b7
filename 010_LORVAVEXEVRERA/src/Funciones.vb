''' <summary>
''' General functions of the framework.
''' </summary>
Public NotInheritable Class Funciones
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Turns a password as stored in a configuration file (Base64 of its UTF-8 text) back into the
    ''' password.
    ''' </summary>
    Public Shared Function Decodifica_(ByVal Value As String) As String
        If String.IsNullOrEmpty(Value) Then Return String.Empty
        Return System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(Value))
    End Function
End Class
