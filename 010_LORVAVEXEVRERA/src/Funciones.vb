''' <summary>
''' General functions of the framework.
''' </summary>
Public NotInheritable Class Funciones
    Private Sub New()
    End Sub

    ' Messages of the integrator capture ({0}: the error's text or the field's or page's name).
    Public Const ErrorMessage As String = "Ha ocurrido un error: {0}"
    Public Const ErrorLoadCtrl As String = "Error al cargar el control: {0}"
    Public Const ErrorLoadPage As String = "Error al cargar la página: {0}"
    Public Const ErrorLoadPages As String = "Error al cargar las páginas: {0}"
    Public Const ErrorNotFoundTabular As String = "No se encontró la captura tabular: {0}"
    Public Const ErrorGettingRelationFields As String = "Error al obtener los campos relacionados: {0}"
    Public Const ErrorSaveRelationPages As String = "Error al guardar las páginas relacionadas: {0}"
    Public Const ErrorCopyAttachments As String = "Error al copiar los archivos adjuntos: {0}"
    Public Const FieldNotEmpty As String = "{0}"
    Public Const FieldsNotEmpty As String = "Los campos siguientes no pueden quedar vacíos: {0}"
    Public Const AddAtLeastOneRegistry As String = "Agregue al menos un registro en la página {0}."

    ''' <summary>The text with only its letters, digits and underscores (a name for a control).</summary>
    Public Shared Function RemoveSpecialCharacters(ByVal Value As String) As String
        If Value Is Nothing Then Return String.Empty
        Return New String(Value.Where(Function(c) Char.IsLetterOrDigit(c) OrElse c = "_"c).ToArray())
    End Function

    ''' <summary>
    ''' Turns a password as stored in a configuration file (Base64 of its UTF-8 text) back into the
    ''' password.
    ''' </summary>
    Public Shared Function Decodifica_(ByVal Value As String) As String
        If String.IsNullOrEmpty(Value) Then Return String.Empty
        Return System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(Value))
    End Function

    ''' <summary>The folder path with its closing separator, so a file name can follow it ("C:\temp" gives "C:\temp\").</summary>
    Public Shared Function mod_path_(ByVal Path As String) As String
        If String.IsNullOrEmpty(Path) Then Return String.Empty
        If Path.EndsWith(IO.Path.DirectorySeparatorChar) OrElse Path.EndsWith(IO.Path.AltDirectorySeparatorChar) Then Return Path
        Return Path & IO.Path.DirectorySeparatorChar
    End Function

    ''' <summary>True when the text (blanks around it aside) is Base64: a multiple of four
    ''' characters of the Base64 alphabet that decodes.</summary>
    Public Shared Function IsBase64String(ByVal Value As String) As Boolean
        If String.IsNullOrWhiteSpace(Value) Then Return False
        Dim s As String = Value.Trim()
        If s.Length Mod 4 <> 0 Then Return False
        Try
            Convert.FromBase64String(s)
            Return True
        Catch ex As FormatException
            Return False
        End Try
    End Function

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
