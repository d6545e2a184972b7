Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer

Namespace eBOOK
    ''' <summary>The basic lookup helps: a list to pick from, whose choice goes into the editor.</summary>
    Public NotInheritable Class CLS_BasicHelps
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Lists the reports (Id and name); the one chosen (double click or OK) puts its Id in the
        ''' editor's Tag and its name in its Text. Cancel leaves the editor as it was.
        ''' </summary>
        Public Shared Sub ReportHelp(ByVal Editor As DevExpress.XtraEditors.ButtonEdit)
            Dim reports As DataTable = New CLS_ReportBAL().GetSimpleHelpTable()
            Dim view As New DataView(reports)
            Using dlg As New Form With {.Name = "ReportHelpForm", .Text = "Reports", .StartPosition = FormStartPosition.CenterParent,
                                        .Size = New Size(480, 360), .MinimizeBox = False, .MaximizeBox = False}
                Dim grid As New DataGridView With {.Name = "ReportsGrid", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
                                                   .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False,
                                                   .AutoGenerateColumns = False, .DataSource = view}
                grid.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "ID", .HeaderText = "Id", .Width = 60})
                grid.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "NOMBRE", .HeaderText = "Name", .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill})
                Dim ok As New Button With {.Name = "OkButton", .Text = "OK", .DialogResult = DialogResult.OK}
                Dim cancel As New Button With {.Name = "CancelButton", .Text = "Cancel", .DialogResult = DialogResult.Cancel}
                Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft}
                buttons.Controls.Add(cancel)
                buttons.Controls.Add(ok)
                AddHandler grid.CellDoubleClick, Sub(s, e) If e.RowIndex >= 0 Then dlg.DialogResult = DialogResult.OK
                dlg.Controls.Add(grid)
                dlg.Controls.Add(buttons)
                dlg.AcceptButton = ok
                dlg.CancelButton = cancel

                If dlg.ShowDialog() <> DialogResult.OK OrElse grid.CurrentRow Is Nothing Then Return
                Dim row As DataRowView = CType(grid.CurrentRow.DataBoundItem, DataRowView)
                Editor.Tag = row("ID")
                Editor.Text = Convert.ToString(row("NOMBRE"))
            End Using
        End Sub
    End Class
End Namespace
