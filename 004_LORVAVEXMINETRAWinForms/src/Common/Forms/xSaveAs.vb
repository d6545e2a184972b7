Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout

Namespace Common.Forms
    ''' <summary>
    ''' Asks for a name: instructions above, the prompt beside the text box. Accept closes with OK
    ''' and SelectedName set only when the trimmed name is not empty and not one of NotAllowedNames
    ''' (compared without case); otherwise the box shows why and the dialog stays open.
    ''' </summary>
    Public Class xSaveAs
        Inherits XtraForm

        Friend WithEvents LayoutControl As LayoutControl
        Public WithEvents InstructionsLabelControl As LabelControl
        Public WithEvents TextEdit As TextEdit
        Public WithEvents PromptLayoutControlItem As LayoutControlItem
        Friend WithEvents InstructionsLayoutControlItem As LayoutControlItem
        Friend WithEvents AcceptSimpleButton As SimpleButton
        Friend WithEvents CancelSimpleButton As SimpleButton

        ''' <summary>
        ''' Nothing rejects no name for being taken; entries may be Nothing or padded, because the
        ''' check trims each one before comparing.
        ''' </summary>
        Public Property NotAllowedNames As List(Of String)
        ''' <summary>
        ''' Stays empty until a name passes both checks, so after Cancel it is still empty (or
        ''' whatever the caller set beforehand).
        ''' </summary>
        Public Property SelectedName As String = String.Empty

        Public Sub New()
            MyBase.New()
            LayoutControl = New LayoutControl() With {.Name = "LayoutControl", .Dock = DockStyle.Fill}
            InstructionsLabelControl = New LabelControl() With {.Name = "InstructionsLabelControl", .AutoSize = False, .Size = New Size(360, 40)}
            TextEdit = New TextEdit() With {.Name = "TextEdit", .Size = New Size(250, 20)}
            AcceptSimpleButton = New SimpleButton() With {.Name = "AcceptSimpleButton", .Text = "Aceptar"}
            ' Cancel closes with DialogResult.Cancel straight away, without running the name
            ' checks or touching SelectedName.
            CancelSimpleButton = New SimpleButton() With {.Name = "CancelSimpleButton", .Text = "Cancelar", .DialogResult = DialogResult.Cancel}
            Dim buttons As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
            buttons.Controls.Add(CancelSimpleButton)
            buttons.Controls.Add(AcceptSimpleButton)
            InstructionsLayoutControlItem = New LayoutControlItem(LayoutControl, InstructionsLabelControl) With {.Name = "InstructionsLayoutControlItem", .TextVisible = False}
            PromptLayoutControlItem = New LayoutControlItem(LayoutControl, TextEdit) With {.Name = "PromptLayoutControlItem", .Text = "Nombre"}
            Controls.Add(LayoutControl)
            Controls.Add(buttons)
            ' Enter clicks Accept, so a typed name is checked the same way as with the mouse.
            AcceptButton = AcceptSimpleButton
            CancelButton = CancelSimpleButton
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(400, 150)
            Name = "xSaveAs"
            Text = "Guardar como"
        End Sub

        Private Sub AcceptSimpleButton_Click(sender As Object, e As EventArgs) Handles AcceptSimpleButton.Click
            ' Text can be Nothing, so it falls back to an empty string before trimming; "  Ventas
            ' " becomes "Ventas", and a name of blanks becomes empty.
            Dim name As String = If(TextEdit.Text, String.Empty).Trim()
            If name.Length = 0 Then
                ' ErrorText marks the editor and shows the reason; no DialogResult is set, so the
                ' dialog stays open.
                TextEdit.ErrorText = "Escriba un nombre."
            ElseIf NotAllowedNames IsNot Nothing AndAlso NotAllowedNames.Any(Function(n) String.Equals(If(n, String.Empty).Trim(), name, StringComparison.CurrentCultureIgnoreCase)) Then
                TextEdit.ErrorText = "Ese nombre ya existe o no está permitido."
            Else
                ' Clears a message left by an earlier rejected try before the dialog closes.
                TextEdit.ErrorText = String.Empty
                SelectedName = name
                DialogResult = DialogResult.OK
                ' Return skips the refocus below, which only the two rejection branches need.
                Return
            End If
            ' Puts the caret back in the box so the user can correct the name straight away.
            TextEdit.Focus()
        End Sub
    End Class
End Namespace
