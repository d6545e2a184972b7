Partial Public NotInheritable Class Funciones

    ''' <summary>True when the text (blanks around it aside) is Base64: a multiple of four
    ''' characters of the Base64 alphabet that decodes.</summary>
    Public Shared Function IsBase64String(ByVal Value As String) As Boolean
        If String.IsNullOrWhiteSpace(Value) Then Return False
        Dim s As String = Value.Trim()
        If s.Length Mod 4 <> 0 Then Return False
        Try
            Convert.FromBase64String(s)
            Return True
        Catch ex As FormatException
            Return False
        End Try
    End Function

End Class
