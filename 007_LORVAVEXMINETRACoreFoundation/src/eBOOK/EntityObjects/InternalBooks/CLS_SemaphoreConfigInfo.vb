' Holds one semaphore configuration record as plain auto-properties with no validation or
' behavior. The nested FieldName class pairs each property with a constant string key, which other
' code can use to read or write that value by name. Green, yellow and red are modeled the same
' way, each with its own filter id, report id and description, next to a principal report, a
' workspace, a schedule and an agenda flag.
Namespace eBook.EntityObjects.InternalBooks
Public Class CLS_SemaphoreConfigInfo
#Region "Variables Globales"
#End Region
#Region "Propiedades"
    Public Property Id() As Integer
    Public Property Code() As String
    Public Property Name() As String
    Public Property Description() As String
    Public Property WorkspaceId() As Integer
    Public Property ScheduleId() As Integer
    ''' <summary>
    ''' The three color levels are separate properties rather than a collection, so adding a level
    ''' means adding properties here and matching constants in FieldName.
    ''' </summary>
    Public Property GreenFilterId() As Integer
    Public Property YellowFilterId() As Integer
    Public Property RedFilterId() As Integer
    Public Property ReportGreenId() As Integer
    Public Property ReportYellowId() As Integer
    Public Property ReportRedId() As Integer
    Public Property PrincipalReportId() As Integer
    Public Property DescriptionGreen() As String
    Public Property DescriptionYellow() As String
    Public Property DescriptionRed() As String
    Public Property UsarAgenda() As Boolean

#End Region
#Region "Clase Field"
    ''' <summary>
    ''' The keys are fixed compile-time strings, so renaming a property does not change its key.
    ''' </summary>
    Public Class FieldName
#Region "Propiedades Padre"
        ''' <summary>
        ''' Id maps to "NUM_DOC" rather than its own name, while every member in the next region
        ''' uses a key equal to its property name.
        ''' </summary>
        Public Const Id As String = "NUM_DOC"
        Public Const Code As String = "Codigo"
        Public Const Name As String = "Nombre"
        Public Const Description As String = "Descripcion"
#End Region
#Region "Miembros"
        Public Const WorkspaceId As String = "WorkspaceId"
        Public Const ScheduleId As String = "ScheduleId"
        Public Const GreenFilterId As String = "GreenFilterId"
        Public Const YellowFilterId As String = "YellowFilterId"
        Public Const RedFilterId As String = "RedFilterId"
        Public Const ReportGreenId As String = "ReportGreenId"
        Public Const ReportYellowId As String = "ReportYellowId"
        Public Const ReportRedId As String = "ReportRedId"
        Public Const PrincipalReportId As String = "PrincipalReportId"
        Public Const DescriptionGreen As String = "DescriptionGreen"
        Public Const DescriptionYellow As String = "DescriptionYellow"
        Public Const DescriptionRed As String = "DescriptionRed"
        Public Const UsarAgenda As String = "UsarAgenda"
#End Region
    End Class
#End Region
End Class
End Namespace
