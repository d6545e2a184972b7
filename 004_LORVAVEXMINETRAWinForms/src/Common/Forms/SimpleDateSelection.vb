Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout

Namespace Common.Forms
    ''' <summary>
    ''' Asks for a date: instructions above, the prompt beside the date box. Accept closes with OK
    ''' and SelectedDate holding the chosen date.
    ''' </summary>
    Public Class SimpleDateSelection
        Inherits XtraForm

        Friend WithEvents LayoutControl As LayoutControl
        Public WithEvents InstructionsLabelControl As LabelControl
        Public WithEvents SimpleDateEntry As DateTimePicker
        Public WithEvents SimpleDateEntryLayoutControlItem As LayoutControlItem
        Friend WithEvents InstructionsLayoutControlItem As LayoutControlItem
        Friend WithEvents AcceptSimpleButton As SimpleButton
        Friend WithEvents CancelSimpleButton As SimpleButton

        ''' <summary>
        ''' Typed Object and left Nothing unless Accept is clicked, so callers check for
        ''' DialogResult.OK before reading it.
        ''' </summary>
        Public Property SelectedDate As Object

        ''' <summary>
        ''' All controls are built in code; the caller fills InstructionsLabelControl, may retitle
        ''' the date prompt, and reads SelectedDate after ShowDialog.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            LayoutControl = New LayoutControl() With {.Name = "LayoutControl", .Dock = DockStyle.Fill}
            InstructionsLabelControl = New LabelControl() With {.Name = "InstructionsLabelControl", .AutoSize = False, .Size = New Size(360, 40)}
            ' Short format displays only the date, but Value still carries a time of day, which
            ' the Accept handler strips.
            SimpleDateEntry = New DateTimePicker() With {.Name = "SimpleDateEntry", .Format = DateTimePickerFormat.Short, .Size = New Size(150, 20)}
            ' Accept has no DialogResult of its own; the dialog closes because its Click handler
            ' sets one.
            AcceptSimpleButton = New SimpleButton() With {.Name = "AcceptSimpleButton", .Text = "Aceptar"}
            ' Cancel's DialogResult closes the modal dialog on click without any handler, and
            ' CancelButton below also maps Esc to it.
            CancelSimpleButton = New SimpleButton() With {.Name = "CancelSimpleButton", .Text = "Cancelar", .DialogResult = DialogResult.Cancel}
            ' RightToLeft flow puts the first control added at the right edge, so Cancel is
            ' rightmost and Accept sits to its left.
            Dim buttons As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
            buttons.Controls.Add(CancelSimpleButton)
            buttons.Controls.Add(AcceptSimpleButton)
            ' TextVisible False lets the instructions label take its row without a caption, while
            ' the date item below shows "Fecha" as its prompt.
            InstructionsLayoutControlItem = New LayoutControlItem(LayoutControl, InstructionsLabelControl) With {.Name = "InstructionsLayoutControlItem", .TextVisible = False}
            SimpleDateEntryLayoutControlItem = New LayoutControlItem(LayoutControl, SimpleDateEntry) With {.Name = "SimpleDateEntryLayoutControlItem", .Text = "Fecha"}
            ' The fill-docked layout is added before the bottom-docked button strip, so the strip
            ' is docked first and the layout fills the space above it.
            Controls.Add(LayoutControl)
            Controls.Add(buttons)
            ' Enter clicks Accept and runs the same handler, so keyboard and mouse give the same
            ' result.
            AcceptButton = AcceptSimpleButton
            CancelButton = CancelSimpleButton
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(400, 150)
            Name = "SimpleDateSelection"
            Text = "Fecha"
        End Sub

        Private Sub AcceptSimpleButton_Click(sender As Object, e As EventArgs) Handles AcceptSimpleButton.Click
            ' Value.Date keeps the day and sets the time to midnight, so a value picked at 15:40
            ' is stored as 00:00 of that day.
            SelectedDate = SimpleDateEntry.Value.Date
            ' Setting DialogResult on a form shown with ShowDialog hides it and returns this
            ' result to the caller.
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
