' Holds a day, month and description, with a nested class naming their stored columns.
Namespace eBook.EntityObjects.InternalBooks
    Public Class CLS_FechasInfo
        ''' <summary>
        ''' Id starts at -1 rather than 0, while Dia and Mes start at 0.
        ''' </summary>
        Public Property Id As Integer = -1
        Public Property Dia As Integer
        Public Property Mes As Integer
        Public Property Descripcion As String

        Public Class FieldNames
            Public Const Id As String = "ID"
            Public Const Dia As String = "Dia"
            Public Const Mes As String = "Mes"
            Public Const Descripcion As String = "Descripcion"

        End Class
    End Class
End Namespace
