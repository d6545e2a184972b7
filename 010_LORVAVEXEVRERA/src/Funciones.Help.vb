Partial Public NotInheritable Class Funciones

    ''' <summary>
    ''' F4 help: shows the rows of Table in a list with up to four captioned columns and returns
    ''' the row the user chooses (double click or Enter), or Nothing when the list is closed.
    ''' </summary>
    Public Shared Function ayudaF4x_(ByVal Table As DataTable, ByVal DefaultValue As String, ByVal Title As String,
                                     ByVal Field1 As String, ByVal Header1 As String, ByVal Field2 As String, ByVal Header2 As String,
                                     ByVal Field3 As String, ByVal Header3 As String, ByVal Field4 As String, ByVal Header4 As String) As DataRow
        If Table Is Nothing Then Return Nothing
        Dim chosen As DataRow = Nothing
        Using form As New Form() With {.Text = Title, .Width = 520, .Height = 400, .StartPosition = FormStartPosition.CenterParent, .KeyPreview = True}
            Dim grid As New DataGridView() With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
                                                 .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .AutoGenerateColumns = False, .Name = "HelpGrid"}
            For Each pair In {Tuple.Create(Field1, Header1), Tuple.Create(Field2, Header2), Tuple.Create(Field3, Header3), Tuple.Create(Field4, Header4)}
                If Not String.IsNullOrEmpty(pair.Item1) AndAlso Table.Columns.Contains(pair.Item1) Then
                    grid.Columns.Add(New DataGridViewTextBoxColumn() With {.DataPropertyName = pair.Item1, .HeaderText = pair.Item2, .Name = pair.Item1})
                End If
            Next
            grid.DataSource = Table
            Dim accept As Action = Sub()
                                       If grid.CurrentRow IsNot Nothing Then chosen = CType(grid.CurrentRow.DataBoundItem, DataRowView).Row
                                       form.DialogResult = DialogResult.OK
                                   End Sub
            AddHandler grid.CellDoubleClick, Sub(s, e) If e.RowIndex >= 0 Then accept()
            AddHandler form.KeyDown, Sub(s, e)
                                         If e.KeyCode = Keys.Enter Then accept()
                                         If e.KeyCode = Keys.Escape Then form.DialogResult = DialogResult.Cancel
                                     End Sub
            form.Controls.Add(grid)
            form.ShowDialog()
        End Using
        Return chosen
    End Function

End Class
