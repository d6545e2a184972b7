Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks

Namespace eBOOK.BusinessLayer.InternalBooks

    ''' <summary>The default book that holds the system's contact directory.</summary>
    Public NotInheritable Class BookDirectoryConfig
        Private Sub New()
        End Sub
        Public Const DefaultBookName As String = "iDirectorioSistema"
    End Class

    ''' <summary>The integrators: found by key, saved (inserted when new).</summary>
    Public Class CLS_IntegradorConfigBAL
        Private dal As New CLS_IntegradorConfigDAL

        Public Function GetEntityObject(ByVal Clave As String) As CLS_IntegradorConfigInfo
            Return dal.GetByClave(Clave)
        End Function

        ''' <summary>Inserts a new integrator (Id 0) or updates it; returns its Id.</summary>
        Public Function Save(ByVal Info As CLS_IntegradorConfigInfo) As Integer
            If Info.Id = 0 Then Return dal.Insert(Info)
            dal.Update(Info)
            Return Info.Id
        End Function
    End Class

    ''' <summary>The subsets an integrator shows.</summary>
    Public Class CLS_SubConjuntosIntegradorBAL
        Private dal As New CLS_SubConjuntosIntegradorDAL

        Public Function Save(ByVal Info As CLS_SubConjuntosIntegradorInfo) As Integer
            If Info.Id = 0 Then
                Info.Id = dal.Insert(Info)
            Else
                dal.Update(Info)
            End If
            Return Info.Id
        End Function
    End Class

    ''' <summary>The schedules, found by code.</summary>
    Public Class CLS_ScheduleConfigBAL
        Private dal As New CLS_ScheduleConfigDAL

        Public Function GetScheduleConfig(ByVal Code As String) As CLS_ScheduleConfigInfo
            Return dal.GetByCode(Code)
        End Function

        ''' <summary>Every schedule (NUM_DOC, Code, Name...), for the schedule lookups.</summary>
        Public Function GetSimpleHelpTable() As DataTable
            Return dal.GetSimpleHelpTable()
        End Function

        Public Function Save(ByVal Info As CLS_ScheduleConfigInfo) As Integer
            If Info.Id = 0 Then Return dal.Insert(Info)
            dal.Update(Info)
            Return Info.Id
        End Function
    End Class

    ''' <summary>The subsets, found by code.</summary>
    Public Class CLS_SubSet
        Private dal As New CLS_SubSetDAL

        Public Function GetSubSetConfiguration(ByVal Code As String) As CLS_SubsetInfo
            Return dal.GetByCode(Code)
        End Function

        Public Function Save(ByVal Info As CLS_SubsetInfo) As Integer
            If Info.Id = 0 Then Return dal.Insert(Info)
            dal.Update(Info)
            Return Info.Id
        End Function
    End Class

    ''' <summary>The alerts of the accounting sections.</summary>
    Public Class CLS_AlertasConfigBAL
        ''' <summary>
        ''' Sets the alert table of a section to the section's process month and year (its
        ''' MESPROCESO and ANOPROCESO variables); returns the rows written, 0 when the section has
        ''' no such variables.
        ''' </summary>
        Public Function UpdateProcessMonth(ByVal TableName As String, ByVal ProgramName As String, ByVal SectionName As String) As Integer
            Dim variables As New CLS_ProjectVariableDAL
            Dim month = variables.GetProjectVariable(ProgramName, SectionName, "MESPROCESO")
            Dim year = variables.GetProjectVariable(ProgramName, SectionName, "ANOPROCESO")
            If month Is Nothing OrElse year Is Nothing Then Return 0
            Return New CLS_AlertasConfigDAL().SetProcessMonth(TableName, CInt(month.NumeroValue), CInt(year.NumeroValue))
        End Function
    End Class

End Namespace

Namespace eBOOK.BusinessLayer

    ''' <summary>The reports: found by name, with the variables (questions) they ask.</summary>
    Public Class CLS_ReportBAL
        Private dal As New DataLayer.InternalBooks.CLS_ReportDAL

        Public Function GetId(ByVal Name As String) As Integer
            Return dal.GetId(Name)
        End Function

        ''' <summary>Every report, for the report help.</summary>
        Public Function GetSimpleHelpTable() As DataTable
            Return dal.GetSimpleHelpTable()
        End Function

        ''' <summary>The report with this Id; Nothing when there is none.</summary>
        Public Function GetReport(ByVal Id As Integer) As eBook.EntityObjects.CLS_ReportInfo
            Return dal.GetEntityObject(Id)
        End Function

        ''' <summary>The report with this name; Nothing when there is none.</summary>
        Public Function GetReport(ByVal Name As String) As eBook.EntityObjects.CLS_ReportInfo
            Dim Id As Integer = dal.GetId(Name)
            If Id = 0 Then Return Nothing
            Return dal.GetEntityObject(Id)
        End Function

        Public Function GetReportVariables(ByVal ReportId As Integer) As List(Of eBook.EntityObjects.CLS_ReportQuestionInfo)
            Return dal.GetReportVariables(ReportId)
        End Function
    End Class

End Namespace
