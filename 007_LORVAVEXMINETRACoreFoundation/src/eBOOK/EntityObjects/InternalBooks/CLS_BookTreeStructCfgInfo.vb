' Holds the settings for showing one book as a hierarchical tree. These settings cover which user
' actions are allowed, which field links a node to its parent, how many characters an account code
' has, and the list of columns to show. The nested FieldName constants give the storage column
' name for each property, so loading or saving code can read and write each value by name. The
' ComponentModel attributes let a property grid or data binding show each value with a Spanish
' caption and description. FieldCfg holds the CLS_BookTreeStructFieldInfo entries that describe
' the tree's columns.
Imports System.ComponentModel

Namespace eBook.EntityObjects.InternalBooks
Public Class CLS_BookTreeStructCfgInfo

  ''' <summary>
  ''' A new instance has every Allow flag set to True, a parent field of "ParentList" and 10 account
  ''' characters. Code that never sets these properties therefore gets a fully enabled tree rather
  ''' than False and 0. The constructor runs after the field initializers, so ParentFieldName ends
  ''' up as "ParentList" even though its backing field starts as String.Empty.
  ''' </summary>
  Public Sub New()
    AllowAddNew = True
    AllowEdit = True
    AllowDelete = True
    AllowExportExcel = True
    AllowMoveTree = True
    AllowPrintPreview = True
    ParentFieldName = "ParentList"
    AccountCaracterNumber = 10
  End Sub

  ''' <summary>
  ''' These are storage column names, not property names. Two of them differ from their property: Id
  ''' maps to "num_doc" and AccountCaracterNumber maps to "CaracteresCuenta", so lookups keyed by
  ''' property name will not find those two.
  ''' </summary>
  Public Class FieldName
    Public Const Id As String = "num_doc"
    Public Const BookId As String = "BookId"
    Public Const Code As String = "Code"
    Public Const Title As String = "Title"
    ''' <summary>
    ''' This is the column that stores the ParentFieldName setting, not the parent field itself,
    ''' whose default value is "ParentList".
    ''' </summary>
    Public Const ParentFieldName As String = "ParentFieldName"
    Public Const AllowPrintPreview As String = "AllowPrintPreview"
    Public Const AllowExportExcel As String = "AllowExportExcel"
    Public Const AllowMoveTree As String = "AllowMoveTree"
    Public Const AllowAddNew As String = "AllowAddNew"
    Public Const AllowEdit As String = "AllowEdit"
    Public Const AllowDelete As String = "AllowDelete"
    Public Const BookCategoryId As String = "BookCategoryId"
    Public Const IsAccountingCatalog As String = "IsAccountingCatalog"
    Public Const AccountCaracterNumber As String = "CaracteresCuenta"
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

  Private _BookId As Integer
  ''' <summary>
  ''' ReadOnly(True) only stops editing in a property grid, which still shows the value; the setter
  ''' stays open to code.
  ''' </summary>
  <Bindable(True), Browsable(True), Category("Data"), DesignOnly(False),
         Description("Indica el book que tiene la caracteristica de comportarse como arbol."),
         DisplayName("IdDelBook"), [ReadOnly](True)>
  Public Property BookId As Integer
    Get
      Return _BookId
    End Get
    Set(value As Integer)
      _BookId = value
    End Set
  End Property

  Private _Code As String = String.Empty
  <Bindable(True), Browsable(True), Category("Data"), DesignOnly(False),
   Description("Indica el la clave de este árbol jerarquico."),
   DisplayName("Clave"), [ReadOnly](True)>
  Public Property Code As String
    Get
      Return _Code
    End Get
    Set(value As String)
      _Code = value
    End Set
  End Property

  Private _Title As String = String.Empty
  <Bindable(True), Browsable(True), Category("Data"), DesignOnly(False),
   Description("Indica el titulo que se utilizará para el árbol."),
   DisplayName("Título"), [ReadOnly](True)>
  Public Property Title As String
    Get
      Return _Title
    End Get
    Set(value As String)
      _Title = value
    End Set
  End Property

  Private _ParentFieldName As String = String.Empty
  <Bindable(True), Browsable(True), Category("Data"), DesignOnly(False),
   Description("Indica el nombre del campo que se utilizará como campo padre para realizar la relacion jerarquica entre los elementos.."),
   DisplayName("CampoPadre"), [ReadOnly](True)>
  Public Property ParentFieldName As String
    Get
      Return _ParentFieldName
    End Get
    Set(value As String)
      _ParentFieldName = value
    End Set
  End Property

  Private _AllowPrintPreview As Boolean
  ''' <summary>
  ''' Unlike the other Allow flags, this one is marked ReadOnly(True), so a property grid user
  ''' cannot switch it off, though code can.
  ''' </summary>
  <Bindable(True), Browsable(True), Category("Data"), DesignOnly(False),
         Description("Indica si el botón de vista previa a la impresión deberá aparecer en el arbol."),
         DisplayName("MostrarBotonVistaPrevia"), [ReadOnly](True)>
  Public Property AllowPrintPreview As Boolean
    Get
      Return _AllowPrintPreview
    End Get
    Set(value As Boolean)
      _AllowPrintPreview = value
    End Set
  End Property


  Private _AllowExportExcel As Boolean
  <Bindable(True), Browsable(True), Category("Data"), DesignOnly(False),
         Description("Indica si el botón de exportar a excel deberá aparecer en la pantalla de este arbol."),
         DisplayName("MostrarBotonExportarAExcel"), [ReadOnly](False)>
  Public Property AllowExportExcel As Boolean
    Get
      Return _AllowExportExcel
    End Get
    Set(value As Boolean)
      _AllowExportExcel = value
    End Set
  End Property

  Private _AllowMoveTree As Boolean
  <Bindable(True), Browsable(True), Category("Data"), DesignOnly(False),
         Description("Indica si los usuarios tendran la posibilidad de mover los nodos del arbol."),
         DisplayName("PermitirMoverNodos"), [ReadOnly](False)>
  Public Property AllowMoveTree As Boolean
    Get
      Return _AllowMoveTree
    End Get
    Set(value As Boolean)
      _AllowMoveTree = value
    End Set
  End Property

  Private _AllowAddNew As Boolean
  <Bindable(True), Browsable(True), Category("Data"), DesignOnly(False),
         Description("Indica si el usuario podrá agregar nuevos elementos al arbol."),
         DisplayName("PermitirNuevos"), [ReadOnly](False)>
  Public Property AllowAddNew As Boolean
    Get
      Return _AllowAddNew
    End Get
    Set(value As Boolean)
      _AllowAddNew = value
    End Set
  End Property

  Private _AllowEdit As Boolean
  <Bindable(True), Browsable(True), Category("Data"), DesignOnly(False),
        Description("Indica si los usuarios podrán editar un elemento del árbol."),
    DisplayName("PermitirEditar"), [ReadOnly](False)>
  Public Property AllowEdit As Boolean
    Get
      Return _AllowEdit
    End Get
    Set(value As Boolean)
      _AllowEdit = value
    End Set
  End Property

  Private _FieldCfg As List(Of CLS_BookTreeStructFieldInfo)
  ''' <summary>
  ''' The getter creates an empty list on first read, so callers can Add without a null check.
  ''' Assigning Nothing is accepted, and the next read replaces it with a fresh empty list. The
  ''' getter returns the stored list itself, so changes made through it change this object.
  ''' </summary>
  <Bindable(True), Browsable(True), Category("Data"), DesignOnly(False),
      Description("Indica los campos que se mostrarán en el arbol."),
             DisplayName("CamposDelArbol"), [ReadOnly](False)>
  Public Property FieldCfg As List(Of CLS_BookTreeStructFieldInfo)
    Get
      If _FieldCfg Is Nothing Then
        _FieldCfg = New List(Of CLS_BookTreeStructFieldInfo)
      End If
      Return _FieldCfg
    End Get
    Set(value As List(Of CLS_BookTreeStructFieldInfo))
      _FieldCfg = value
    End Set
  End Property

  Private _AllowDelete As Boolean
  <Bindable(True), Browsable(True), Category("Data"), DesignOnly(False),
        Description("Indica si los usuarios podrán eliminar un elemento del árbol."),
    DisplayName("PermitirEliminar"), [ReadOnly](False)>
  Public Property AllowDelete As Boolean
    Get
      Return _AllowDelete
    End Get
    Set(value As Boolean)
      _AllowDelete = value
    End Set
  End Property

  ''' <summary>
  ''' This property and IsAccountingCatalog carry no ComponentModel attributes, so a property grid
  ''' uses the framework defaults: browsable, editable and with no caption.
  ''' </summary>
  Private _BookCategoryId As Integer
  Public Property BookCategoryId As Integer
    Get
      Return _BookCategoryId
    End Get
    Set(value As Integer)
      _BookCategoryId = value
    End Set
  End Property

  Private _IsAccountingCatalog As Boolean
  Public Property IsAccountingCatalog As Boolean
    Get
      Return _IsAccountingCatalog
    End Get
    Set(value As Boolean)
      _IsAccountingCatalog = value
    End Set
  End Property

  Private _AccountCaracterNumber As Integer
  ''' <summary>
  ''' The constructor starts this at 10. The setter does no range check, so zero or a negative count
  ''' is stored as given.
  ''' </summary>
  <Bindable(True), Browsable(True), Category("Data"), DesignOnly(False),
 Description("Indica la cantidad de caracteres o dígitos asignados para la cuenta contable."),
 DisplayName("Caracteres Cuenta"), [ReadOnly](False)>
  Public Property AccountCaracterNumber As Integer
    Get
      Return _AccountCaracterNumber
    End Get
    Set(value As Integer)
      _AccountCaracterNumber = value
    End Set
  End Property

End Class
End Namespace
