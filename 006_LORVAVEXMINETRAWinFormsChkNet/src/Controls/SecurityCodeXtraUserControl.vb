Imports DevExpress.XtraEditors
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects

Namespace Controls
''' <summary>
''' The data-access security code of a licence (code, e-mail, secret question and answer), which
''' the licence service keeps; xCNC200010 hosts it and calls SaveSecurityInfo.
''' </summary>
Public Class SecurityCodeXtraUserControl
    Inherits XtraUserControl

    Public Property LicenseInfo As CLS_LicenseInfo
    Public Property LicenseServiceProxy As CLS_LicenseServiceProxy

    Friend WithEvents SecurityCodeTextEdit As New TextEdit() With {.Name = "SecurityCodeTextEdit"}
    Friend WithEvents EmailTextEdit As New TextEdit() With {.Name = "EmailTextEdit"}
    Friend WithEvents SecretQuestionTextEdit As New TextEdit() With {.Name = "SecretQuestionTextEdit"}
    Friend WithEvents SecretAnswerTextEdit As New TextEdit() With {.Name = "SecretAnswerTextEdit"}
    Friend WithEvents StatusLabelControl As New LabelControl() With {.Name = "StatusLabelControl"}

    Public Sub New()
        Dim captions As String() = {"Security code", "E-mail", "Secret question", "Secret answer"}
        Dim edits As TextEdit() = {SecurityCodeTextEdit, EmailTextEdit, SecretQuestionTextEdit, SecretAnswerTextEdit}
        SecurityCodeTextEdit.Properties.PasswordChar = "*"c
        For i As Integer = 0 To edits.Length - 1
            Controls.Add(New LabelControl() With {.Text = captions(i), .Location = New Drawing.Point(8, 10 + i * 28), .Size = New Drawing.Size(110, 20)})
            edits(i).Location = New Drawing.Point(120, 8 + i * 28)
            edits(i).Size = New Drawing.Size(220, 20)
            Controls.Add(edits(i))
        Next
        StatusLabelControl.Location = New Drawing.Point(8, 122)
        StatusLabelControl.Size = New Drawing.Size(400, 20)
        StatusLabelControl.ForeColor = Drawing.Color.Red
        Controls.Add(StatusLabelControl)
        Size = New Drawing.Size(420, 148)
    End Sub

    ''' <summary>
    ''' Sends the code to the licence service for LicenseInfo; True when the service saved it,
    ''' otherwise False with the reason in the control's status line.
    ''' </summary>
    Public Function SaveSecurityInfo() As Boolean
        StatusLabelControl.Text = String.Empty
        If LicenseServiceProxy.SaveSecurityInfo(LicenseInfo.Id, SecurityCodeTextEdit.Text, EmailTextEdit.Text, SecretQuestionTextEdit.Text, SecretAnswerTextEdit.Text) Then
            Return True
        End If
        StatusLabelControl.Text = "The licence service did not accept the security code."
        Return False
    End Function

End Class
End Namespace
