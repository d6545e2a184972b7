' Holds one bank record's id and three text fields, with FieldName giving the key for each; the
' auto-properties start as 0 and Nothing.
Namespace eBook.EntityObjects.DefaultBooks
    Public Class CLS_BankInfo

        Public Class FieldName
            Public Const Id As String = "NUM_DOC"
            Public Const Clave As String = "Clave"
            Public Const NombreCorto As String = "NombreCorto"
            Public Const RazonSocial As String = "RazonSocial"

        End Class

        Public Property Id As Integer

        Public Property Clave As String

        Public Property NombreCorto As String


        Public Property RazonSocial As String


    End Class
End Namespace
