Imports DevExpress.XtraEditors
Imports LORVAVEX.MINETRA.WinForms.Common.Forms
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks

Namespace Forms
''' <summary>
''' Updates a project into a new one: the source project's databases are copied into three new
''' databases on the server given (Chk_Net CLS_Project.CopyProject), and the copy is registered
''' under the licence. OK closes the dialog with DialogResult.OK once the service gave the copy an id.
''' </summary>
Public Class xCNC210010
    Inherits eBookGeneralRibbonForm

    ''' <summary>
    ''' Must be set before GetNewProjectDefaultDatabase, SuggestDatabaseNames or OK, and none of
    ''' them checks it for Nothing. SerialKey gives the new database name prefix and is stamped on
    ''' the copy as LicenseSerial.
    ''' </summary>
    Public Property LicenseInfo As CLS_LicenseInfo
    ''' <summary>
    ''' Supplies the default project name and the fallback server credentials. Its ClientId,
    ''' IdSerial and ProjectKey pass unchanged into the copy.
    ''' </summary>
    Public Property SourceProjectInfo As CLS_ProjectInfo
    ''' <summary>
    ''' Asked for default connection settings, then handed on to CopyProject.
    ''' </summary>
    Public Property LicenseServiceProxy As CLS_LicenseServiceProxy

    ''' <summary>
    ''' These seven edits are the only input bOK_Click reads. The single server, user and password
    ''' fields are written into all three database slots of the new project.
    ''' </summary>
    Friend WithEvents ProjectNameTextEdit As New TextEdit()
    Friend WithEvents ServerTextEdit As New TextEdit()
    Friend WithEvents UserNameTextEdit As New TextEdit()
    Friend WithEvents PasswordTextEdit As New TextEdit()
    Friend WithEvents PassDatabaseTextEdit As New TextEdit()
    Friend WithEvents EstuderDatabaseTextEdit As New TextEdit()
    Friend WithEvents eBookDatabaseTextEdit As New TextEdit()
    Friend WithEvents StatusLabelControl As New LabelControl()
    ''' <summary>
    ''' Unlike bCancel, this button has no DialogResult, so a click does not close the form by
    ''' itself; bOK_Click closes it only after a successful copy.
    ''' </summary>
    Friend WithEvents bOK As New SimpleButton() With {.Text = "OK"}
    Friend WithEvents bCancel As New SimpleButton() With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Update project"
        Name = "xCNC210010"
        ClientSize = New Drawing.Size(460, 480)
        PasswordTextEdit.Properties.PasswordChar = "*"c
        ' Captions and edits are paired by index, so both arrays must keep the same length and
        ' order.
        Dim captions As String() = {"Project", "Server", "User", "Password", "Passwords database", "System database", "eBook database"}
        Dim edits As TextEdit() = {ProjectNameTextEdit, ServerTextEdit, UserNameTextEdit, PasswordTextEdit, PassDatabaseTextEdit, EstuderDatabaseTextEdit, eBookDatabaseTextEdit}
        ' Row i sits at y = 10 + i * 28, with its label 2 pixels lower. With seven rows the last
        ' edit is at 178, the status label at 12 + 7 * 28 = 208 and the buttons at 40 + 196 = 236.
        For i As Integer = 0 To edits.Length - 1
            ClientPanel.Controls.Add(New LabelControl() With {.Text = captions(i), .Location = New Drawing.Point(10, 12 + i * 28), .Size = New Drawing.Size(130, 20)})
            edits(i).Location = New Drawing.Point(145, 10 + i * 28)
            edits(i).Size = New Drawing.Size(290, 20)
            ClientPanel.Controls.Add(edits(i))
        Next
        StatusLabelControl.Location = New Drawing.Point(10, 12 + edits.Length * 28)
        StatusLabelControl.Size = New Drawing.Size(430, 20)
        StatusLabelControl.ForeColor = Drawing.Color.Red
        bOK.Location = New Drawing.Point(280, 40 + edits.Length * 28)
        bCancel.Location = New Drawing.Point(360, 40 + edits.Length * 28)
        ClientPanel.Controls.AddRange(New Control() {StatusLabelControl, bOK, bCancel})
        ' Esc clicks bCancel, so the dialog returns Cancel without any handler.
        CancelButton = bCancel
    End Sub

    ''' <summary>
    ''' The server for the new project: the one the licence service names for new projects, or,
    ''' when it names none, the source project's.
    ''' </summary>
    Public Function GetNewProjectDefaultDatabase() As Boolean
        ' Returns True on every path. The name edit starts with the source project's name.
        ProjectNameTextEdit.Text = SourceProjectInfo.ConfigurationName
        ' Settings supplied by the service win. When the service returns Nothing, the source
        ' project's password-database server and login are used instead.
        Dim conInfo As CLS_DatabaseConnectionInfo = LicenseServiceProxy.GetMinetraConnectionInfo
        If conInfo IsNot Nothing Then
            ServerTextEdit.Text = conInfo.Server
            UserNameTextEdit.Text = conInfo.UserName
            PasswordTextEdit.Text = conInfo.Password
        Else
            ServerTextEdit.Text = SourceProjectInfo.PasswordServer
            UserNameTextEdit.Text = SourceProjectInfo.PasswordUser
            PasswordTextEdit.Text = SourceProjectInfo.PasswordPassword
        End If
        Return True
    End Function

    ''' <summary>
    ''' New database names: the first 4 characters of the licence serial and 4 random digits after
    ''' the kind of each database.
    ''' </summary>
    Public Sub SuggestDatabaseNames()
        ' Four independent digits from 0 to 9 are joined as text, so leading zeros survive: 0, 4,
        ' 7, 2 gives "0472". One suffix is shared by all three names so they stay matched.
        Dim Suffix As String = String.Empty
        Dim rndCharacter As New Random()
        For i As Integer = 1 To 4
            Suffix = Suffix & rndCharacter.Next(0, 10)
        Next
        ' A serial shorter than four characters makes Substring throw ArgumentOutOfRangeException.
        ' With prefix "ABCD" and suffix "0472" the names are ABCD_PASS_0472, ABCD_SYSTEM_0472 and
        ' ABCD_EBOOK_0472.
        Dim Prefix As String = LicenseInfo.SerialKey.Substring(0, 4)
        PassDatabaseTextEdit.Text = String.Format("{0}_PASS_{1}", Prefix, Suffix)
        EstuderDatabaseTextEdit.Text = String.Format("{0}_SYSTEM_{1}", Prefix, Suffix)
        eBookDatabaseTextEdit.Text = String.Format("{0}_EBOOK_{1}", Prefix, Suffix)
    End Sub

    Private Sub bOK_Click(sender As Object, e As EventArgs) Handles bOK.Click
        ' Identity fields come from the source project and the licence, connection fields come
        ' from the edits, and CreationDate is the local time of the click.
        Dim Project As New CLS_ProjectInfo With {
            .ConfigurationName = ProjectNameTextEdit.Text, .ClientId = SourceProjectInfo.ClientId, .IdSerial = SourceProjectInfo.IdSerial,
            .LicenseSerial = LicenseInfo.SerialKey, .ProjectKey = SourceProjectInfo.ProjectKey, .CreationDate = Date.Now,
            .PasswordServer = ServerTextEdit.Text, .EstuderServer = ServerTextEdit.Text, .EbookServer = ServerTextEdit.Text,
            .PasswordUser = UserNameTextEdit.Text, .EstuderUser = UserNameTextEdit.Text, .EbookUser = UserNameTextEdit.Text,
            .PasswordPassword = PasswordTextEdit.Text, .EstuderPassword = PasswordTextEdit.Text, .EbookPassword = PasswordTextEdit.Text,
            .PasswordDatabase = PassDatabaseTextEdit.Text, .EstuderDatabase = EstuderDatabaseTextEdit.Text, .EbookDatabase = eBookDatabaseTextEdit.Text}
        Try
            ' The Finally block restores the cursor whether CopyProject returns or throws.
            Me.Cursor = Cursors.WaitCursor
            ' Clears the message left by an earlier failed attempt before retrying.
            StatusLabelControl.Text = String.Empty
            ' Any positive id counts as success. A value of 0 or below keeps the dialog open with
            ' a message, so the user can change the fields and try again.
            Dim NewId As Integer = New LORVAVEX.MINETRA.Chk_Net.BusinessLayer.CLS_Project().CopyProject(LicenseInfo, SourceProjectInfo, Project, LicenseServiceProxy, False)
            If NewId > 0 Then
                ' DialogResult is set before Close so the caller's ShowDialog returns OK.
                DialogResult = DialogResult.OK
                Close()
            Else
                StatusLabelControl.Text = "The licence service did not register the new project."
            End If
        Catch ex As Exception
            ' Any exception ends up here as red text in the status label. The dialog stays open
            ' and nothing is rethrown.
            StatusLabelControl.Text = ex.Message
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
End Namespace
