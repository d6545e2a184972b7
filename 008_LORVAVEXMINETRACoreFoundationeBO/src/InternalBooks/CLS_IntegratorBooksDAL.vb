Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks

Namespace InternalBooks

    ''' <summary>The integrators (book iIntegradorConfig), found by their key (Clave).</summary>
    Public Class CLS_IntegradorConfigDAL
        Inherits CLS_InternalBookDAL(Of CLS_IntegradorConfigInfo)
        Public Sub New()
            MyBase.New("iIntegradorConfig")
        End Sub
        Public Function GetByClave(ByVal Clave As String) As CLS_IntegradorConfigInfo
            Return GetBy("Clave", Clave)
        End Function
    End Class

    ''' <summary>The subsets shown by each integrator (book iSubConjuntosIntegrador).</summary>
    Public Class CLS_SubConjuntosIntegradorDAL
        Inherits CLS_InternalBookDAL(Of CLS_SubConjuntosIntegradorInfo)
        Public Sub New()
            MyBase.New("iSubConjuntosIntegrador")
        End Sub
    End Class

    ''' <summary>The schedules (book iScheduleConfig), found by their code.</summary>
    Public Class CLS_ScheduleConfigDAL
        Inherits CLS_InternalBookDAL(Of CLS_ScheduleConfigInfo)
        Public Sub New()
            MyBase.New("iScheduleConfig")
        End Sub
        Public Function GetByCode(ByVal Code As String) As CLS_ScheduleConfigInfo
            Return GetBy("Code", Code)
        End Function
    End Class

    ''' <summary>The subsets (book iSubSet), found by their code.</summary>
    Public Class CLS_SubSetDAL
        Inherits CLS_InternalBookDAL(Of CLS_SubsetInfo)
        Public Sub New()
            MyBase.New("iSubSet")
        End Sub
        Public Function GetByCode(ByVal Code As String) As CLS_SubsetInfo
            Return GetBy("Code", Code)
        End Function
    End Class

    ''' <summary>The reports (table Reportes) and their filter variables (table Reportes_Preguntas).</summary>
    Public Class CLS_ReportDAL
        Inherits CLS_InternalBookDAL(Of CLS_ReportInfo)
        Public Sub New()
            MyBase.New("Reportes")
        End Sub
        Public Function GetId(ByVal Name As String) As Integer
            Dim r = GetBy("Name", Name)
            Return If(r Is Nothing, 0, r.Id)
        End Function
        Public Function GetReportVariables(ByVal ReportId As Integer) As List(Of CLS_ReportQuestionInfo)
            Dim q As New CLS_EntityTable(Of CLS_ReportQuestionInfo)("Reportes_Preguntas")
            Return q.SelectWhere(ConnectionString, String.Format("[{0}] = @r", q.Column("ReportId")), New SqlParameter("@r", ReportId))
        End Function
        Public Function InsertVariable(ByVal Question As CLS_ReportQuestionInfo) As Integer
            Return New CLS_EntityTable(Of CLS_ReportQuestionInfo)("Reportes_Preguntas").Insert(ConnectionString, Question)
        End Function
    End Class

    ''' <summary>The alert tables of the accounting sections (ta_ and the section code).</summary>
    Public Class CLS_AlertasConfigDAL
        Public Sub New()
            If LORVAVEX.EVRERA.GLOBAL.CONFIG IsNot Nothing Then ConnectionString = LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString
        End Sub
        Public Property ConnectionString As String

        ''' <summary>
        ''' Writes the process month and year of a section into its alert table (one row, created
        ''' with the table when missing); returns the rows written.
        ''' </summary>
        Public Function SetProcessMonth(ByVal TableName As String, ByVal Month As Integer, ByVal Year As Integer) As Integer
            If CLS_EntityTable(Of CLS_MatriculaInfo).TableColumns(ConnectionString, TableName).Count = 0 Then
                SqlHelper.ExecuteNonQuery(String.Format("CREATE TABLE [{0}] ([Id] INT IDENTITY(1,1) PRIMARY KEY, [MesProceso] INT NULL, [AnioProceso] INT NULL)", TableName), ConnectionString)
            End If
            Dim n As Integer = SqlHelper.ExecuteNonQuery(String.Format("UPDATE [{0}] SET MesProceso = @m, AnioProceso = @a", TableName), ConnectionString,
                                                         New SqlParameter("@m", Month), New SqlParameter("@a", Year))
            If n = 0 Then
                n = SqlHelper.ExecuteNonQuery(String.Format("INSERT INTO [{0}] (MesProceso, AnioProceso) VALUES (@m, @a)", TableName), ConnectionString,
                                              New SqlParameter("@m", Month), New SqlParameter("@a", Year))
            End If
            Return n
        End Function
    End Class

End Namespace
