Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer

Namespace CRM.Forms
    ''' <summary>The reports with the detail of the chosen one: the questions (variables) it asks.</summary>
    Public Class ReportDetailForm
        Inherits ReportListForm

        ''' <summary>
        ''' Docked at the bottom with a fixed height of 200, below the list of reports.
        ''' </summary>
        Friend WithEvents QuestionsGrid As DataGridView

        Public Sub New()
            MyBase.New()
            QuestionsGrid = New DataGridView With {.Name = "QuestionsGrid", .Dock = DockStyle.Bottom, .Height = 200, .ReadOnly = True,
                                                   .AllowUserToAddRows = False, .AllowUserToDeleteRows = False}
            Controls.Add(QuestionsGrid)
            Text = "Detalle de reportes"
        End Sub

        Private Sub ReportsGrid_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ReportsGrid.SelectionChanged
            Try
                Dim id As Integer = SelectedReportId
                ' A SelectedReportId of 0 means no report is chosen, so the grid is cleared;
                ' otherwise it lists that report's variables, read again on every selection
                ' change.
                QuestionsGrid.DataSource = If(id = 0, Nothing, New CLS_ReportBAL().GetReportVariables(id))
            Catch Ex As Exception
                MessageBox.Show(String.Format("Ha ocurrido una excepción al cargar el detalle del reporte: '{0}'", Ex.Message), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Sub
    End Class
End Namespace
