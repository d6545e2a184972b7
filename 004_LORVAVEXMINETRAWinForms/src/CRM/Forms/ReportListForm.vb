Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer

Namespace CRM.Forms
    ''' <summary>The list of the reports: Id, name, description and stored procedure of each.</summary>
    Public Class ReportListForm
        Inherits Form

        Friend WithEvents ReportsGrid As DataGridView

        Public Sub New()
            MyBase.New()
            ' AutoGenerateColumns is False, so only the four columns below appear, each bound by
            ' DataPropertyName to the same-named column of the table GetSimpleHelpTable returns;
            ' other source columns stay hidden. Single full-row selection makes CurrentRow the one
            ' chosen report.
            ReportsGrid = New DataGridView With {.Name = "ReportsGrid", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
                                                 .AllowUserToDeleteRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect,
                                                 .MultiSelect = False, .AutoGenerateColumns = False}
            ' "ID" is also the column SelectedReportId reads from the bound row, so both names
            ' must change together.
            ReportsGrid.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "ID", .DataPropertyName = "ID", .HeaderText = "Id", .Width = 60})
            ReportsGrid.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "NOMBRE", .DataPropertyName = "NOMBRE", .HeaderText = "Nombre", .Width = 200})
            ReportsGrid.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "Description", .DataPropertyName = "Description", .HeaderText = "Descripción", .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill})
            ReportsGrid.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "STOREDPROC", .DataPropertyName = "STOREDPROC", .HeaderText = "Procedimiento", .Width = 160})
            Controls.Add(ReportsGrid)
            ' GetType gives the runtime type, so a derived ReportForm is named "ReportForm", not
            ' "ReportListForm".
            Name = Me.GetType().Name
            Text = "Reportes"
            Size = New Size(800, 500)
        End Sub

        ''' <summary>Id of the report on the current row; 0 when there is none.</summary>
        Public ReadOnly Property SelectedReportId As Integer
            Get
                ' CurrentRow is Nothing on an empty grid, and DataBoundItem is a DataRowView only
                ' when the grid is bound to a DataTable or DataView; either case leaves row as
                ' Nothing.
                Dim row As DataRowView = If(ReportsGrid.CurrentRow Is Nothing, Nothing, TryCast(ReportsGrid.CurrentRow.DataBoundItem, DataRowView))
                ' A missing row and a null ID both give 0, the value that callers such as
                ' ReportForm pass on as the report id.
                If row Is Nothing OrElse IsDBNull(row("ID")) Then Return 0
                Return CInt(row("ID"))
            End Get
        End Property

        Private Sub ReportListForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            Try
                ' Runs when this form or a derived one is first shown; if loading fails the grid
                ' stays empty and SelectedReportId returns 0.
                ReportsGrid.DataSource = New CLS_ReportBAL().GetSimpleHelpTable()
            Catch Ex As Exception
                MessageBox.Show(String.Format("Ha ocurrido una excepción al cargar los reportes: '{0}'", Ex.Message), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Sub
    End Class
End Namespace
