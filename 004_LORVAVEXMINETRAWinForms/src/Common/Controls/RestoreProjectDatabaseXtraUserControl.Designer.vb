Namespace Common.Controls
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class RestoreProjectDatabaseXtraUserControl
        Inherits DevExpress.XtraEditors.XtraUserControl

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private components As System.ComponentModel.IContainer

        Private Sub InitializeComponent()
            Me.ServerTextEdit = New DevExpress.XtraEditors.TextEdit()
            Me.UserNameTextEdit = New DevExpress.XtraEditors.TextEdit()
            Me.PasswordTextEdit = New DevExpress.XtraEditors.TextEdit()
            Me.PassDatabaseNameTextEdit = New DevExpress.XtraEditors.TextEdit()
            Me.EstuderDatabaseNameTextEdit = New DevExpress.XtraEditors.TextEdit()
            Me.eBookDatabaseNameTextEdit = New DevExpress.XtraEditors.TextEdit()
            Me.BackupFolderTextEdit = New DevExpress.XtraEditors.TextEdit()
            Me.SuspendLayout()
            Dim Captions As String() = {"Servidor", "Usuario", "Contraseña", "Base de datos de contraseñas", "Base de datos del sistema", "Base de datos eBook", "Carpeta de respaldos"}
            Dim Edits As DevExpress.XtraEditors.TextEdit() = {ServerTextEdit, UserNameTextEdit, PasswordTextEdit, PassDatabaseNameTextEdit, EstuderDatabaseNameTextEdit, eBookDatabaseNameTextEdit, BackupFolderTextEdit}
            Dim Names As String() = {"ServerTextEdit", "UserNameTextEdit", "PasswordTextEdit", "PassDatabaseNameTextEdit", "EstuderDatabaseNameTextEdit", "eBookDatabaseNameTextEdit", "BackupFolderTextEdit"}
            For k As Integer = 0 To Edits.Length - 1
                Dim Caption As New DevExpress.XtraEditors.LabelControl()
                Caption.Text = Captions(k)
                Caption.Location = New System.Drawing.Point(12, 15 + k * 30)
                Caption.Size = New System.Drawing.Size(170, 20)
                Edits(k).Name = Names(k)
                Edits(k).Location = New System.Drawing.Point(190, 12 + k * 30)
                Edits(k).Size = New System.Drawing.Size(330, 22)
                Edits(k).TabIndex = k
                Me.Controls.Add(Caption)
                Me.Controls.Add(Edits(k))
            Next
            Me.PasswordTextEdit.Properties.PasswordChar = "*"c
            Me.Name = "RestoreProjectDatabaseXtraUserControl"
            Me.Size = New System.Drawing.Size(540, 230)
            Me.ResumeLayout(False)
        End Sub

        Public WithEvents ServerTextEdit As DevExpress.XtraEditors.TextEdit
        Public WithEvents UserNameTextEdit As DevExpress.XtraEditors.TextEdit
        Public WithEvents PasswordTextEdit As DevExpress.XtraEditors.TextEdit
        Public WithEvents PassDatabaseNameTextEdit As DevExpress.XtraEditors.TextEdit
        Public WithEvents EstuderDatabaseNameTextEdit As DevExpress.XtraEditors.TextEdit
        Public WithEvents eBookDatabaseNameTextEdit As DevExpress.XtraEditors.TextEdit
        Public WithEvents BackupFolderTextEdit As DevExpress.XtraEditors.TextEdit
    End Class
End Namespace
