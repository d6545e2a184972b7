' Holds one product category record in plain auto-properties. The nested FieldName constants pair
' each property with a field name string. A new instance starts with empty text fields, no parent
' (-1) and active set to True.
Namespace eBook.EntityObjects.DefaultBooks

    Public Class CLS_ProductCategoryInfo
        Public Class FieldName
            ''' <summary>
            ''' This "NUM_DOC" string is also the Id field name in the product class.
            ''' </summary>
            Public Const Id = "NUM_DOC"
            Public Const Code = "Code01"
            Public Const Name = "Name01"
            Public Const Description = "Description01"
            Public Const Parent = "Parent01"
            Public Const IsActive = "IsActive01"
        End Class

#Region "Constructors / Destructors"
        Public Sub New()
        End Sub
#End Region

#Region "Properties"
        Public Property Id() As Integer
        Public Property Code() As String = String.Empty
        Public Property Name() As String = String.Empty
        Public Property Description() As String = String.Empty
        ''' <summary>
        ''' The field name that goes with this property is FieldName.Parent; there is no ParentId
        ''' constant.
        ''' </summary>
        Public Property ParentId() As Integer = -1
        Public Property IsActive() As Boolean = True
#End Region

    End Class
End Namespace
