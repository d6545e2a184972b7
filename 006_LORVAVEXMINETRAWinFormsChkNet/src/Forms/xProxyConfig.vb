Imports DevExpress.XtraEditors
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Controls

Namespace Forms
''' <summary>The proxy dialog of the licence dialog (xCNC140010): OK keeps the settings entered.</summary>
Public Class xProxyConfig
    Inherits XtraForm

    Friend WithEvents ProxyConfigurationXtraUserControl1 As New ProxyConfigurationXtraUserControl()
    ''' <summary>
    ''' Its DialogResult closes the dialog with OK on a click; no handler checks the control's
    ''' settings first.
    ''' </summary>
    Friend WithEvents bOK As New SimpleButton() With {.Text = "OK", .DialogResult = DialogResult.OK}
    Friend WithEvents bCancel As New SimpleButton() With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Proxy"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Drawing.Size(330, 195)
        ProxyConfigurationXtraUserControl1.Location = New Drawing.Point(0, 0)
        bOK.Location = New Drawing.Point(160, 160)
        bCancel.Location = New Drawing.Point(245, 160)
        ' The settings control sits at the top-left, and both buttons sit below it at y = 160
        ' within the 195-pixel client height.
        Controls.AddRange(New Control() {ProxyConfigurationXtraUserControl1, bOK, bCancel})
        ' Enter clicks OK and Esc clicks Cancel.
        AcceptButton = bOK
        CancelButton = bCancel
    End Sub

End Class
End Namespace
