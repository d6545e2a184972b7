' Plain holder for a catalog's configuration: name, code, description, a link to a tree
' configuration (IdTreeConfig), the catalog id, the number of account digits and an account flag.
' DataBaseFieldName gives the storage column for each property. There is no constructor and there
' are no initializers, so the strings start as Nothing rather than String.Empty as in the tree
' classes.
Namespace eBook.EntityObjects.InternalBooks
Public Class CLS_CatalogoConfigInfo
  Private _Id As Integer
  Public Property Id As Integer
    Get
      Return _Id
    End Get
    Set(value As Integer)
      _Id = value
    End Set
  End Property

  ''' <summary>
  ''' Name, Code and Description start as Nothing, so callers must handle Nothing before calling
  ''' string methods on them.
  ''' </summary>
  Private _Name As String
  Public Property Name As String
    Get
      Return _Name
    End Get
    Set(value As String)
      _Name = value
    End Set
  End Property

  Private _Code As String
  Public Property Code As String
    Get
      Return _Code
    End Get
    Set(value As String)
      _Code = value
    End Set
  End Property

  Private _Description As String
  Public Property Description As String
    Get
      Return _Description
    End Get
    Set(value As String)
      _Description = value
    End Set
  End Property

  Private _IdTreeConfig As Integer
  Public Property IdTreeConfig As Integer
    Get
      Return _IdTreeConfig
    End Get
    Set(value As Integer)
      _IdTreeConfig = value
    End Set
  End Property

  Private _IdCatalog As Integer
  Public Property IdCatalog As Integer
    Get
      Return _IdCatalog
    End Get
    Set(value As Integer)
      _IdCatalog = value
    End Set
  End Property

  ''' <summary>
  ''' This starts at 0 when unset, unlike the tree configuration's AccountCaracterNumber, which
  ''' defaults to 10.
  ''' </summary>
  Private _DigitosCta As Integer
  Public Property DigitosCta As Integer
    Get
      Return _DigitosCta
    End Get
    Set(value As Integer)
      _DigitosCta = value
    End Set
  End Property


  ''' <summary>
  ''' The flag is held as a Double, not a Boolean. CBool turns any nonzero value, such as 1 or 0.5,
  ''' into True, and 0 into False.
  ''' </summary>
  Private _IsCuentaContable As Double
  Public Property IsCuentaContable As Double
    Get
      Return _IsCuentaContable
    End Get
    Set(value As Double)
      _IsCuentaContable = value
    End Set
  End Property

  Public Class DataBaseFieldName
    ''' <summary>
    ''' "Num_Doc" differs in case from the "num_doc" used by the tree classes, so whether lookups
    ''' match depends on how the reader compares column names.
    ''' </summary>
    Public Const Id As String = "Num_Doc"
    Public Const Name As String = "Name"
    Public Const Code As String = "Code"
    Public Const Description As String = "Description"
    Public Const IdTreeConfig As String = "IdTreeConfig"
    Public Const IdCatalog As String = "IdCatalog"
    Public Const DigitosCta As String = "DigitosCta"
    Public Const IsCuentaContable As String = "IsCuentaContable"
  End Class
End Class
End Namespace
