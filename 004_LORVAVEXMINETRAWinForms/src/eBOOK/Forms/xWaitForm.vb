Namespace eBook.Forms
    ''' <summary>A small window that asks the user to wait while a long job runs.</summary>
    Public Class xWaitForm
        Inherits System.Windows.Forms.Form

        Public Sub New()
            Name = "xWaitForm"
            Text = "Espere por favor"
            FormBorderStyle = FormBorderStyle.FixedDialog
            ControlBox = False
            StartPosition = FormStartPosition.CenterScreen
            Size = New Size(320, 100)
            Controls.Add(New Label() With {.Name = "WaitLabel", .Text = "Procesando, espere por favor...", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
        End Sub
    End Class
End Namespace
