' Data holder for an entry with Id, IdUsuario, Iniciales, Nombre and IdGrupo; its nested key class
' is named FieldName, not FieldNames as in its siblings, and keys Id as NUM_DOC.
Namespace eBook.EntityObjects.InternalBooks
Public Class CLS_UsuariosFirmantesInfo
    Public Property Id As Integer
    Public Property IdUsuario As Integer
    Public Property Iniciales As String
    Public Property Nombre As String
    Public Property IdGrupo As Integer

    Public Class FieldName
        Public Const Id As String = "NUM_DOC"
        Public Const IdUsuario As String = "IdUsuario"
        Public Const Iniciales As String = "Iniciales"
        Public Const Nombre As String = "Nombre"
        Public Const IdGrupo As String = "IdGrupo"
    End Class

End Class
End Namespace
