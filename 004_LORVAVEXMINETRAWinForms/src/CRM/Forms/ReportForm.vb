Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.WinForms.eBOOK

Namespace CRM.Forms
    ''' <summary>
    ''' Runs a report: the chosen report's questions are asked, its stored procedure runs on the
    ''' system database with the answers, and the first result set fills the result grid.
    ''' </summary>
    Public Class ReportForm
        Inherits ReportListForm

        ''' <summary>
        ''' Clicking runs the report chosen in the inherited ReportsGrid; this grid below shows the
        ''' report's result.
        ''' </summary>
        Friend WithEvents RunButton As Button
        Friend WithEvents ResultGrid As DataGridView

        Public Sub New()
            MyBase.New()
            ' Read-only with no add or delete rows, so the grid only shows what the procedure
            ' returns.
            ResultGrid = New DataGridView With {.Name = "ResultGrid", .Dock = DockStyle.Bottom, .Height = 250, .ReadOnly = True,
                                                .AllowUserToAddRows = False, .AllowUserToDeleteRows = False}
            RunButton = New Button With {.Name = "RunButton", .Text = "Ejecutar", .Dock = DockStyle.Bottom}
            ' WinForms docks children from the last one added backwards, so ResultGrid takes the
            ' bottom edge, RunButton sits just above it, and the base form's fill-docked
            ' ReportsGrid, added first, takes the rest.
            Controls.Add(RunButton)
            Controls.Add(ResultGrid)
            Text = "Reportes"
        End Sub

        Private Sub RunButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RunButton.Click
            Try
                Dim bal As New CLS_ReportBAL
                ' SelectedReportId is 0 when no report row is current; if GetReport then gives
                ' Nothing, the click ends silently.
                Dim report As CLS_ReportInfo = bal.GetReport(SelectedReportId)
                If report Is Nothing Then Return
                Dim answered As Boolean = True
                Dim answers As Hashtable = CLS_Report.LoadReportAnswers(Me, bal.GetReportVariables(report.Id), New ArrayList, answered)
                ' answered is handed to LoadReportAnswers; when it comes back False the questions
                ' were not completed and the procedure is not run.
                If Not answered Then Return
                Dim result As DataSet = SqlHelper.GetDataSetFromStoredProcedure(report.StoredProcedure, answers, CONFIG.SystemConnectionString, 0)
                ' A procedure with no result set clears the grid instead of failing on Tables(0).
                ResultGrid.DataSource = If(result.Tables.Count = 0, Nothing, result.Tables(0))
            Catch Ex As Exception
                ' A failure in the lookup, the questions or the query lands here, and the grid
                ' keeps its previous contents.
                MessageBox.Show(String.Format("Ha ocurrido una excepción al ejecutar el reporte: '{0}'", Ex.Message), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Sub
    End Class
End Namespace
