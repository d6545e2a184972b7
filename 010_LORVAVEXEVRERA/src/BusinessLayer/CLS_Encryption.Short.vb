Namespace BusinessLayer
    Partial Public Class CLS_Encryption
        ''' <summary>AES256_Encrypt under its short name.</summary>
        Public Shared Function Encrypt(ByVal PlainText As String) As String
            Return AES256_Encrypt(PlainText)
        End Function

        ''' <summary>AES256_Decrypt under its short name.</summary>
        Public Shared Function Decrypt(ByVal CipherText As String) As String
            Return AES256_Decrypt(CipherText)
        End Function
    End Class
End Namespace
