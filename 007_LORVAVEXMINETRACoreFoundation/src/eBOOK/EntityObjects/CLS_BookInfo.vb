' Holds the settings and state of one book as plain properties with defaults, so a new instance
' starts Active, dated today, with both folio counters at 1 and most text fields as empty strings
' rather than Nothing. The nested FieldName constants give the text names of three of these
' properties. The projectId property keeps its value as text internally while exposing it as an
' integer.
Namespace eBook.EntityObjects
Public Class CLS_BookInfo
    Public Enum eStatus
        Active
        Inactive
        Released
        Desarrollo
    End Enum

    ''' <summary>
    ''' Each constant's value is exactly the name of the matching property, so code that looks these
    ''' properties up by string matches their declared names.
    ''' </summary>
    Public Class FieldName
        Public Const IsForModule As String = "IsForModule"
        Public Const ModuleName As String = "ModuleName"
        Public Const IdObjetoObligatorio As String = "IdObjetoObligatorio"
    End Class

    Public Property Id As Integer
    Public Property Name As String = String.Empty
    Public Property Description As String = String.Empty
    Public Property TemplateId As Integer
    ''' <summary>
    ''' CreateDate, CloseDate and LastModification each default to Today, which is read when the
    ''' instance is constructed, so the time part is midnight of that day.
    ''' </summary>
    Public Property CreateDate As Date = Today
    Public Property CloseDate As Date = Today
    Public Property InitialFolio As Integer = 1
    Public Property ActualFolio As Integer = 1
    Public Property Status As eStatus = eStatus.Active
    Public Property LastUser As String = String.Empty
    Public Property LastModification As Date = Today
    Public Property Report1 As String = String.Empty
    Public Property Position As Integer
    Public Property isMonthlyBook As Boolean = False
    Public Property Report2 As String = String.Empty
    Public Property OptionalProcess As String = String.Empty
    Public Property OptionalParameters As String = String.Empty
    Public Property MandatoryProcess As String = String.Empty
    Public Property MandatoryParameters As String = String.Empty
    Public Property IsVirtualBook As Boolean = False
    Public Property IsWorkSpace As Boolean = False
    Public Property IsInternalBook As Boolean = False
    Public Property IsExcelBook As Boolean = False
    Public Property PartialName1 As String = String.Empty
    Public Property PartialName2 As String = String.Empty
    Public Property PartialName3 As String = String.Empty
    Public Property PartialName4 As String = String.Empty
    Public Property PartialName5 As String = String.Empty
    Public Property TaskList1 As Integer
    Public Property TaskList2 As Integer
    Public Property Folder As String = String.Empty
    Public Property HeaderTableName As String = String.Empty
    ''' <summary>
    ''' Unlike the string properties above, DetailTableName and ModuleName have no initializer and
    ''' start as Nothing.
    ''' </summary>
    Public Property DetailTableName As String
    Public Property IsForModule As Boolean
    Public Property ModuleName As String
    Public Property IdObjetoObligatorio As Integer

    ''' <summary>
    ''' The value is stored as text and converted on every access, for example setting 42 stores
    ''' "42" and reading converts it back to 42 with CInt.
    ''' </summary>
    Private _projectId As String

    Public Property projectId As Integer
        Get
            Return CInt(_projectId)
        End Get
        Set(value As Integer)
            _projectId = CStr(value)
        End Set
    End Property

    Public Property sobrenombre As String

End Class
End Namespace
