' One ribbon entry with its column-name constants, linking to its menu option and item type by
' integer id.
Namespace Estuder.EntityObjects
Public Class CLS_RibbonConfigurationInfo


    Public Property Id As Integer
    Public Property ParentId As Integer
    ''' <summary>
    ''' Spelled Descripcion, but its column constant is FieldName.Description. The string properties
    ''' here have no initializer and start as Nothing.
    ''' </summary>
    Public Property Descripcion As String
    Public Property MenuOptionId As Integer
    Public Property Order As Integer
    Public Property ItemType As Integer
    Public Property ProgramCode As String

    Public Class FieldName
        Public Const Id As String = "Id"
        Public Const ParentId As String = "ParentId"
        Public Const Description As String = "Description"
        Public Const MenuOptionId As String = "MenuOptionId"
        Public Const Order As String = "Order"
        Public Const ItemType As String = "ItemType"
        Public Const ProgramCode As String = "ProgramCode"

    End Class

End Class
End Namespace
