Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ValidateLicenseXtraUserControl
    Inherits DevExpress.XtraEditors.XtraUserControl

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureEdit1 = New DevExpress.XtraEditors.PictureEdit()
        Me.LicenseKeyTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LicenseStatusLabel = New DevExpress.XtraEditors.LabelControl()
        Me.LicenseStatusLbl = New DevExpress.XtraEditors.LabelControl()
        Me.LicenseKeyLabel = New DevExpress.XtraEditors.LabelControl()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LicenseKeyTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureEdit1
        '
        Me.PictureEdit1.EditValue = My.Resources.LicenseOk
        Me.PictureEdit1.Location = New System.Drawing.Point(346, 31)
        Me.PictureEdit1.Name = "PictureEdit1"
        Me.PictureEdit1.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.PictureEdit1.Properties.Appearance.Options.UseBackColor = True
        Me.PictureEdit1.Size = New System.Drawing.Size(26, 23)
        Me.PictureEdit1.TabIndex = 9
        Me.PictureEdit1.Visible = False
        '
        'LicenseKeyTextEdit
        '
        Me.LicenseKeyTextEdit.Location = New System.Drawing.Point(86, 31)
        Me.LicenseKeyTextEdit.Name = "LicenseKeyTextEdit"
        Me.LicenseKeyTextEdit.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.LicenseKeyTextEdit.Properties.Mask.EditMask = "[A-Z0-9]{4}-[A-Z0-9]{4}-[A-Z0-9]{4}-[A-Z0-9]{4}"
        Me.LicenseKeyTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.LicenseKeyTextEdit.Properties.MaxLength = 19
        Me.LicenseKeyTextEdit.Size = New System.Drawing.Size(254, 20)
        Me.LicenseKeyTextEdit.TabIndex = 8
        '
        'LicenseStatusLabel
        '
        Me.LicenseStatusLabel.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LicenseStatusLabel.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.LicenseStatusLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LicenseStatusLabel.Location = New System.Drawing.Point(86, 57)
        Me.LicenseStatusLabel.Name = "LicenseStatusLabel"
        Me.LicenseStatusLabel.Size = New System.Drawing.Size(254, 41)
        Me.LicenseStatusLabel.TabIndex = 10
        Me.LicenseStatusLabel.Text = "Estado da Licença"
        '
        'LicenseStatusLbl
        '
        Me.LicenseStatusLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LicenseStatusLbl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LicenseStatusLbl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LicenseStatusLbl.Location = New System.Drawing.Point(56, 3)
        Me.LicenseStatusLbl.Name = "LicenseStatusLbl"
        Me.LicenseStatusLbl.Size = New System.Drawing.Size(316, 22)
        Me.LicenseStatusLbl.TabIndex = 11
        Me.LicenseStatusLbl.Text = "Serviço de Licenças"
        '
        'LicenseKeyLabel
        '
        Me.LicenseKeyLabel.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicenseKeyLabel.Appearance.ForeColor = System.Drawing.Color.Red
        Me.LicenseKeyLabel.Location = New System.Drawing.Point(32, 34)
        Me.LicenseKeyLabel.Name = "LicenseKeyLabel"
        Me.LicenseKeyLabel.Size = New System.Drawing.Size(48, 13)
        Me.LicenseKeyLabel.TabIndex = 12
        Me.LicenseKeyLabel.Text = "Licença:"
        '
        'ValidateLicenseXtraUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LicenseKeyLabel)
        Me.Controls.Add(Me.LicenseStatusLabel)
        Me.Controls.Add(Me.LicenseKeyTextEdit)
        Me.Controls.Add(Me.PictureEdit1)
        Me.Controls.Add(Me.LicenseStatusLbl)
        Me.Name = "ValidateLicenseXtraUserControl"
        Me.Size = New System.Drawing.Size(409, 98)
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LicenseKeyTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PictureEdit1 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents LicenseKeyTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LicenseStatusLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LicenseStatusLbl As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LicenseKeyLabel As DevExpress.XtraEditors.LabelControl
End Class
End Namespace
