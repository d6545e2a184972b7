Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks

Namespace eBook.Forms
    ''' <summary>
    ''' Runs a database procedure that takes parameters: one editor per parameter, starting on its
    ''' default value (read-only parameters can't be changed); Ejecutar runs the procedure with the
    ''' values (a mandatory one may not be empty) and closes with OK.
    ''' </summary>
    Public Class xEBD190010
        Inherits System.Windows.Forms.Form

        Public Property ProcedureInfo As CLS_ProceduresDbInfo
        Public Property ProgramParameters As List(Of CLS_ProgramParametersInfo)

        ''' <summary>
        ''' Two columns let each parameter's label and editor share a row, because the panel fills
        ''' cells left to right.
        ''' </summary>
        Private ReadOnly ParametersPanel As New TableLayoutPanel() With {.Name = "ParametersPanel", .Dock = DockStyle.Fill, .ColumnCount = 2, .AutoScroll = True}
        Public ReadOnly RunButton As New Button() With {.Name = "RunButton", .Text = "Ejecutar", .Dock = DockStyle.Bottom}
        Private ReadOnly Errors As New ErrorProvider()

        Public Sub New()
            Name = "xEBD190010"
            Size = New Size(460, 320)
            StartPosition = FormStartPosition.CenterParent
            ' The Fill-docked panel is added before the button, so it docks last and takes the
            ' space above the bottom-docked button.
            Controls.Add(ParametersPanel)
            Controls.Add(RunButton)
        End Sub

        Private Sub xEBD190010_Load(sender As Object, e As EventArgs) Handles Me.Load
            Text = If(String.IsNullOrEmpty(ProcedureInfo.Description), ProcedureInfo.Name, ProcedureInfo.Description)
            For Each parameter As CLS_ProgramParametersInfo In ProgramParameters
                ParametersPanel.Controls.Add(New Label() With {.Text = If(String.IsNullOrEmpty(parameter.Description), parameter.Name, parameter.Description), .AutoSize = True})
                ' Tag carries the parameter info, so RunButton_Click can check and name each value
                ' without a second lookup.
                ParametersPanel.Controls.Add(New TextBox() With {.Name = parameter.Name, .Text = parameter.DefaultValue, .ReadOnly = parameter.Read_Only, .Width = 220, .Tag = parameter})
            Next
            AddHandler RunButton.Click, AddressOf RunButton_Click
        End Sub

        Private Sub RunButton_Click(sender As Object, e As EventArgs)
            Dim values As New Hashtable
            Dim valid As Boolean = True
            ' OfType skips the labels and visits only the editors, in the order they were added.
            For Each editor As TextBox In ParametersPanel.Controls.OfType(Of TextBox)()
                Dim parameter As CLS_ProgramParametersInfo = CType(editor.Tag, CLS_ProgramParametersInfo)
                ' An empty error string clears an earlier mark, so a corrected editor loses its
                ' warning on the next try. Text of only spaces counts as empty.
                Errors.SetError(editor, If(parameter.Mandatory AndAlso editor.Text.Trim = String.Empty, "Dato obligatorio", String.Empty))
                ' The loop goes on after a failure, so every empty mandatory editor is marked in
                ' one pass.
                If parameter.Mandatory AndAlso editor.Text.Trim = String.Empty Then valid = False
                ' The text is stored untrimmed and keyed by parameter name; if a name repeats, the
                ' last editor's value wins.
                values(parameter.Name) = editor.Text
            Next
            ' While any mandatory value is missing, nothing runs and the dialog stays open.
            If Not valid Then Return
            Dim procedure As String = If(String.IsNullOrEmpty(ProcedureInfo.StoredProcedure), ProcedureInfo.Name, ProcedureInfo.StoredProcedure)
            SqlHelper.ExecuteStoredProcedure(procedure, values, LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString, 0)
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
