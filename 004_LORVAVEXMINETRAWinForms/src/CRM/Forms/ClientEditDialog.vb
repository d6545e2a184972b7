Namespace CRM.Forms
    ''' <summary>The client editor as a fixed dialog: the editor of the licences without a client window of their own.</summary>
    Public Class ClientEditDialog
        Inherits ClientEditForm

        Public Sub New()
            MyBase.New()
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
        End Sub
    End Class
End Namespace
