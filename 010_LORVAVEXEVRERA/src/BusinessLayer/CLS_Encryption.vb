Imports System.Security.Cryptography
Imports System.Text

Namespace BusinessLayer
    ''' <summary>
    ''' AES-256 (CBC, PKCS7) of text with the framework's key; the result is Base64 with the random
    ''' IV in front of the cipher text.
    ''' </summary>
    Public NotInheritable Class CLS_Encryption
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Salt and passphrase are fixed, so every call derives the same key. Changing either, or
        ''' the iteration count below, leaves existing cipher text unreadable.
        ''' </summary>
        Private Shared ReadOnly Salt As Byte() = Encoding.UTF8.GetBytes("LORVAVEX.EVRERA")
        Private Const Passphrase As String = "EVRERA framework text key"

        ''' <summary>
        ''' Aes.Create defaults to CBC with PKCS7 padding. The key comes from Rfc2898DeriveBytes at
        ''' 1000 iterations as 32 bytes for AES-256, and callers dispose the returned object.
        ''' </summary>
        Private Shared Function NewAes() As Aes
            Dim Algorithm As Aes = Aes.Create()
            Algorithm.KeySize = 256
            Using Derive As New Rfc2898DeriveBytes(Passphrase, Salt, 1000)
                Algorithm.Key = Derive.GetBytes(32)
            End Using
            Return Algorithm
        End Function

        Public Shared Function AES256_Encrypt(ByVal PlainText As String) As String
            If PlainText Is Nothing Then Return Nothing
            Using Algorithm As Aes = NewAes()
                ' A fresh random IV per call makes equal texts encrypt differently, so the IV is
                ' stored ahead of the cipher text for AES256_Decrypt.
                Algorithm.GenerateIV()
                Using Encryptor As ICryptoTransform = Algorithm.CreateEncryptor()
                    Dim Data As Byte() = Encoding.UTF8.GetBytes(PlainText)
                    Dim Cipher As Byte() = Encryptor.TransformFinalBlock(Data, 0, Data.Length)
                    ' The result holds the IV plus the cipher. For example, "hello" is 5 bytes and
                    ' pads to one 16-byte block, so 16 + 16 = 32 bytes, or 44 Base64 characters.
                    Dim Result(Algorithm.IV.Length + Cipher.Length - 1) As Byte
                    Buffer.BlockCopy(Algorithm.IV, 0, Result, 0, Algorithm.IV.Length)
                    Buffer.BlockCopy(Cipher, 0, Result, Algorithm.IV.Length, Cipher.Length)
                    Return Convert.ToBase64String(Result)
                End Using
            End Using
        End Function

        Public Shared Function AES256_Decrypt(ByVal CipherText As String) As String
            If CipherText Is Nothing Then Return Nothing
            ' Non-Base64 input throws FormatException, and data shorter than the 16-byte IV makes
            ' the copy below throw.
            Dim Data As Byte() = Convert.FromBase64String(CipherText)
            Using Algorithm As Aes = NewAes()
                Dim IV(15) As Byte
                ' The first 16 bytes (one AES block) are the IV that AES256_Encrypt wrote in
                ' front.
                Buffer.BlockCopy(Data, 0, IV, 0, 16)
                Algorithm.IV = IV
                Using Decryptor As ICryptoTransform = Algorithm.CreateDecryptor()
                    ' A wrong key or altered data usually fails the PKCS7 padding check with a
                    ' CryptographicException.
                    Return Encoding.UTF8.GetString(Decryptor.TransformFinalBlock(Data, 16, Data.Length - 16))
                End Using
            End Using
        End Function

        ''' <summary>AES256_Encrypt under its short name.</summary>
        Public Shared Function Encrypt(ByVal PlainText As String) As String
            Return AES256_Encrypt(PlainText)
        End Function

        ''' <summary>AES256_Decrypt under its short name.</summary>
        Public Shared Function Decrypt(ByVal CipherText As String) As String
            Return AES256_Decrypt(CipherText)
        End Function
    End Class

    ''' <summary>The AES text cipher under its short name, as the web-service headers use it.</summary>
    Public NotInheritable Class CLS_AES
        Private Sub New()
        End Sub

        Public Shared Function Encrypt(ByVal PlainText As String) As String
            Return CLS_Encryption.AES256_Encrypt(PlainText)
        End Function
    End Class
End Namespace
