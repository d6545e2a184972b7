Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.GLOBAL
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.DataLayer

Namespace eBOOK
    Partial Public Class CLS_Report

        ''' <summary>
        ''' Runs report ReportId as a menu element: its questions start on the values that session
        ''' SessionId holds under their variable names, the user answers them, and the report's data
        ''' (its stored procedure, or else its SQL statement, with one parameter per answer) shows in
        ''' a grid. A report that is not stored, or questions cancelled, show nothing.
        ''' </summary>
        Public Sub PerformReport(ByVal ReportId As Integer, ByVal SessionId As Integer)
            Dim bal As New CLS_ReportBAL
            Dim report As CLS_ReportInfo = bal.GetReport(ReportId)
            If report Is Nothing Then Return
            Dim questions As List(Of CLS_ReportQuestionInfo) = bal.GetReportVariables(ReportId)
            AnswerFromSession(questions, SessionId)
            Dim allAnswered As Boolean = True
            Dim answers As Hashtable = LoadReportAnswers(Nothing, questions, New ArrayList, allAnswered)
            If answers Is Nothing Then Return
            ShowWindow(CreateWindow("ReportForm", If(String.IsNullOrEmpty(report.Description), report.Name, report.Description), GetReportData(report, answers)), Nothing)
        End Sub

        ''' <summary>Questions whose variable the open session SessionId holds start on its value.</summary>
        Friend Shared Sub AnswerFromSession(ByVal Questions As List(Of CLS_ReportQuestionInfo), ByVal SessionId As Integer)
            If SessionId <= 0 OrElse Questions Is Nothing Then Return
            Dim session As New CLS_SESS_VARS(SessionId)
            If session.getSessionId = 0 Then Return
            For Each question As CLS_ReportQuestionInfo In Questions
                Dim found As Boolean
                Dim value As String = session.getVar(question.FilterName, found)
                If found Then question.DefaultValue = value
            Next
        End Sub

        ''' <summary>The rows of a report for the answers (each one a parameter named after its variable).</summary>
        Friend Shared Function GetReportData(ByVal Report As CLS_ReportInfo, ByVal Answers As Hashtable) As DataTable
            Dim data As New DataTable("Report")
            Using connection As New SqlConnection(CONFIG.SystemConnectionString)
                Dim isProcedure As Boolean = Not String.IsNullOrEmpty(Report.StoredProcedure)
                Using command As New SqlCommand(If(isProcedure, Report.StoredProcedure, Report.SQLStatement), connection)
                    If isProcedure Then command.CommandType = CommandType.StoredProcedure
                    If Answers IsNot Nothing Then
                        For Each key As Object In Answers.Keys
                            command.Parameters.AddWithValue("@" & CStr(key), If(Answers(key), DBNull.Value))
                        Next
                    End If
                    Using adapter As New SqlDataAdapter(command)
                        adapter.Fill(data)
                    End Using
                End Using
            End Using
            Return data
        End Function

    End Class
End Namespace
