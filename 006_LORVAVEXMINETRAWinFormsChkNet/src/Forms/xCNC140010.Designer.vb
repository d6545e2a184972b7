Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Controls
Imports System.ServiceModel

Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class xCNC140010
    Inherits eBookGeneralRibbonForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim LicenseServiceProxy1 As LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy = New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(xCNC140010))
        Me.ValidateLicenseXtraUserControl1 = New LORVAVEX.MINETRA.WinForms.Chk_Net.Controls.ValidateLicenseXtraUserControl
        Me.PictureEdit1 = New DevExpress.XtraEditors.PictureEdit
        Me.bOK = New DevExpress.XtraEditors.SimpleButton
        Me.bCancel = New DevExpress.XtraEditors.SimpleButton
        Me.lbMessageError = New DevExpress.XtraEditors.LabelControl
        Me.linkLabel1 = New System.Windows.Forms.LinkLabel
        Me.lblUserName = New DevExpress.XtraEditors.LabelControl
        Me.bProxy = New DevExpress.XtraEditors.SimpleButton
        Me.ImageCollection1_16x16_Transparent = New DevExpress.Utils.ImageCollection(Me.components)
        Me.bHelp = New DevExpress.XtraEditors.SimpleButton
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1_16x16_Transparent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Size = New System.Drawing.Size(577, 49)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.bHelp)
        Me.ClientPanel.Controls.Add(Me.bProxy)
        Me.ClientPanel.Controls.Add(Me.lblUserName)
        Me.ClientPanel.Controls.Add(Me.bCancel)
        Me.ClientPanel.Controls.Add(Me.lbMessageError)
        Me.ClientPanel.Controls.Add(Me.linkLabel1)
        Me.ClientPanel.Controls.Add(Me.bOK)
        Me.ClientPanel.Controls.Add(Me.PictureEdit1)
        Me.ClientPanel.Controls.Add(Me.ValidateLicenseXtraUserControl1)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 49)
        Me.ClientPanel.Size = New System.Drawing.Size(577, 261)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "import_16x16.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "remove_16x16.png")
        '
        'ValidateLicenseXtraUserControl1
        '
        Me.ValidateLicenseXtraUserControl1.ErrorMessage = "LCNC011008;LCNC012004"
        Me.ValidateLicenseXtraUserControl1.IsValid = False
        Me.ValidateLicenseXtraUserControl1.LicenseInfo = Nothing
        LicenseServiceProxy1.ActiveService = LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy.eActiveService.License
        LicenseServiceProxy1.Proxy = Nothing
        Me.ValidateLicenseXtraUserControl1.LicenseServiceProxy = LicenseServiceProxy1
        Me.ValidateLicenseXtraUserControl1.Location = New System.Drawing.Point(84, 109)
        Me.ValidateLicenseXtraUserControl1.Name = "ValidateLicenseXtraUserControl1"
        Me.ValidateLicenseXtraUserControl1.Proxy = Nothing
        Me.ValidateLicenseXtraUserControl1.Size = New System.Drawing.Size(409, 98)
        Me.ValidateLicenseXtraUserControl1.TabIndex = 0
        '
        'PictureEdit1
        '
        Me.PictureEdit1.BackgroundImage = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources.SplashScreen800x233
        Me.PictureEdit1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureEdit1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureEdit1.EditValue = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources.SplashScreen800x233
        Me.PictureEdit1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureEdit1.Location = New System.Drawing.Point(0, 0)
        Me.PictureEdit1.MenuManager = Me.RibbonControl
        Me.PictureEdit1.Name = "LicenseUserControl1"
        Me.PictureEdit1.Properties.PictureStoreMode = DevExpress.XtraEditors.Controls.PictureStoreMode.Image
        Me.PictureEdit1.Properties.ReadOnly = True
        Me.PictureEdit1.Properties.ShowMenu = False
        Me.PictureEdit1.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Stretch
        Me.PictureEdit1.Size = New System.Drawing.Size(577, 75)
        Me.PictureEdit1.TabIndex = 1
        '
        'bOK
        '
        Me.bOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.bOK.ImageOptions.Image = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources.ok_16x16
        Me.bOK.Location = New System.Drawing.Point(391, 225)
        Me.bOK.Name = "bOK"
        Me.bOK.Size = New System.Drawing.Size(75, 23)
        Me.bOK.TabIndex = 2
        Me.bOK.Text = "&OK"
        '
        'bCancel
        '
        Me.bCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bCancel.ImageOptions.Image = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources.delete_16x16
        Me.bCancel.Location = New System.Drawing.Point(472, 225)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(75, 23)
        Me.bCancel.TabIndex = 3
        Me.bCancel.Text = "&Salir"
        '
        'lbMessageError
        '
        Me.lbMessageError.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMessageError.Appearance.ForeColor = System.Drawing.Color.Red
        Me.lbMessageError.Appearance.Options.UseFont = True
        Me.lbMessageError.Appearance.Options.UseForeColor = True
        Me.lbMessageError.Location = New System.Drawing.Point(42, 90)
        Me.lbMessageError.Name = "lbMessageError"
        Me.lbMessageError.Size = New System.Drawing.Size(252, 13)
        Me.lbMessageError.TabIndex = 4
        Me.lbMessageError.Text = "LCNC011008;LCNC012004"
        '
        'linkLabel1
        '
        Me.linkLabel1.AutoSize = True
        Me.linkLabel1.Location = New System.Drawing.Point(172, 194)
        Me.linkLabel1.Name = "linkLabel1"
        Me.linkLabel1.Size = New System.Drawing.Size(200, 13)
        Me.linkLabel1.TabIndex = 5
        Me.linkLabel1.TabStop = True
        Me.linkLabel1.Text = "Configurar conexión a Internet/proxy"
        '
        'lblUserName
        '
        Me.lblUserName.Location = New System.Drawing.Point(306, 90)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(82, 13)
        Me.lblUserName.TabIndex = 6
        Me.lblUserName.Text = "lblUserName"
        '
        'bProxy
        '
        Me.bProxy.ImageOptions.ImageIndex = 0
        Me.bProxy.ImageOptions.ImageList = Me.ImageCollection1_16x16_Transparent
        Me.bProxy.Location = New System.Drawing.Point(300, 222)
        Me.bProxy.Name = "bProxy"
        Me.bProxy.Size = New System.Drawing.Size(75, 23)
        Me.bProxy.TabIndex = 7
        Me.bProxy.Text = "Proxy"
        '
        'ImageCollection1_16x16_Transparent
        '
        Me.ImageCollection1_16x16_Transparent.ImageStream = CType(resources.GetObject("ImageCollection1_16x16_Transparent.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection1_16x16_Transparent.Images.SetKeyName(0, "remove_16x16.png")
        Me.ImageCollection1_16x16_Transparent.Images.SetKeyName(1, "Help2003_16x16.png")
        '
        'bHelp
        '
        Me.bHelp.ImageOptions.ImageIndex = 1
        Me.bHelp.ImageOptions.ImageList = Me.ImageCollection1_16x16_Transparent
        Me.bHelp.Location = New System.Drawing.Point(219, 222)
        Me.bHelp.Name = "bHelp"
        Me.bHelp.Size = New System.Drawing.Size(75, 23)
        Me.bHelp.TabIndex = 8
        Me.bHelp.Text = "Ayuda"
        '
        'xCNC140010
        '
        Me.AcceptButton = Me.bOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.CancelButton = Me.bCancel
        Me.ClientSize = New System.Drawing.Size(577, 341)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Name = "xCNC140010"
        Me.Text = "Licencia"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        Me.ClientPanel.PerformLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1_16x16_Transparent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureEdit1 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents ValidateLicenseXtraUserControl1 As LORVAVEX.MINETRA.WinForms.Chk_Net.Controls.ValidateLicenseXtraUserControl
    Friend WithEvents bOK As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents bCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lbMessageError As DevExpress.XtraEditors.LabelControl
    Friend WithEvents linkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblUserName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents bProxy As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ImageCollection1_16x16_Transparent As DevExpress.Utils.ImageCollection
    Friend WithEvents bHelp As DevExpress.XtraEditors.SimpleButton
End Class
End Namespace
