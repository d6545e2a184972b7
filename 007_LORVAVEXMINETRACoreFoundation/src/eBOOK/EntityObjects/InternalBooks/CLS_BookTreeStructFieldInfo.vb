' Describes one column shown in a book's tree view: the tree configuration it belongs to
' (TreeCfgId), the field name, its display caption and its position (Order). FieldNames gives the
' storage column for each property, and some of these differ from the property name, for example
' "FieldDesc" for FieldDescription and "ColOrder" for Order. Instances are collected in
' CLS_BookTreeStructCfgInfo.FieldCfg.
Imports System.ComponentModel

Namespace eBook.EntityObjects.InternalBooks
Public Class CLS_BookTreeStructFieldInfo
  ''' <summary>
  ''' Nothing is set here, so a new entry has empty strings from the field initializers and zero for
  ''' Id, TreeCfgId and Order.
  ''' </summary>
  Public Sub New()

  End Sub
  Public Class FieldNames
    Public Const Id As String = "num_doc"
    Public Const TreeCfgId As String = "TreeCfgId"
    Public Const FieldName As String = "FieldName"
    Public Const FieldDescription As String = "FieldDesc"
    Public Const Order As String = "ColOrder"

  End Class
  Private _Id As Integer
  Public Property Id As Integer
    Get
      Return _Id
    End Get
    Set(value As Integer)
      _Id = value
    End Set
  End Property


  Private _TreeCfgId As Integer
  ''' <summary>
  ''' Every attributed property in this class is ReadOnly(True), so a property grid shows them but
  ''' does not let users edit them; code can still set them.
  ''' </summary>
  <Bindable(True), Browsable(True), Category("Data"), DesignOnly(False),
      Description("Indica el id del arbol al cual pertenece"),
             DisplayName("IdDelArbol"), [ReadOnly](True)>
  Public Property TreeCfgId As Integer
    Get
      Return _TreeCfgId
    End Get
    Set(value As Integer)
      _TreeCfgId = value
    End Set
  End Property

  Private _FieldName As String = String.Empty
  <Bindable(True), Browsable(True), Category("Data"), DesignOnly(False),
      Description("Indica el nombre del campo."),
           DisplayName("Campo"), [ReadOnly](True)>
  Public Property FieldName As String
    Get
      Return _FieldName
    End Get
    Set(value As String)
      _FieldName = value
    End Set
  End Property

  Private _FieldDescription As String = String.Empty
  <Bindable(True), Browsable(True), Category("Data"), DesignOnly(False),
      Description("Indica la descripción del campo."),
     DisplayName("Descripción"), [ReadOnly](True)>
  Public Property FieldDescription As String
    Get
      Return _FieldDescription
    End Get
    Set(value As String)
      _FieldDescription = value
    End Set
  End Property

  Private _Order As Integer
  ''' <summary>
  ''' Nothing here sorts entries or checks that values are unique, so two fields with the same Order
  ''' are stored as given.
  ''' </summary>
  <Bindable(True), Browsable(True), Category("Data"), DesignOnly(False),
      Description("Indica el orden de este campo."),
           DisplayName("Orden"), [ReadOnly](True)>
  Public Property Order As Integer
    Get
      Return _Order
    End Get
    Set(value As Integer)
      _Order = value
    End Set
  End Property

End Class
End Namespace
