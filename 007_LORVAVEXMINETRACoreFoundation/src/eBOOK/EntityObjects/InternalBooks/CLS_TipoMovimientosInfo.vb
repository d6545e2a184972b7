' Plain data holder for an Id, Clave and Descripcion, with FieldNames giving each property's
' string key; the Id key reads Num_Doc.
Namespace eBook.EntityObjects.InternalBooks
Public Class CLS_TipoMovimientosInfo
#Region "Fields"

    Public Property Id As Integer
    Public Property Clave As String
    Public Property Descripcion As String

    Public Class FieldNames
        Public Const Clave As String = "Clave"
        Public Const Descripcion As String = "Descripcion"
        Public Const Id As String = "Num_Doc"
    End Class

#End Region
End Class
End Namespace
