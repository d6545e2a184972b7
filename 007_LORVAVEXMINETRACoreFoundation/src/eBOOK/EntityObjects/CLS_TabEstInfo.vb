' Holds one record's values as plain properties: an id, code, description, table name, six
' numbered field and header slots, a multiple-book id, a filter id and a status. The nested
' FieldName class gives the column name string for each property, and eStatus gives the status
' values.
Namespace eBook.EntityObjects
Public Class CLS_TabEstInfo
   Public Property Id As Integer
   Public Property Code As String
   Public Property Description As String
   Public Property TableName As String
   ''' <summary>
   ''' Six numbered Field slots; each has a Header property with the same number below.
   ''' </summary>
   Public Property Field1 As String
   Public Property Field2 As String
   Public Property Field3 As String
   Public Property Field4 As String
   Public Property Field5 As String
   Public Property Field6 As String
   Public Property Header1 As String
   Public Property Header2 As String
   Public Property Header3 As String
   Public Property Header4 As String
   Public Property Header5 As String
   Public Property Header6 As String
   Public Property MultipleBookId As Integer
   Public Property FilterId As Integer
   ''' <summary>
   ''' New instances start as Active unless Status is set otherwise.
   ''' </summary>
   Public Property Status As eStatus = eStatus.Active

   ''' <summary>
   ''' Each constant gives the column name for the property of the same name, for example Code maps
   ''' to "Clave".
   ''' </summary>
   Public Class FieldName
      Public Const Id As String = "Tab_id"
      Public Const Code As String = "Clave"
      Public Const Description As String = "Descrip"
      Public Const TableName As String = "TabNom"
      Public Const Field1 As String = "Campo1"
      Public Const Field2 As String = "Campo2"
      Public Const Field3 As String = "Campo3"
      Public Const Field4 As String = "Campo4"
      Public Const Field5 As String = "Campo5"
      Public Const Field6 As String = "Campo6"
      Public Const Header1 As String = "Header1"
      Public Const Header2 As String = "Header2"
      Public Const Header3 As String = "Header3"
      Public Const Header4 As String = "Header4"
      Public Const Header5 As String = "Header5"
      Public Const Header6 As String = "Header6"
      Public Const MultipleBookId = "BLQMulti"
      Public Const FilterId As String = "FilterId"
      Public Const Status As String = "Estatus"
   End Class

   ''' <summary>
   ''' The explicit values fix the integers the members convert to: Inactive is 0 and Active is 1.
   ''' </summary>
   Public Enum eStatus
      Inactive = 0
      Active = 1
   End Enum
End Class
End Namespace
