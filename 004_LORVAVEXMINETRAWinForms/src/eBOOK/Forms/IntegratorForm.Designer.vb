Imports DevExpress.Utils
Imports DevExpress.XtraBars

Namespace eBOOK.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IntegratorForm
    Inherits eBookGeneralRibbonForm

    'Designer es obligatorio para Windows Forms.
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IntegratorForm))
        Dim ToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Me.CtrlIntegratorCapture = New LORVAVEX.MINETRA.WinForms.eBOOK.Controls.CTRL_IntegratorCapture()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.bar_Revision_Merge = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.bar_ViewNotes = New DevExpress.XtraBars.BarButtonItem()
        Me.bar_ApprovementDetail = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup3 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.bar_Steps = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ApplicationButtonImageOptions.Image = CType(resources.GetObject("RibbonControl.ApplicationButtonImageOptions.Image"), System.Drawing.Image)
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.bar_Revision_Merge, Me.bar_ViewNotes, Me.bar_ApprovementDetail, Me.bar_Steps})
        Me.RibbonControl.MaxItemId = 14
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl.SearchEditItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.RibbonControl.SearchEditItem.EditWidth = 150
        Me.RibbonControl.SearchEditItem.Id = -5000
        Me.RibbonControl.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl.Size = New System.Drawing.Size(800, 141)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.CtrlIntegratorCapture)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 141)
        Me.ClientPanel.Size = New System.Drawing.Size(800, 285)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "Language_spain_24.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "xp_07.ICO")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "xp_28.ICO")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "recambios.ico")
        Me.GeneralSmallImageCollection.Images.SetKeyName(4, "disk.ico")
        '
        'CtrlIntegratorCapture
        '
        Me.CtrlIntegratorCapture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrlIntegratorCapture.IntegratorId = 0
        Me.CtrlIntegratorCapture.IntegratorKey = Nothing
        Me.CtrlIntegratorCapture.Location = New System.Drawing.Point(0, 0)
        Me.CtrlIntegratorCapture.Name = "CtrlIntegratorCapture"
        Me.CtrlIntegratorCapture.ParentRibbonControl = Nothing
        Me.CtrlIntegratorCapture.SelectedId = 0
        Me.CtrlIntegratorCapture.Size = New System.Drawing.Size(800, 285)
        Me.CtrlIntegratorCapture.TabIndex = 0
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1, Me.RibbonPageGroup3, Me.RibbonPageGroup2})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "Visado"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.bar_Revision_Merge)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "Fusiones"
        '
        'bar_Revision_Merge
        '
        Me.bar_Revision_Merge.Caption = "Nuevo Merge..."
        Me.bar_Revision_Merge.Id = 9
        Me.bar_Revision_Merge.ImageOptions.Image = CType(resources.GetObject("bar_Revision_Merge.ImageOptions.Image"), System.Drawing.Image)
        Me.bar_Revision_Merge.ImageOptions.LargeImage = CType(resources.GetObject("bar_Revision_Merge.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.bar_Revision_Merge.Name = "bar_Revision_Merge"
        Me.bar_Revision_Merge.Enabled = False
        Me.bar_Revision_Merge.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'RibbonPageGroup2
        '
        Me.RibbonPageGroup2.ItemLinks.Add(Me.bar_ViewNotes)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.bar_ApprovementDetail)
        Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
        Me.RibbonPageGroup2.Text = "Detalle del Visado"
        Me.RibbonPageGroup2.Visible = False
        '
        'bar_ViewNotes
        '
        Me.bar_ViewNotes.Caption = "Nuevo Merge..."
        Me.bar_ViewNotes.Id = 10
        Me.bar_ViewNotes.ImageOptions.Image = CType(resources.GetObject("bar_ViewNotes.ImageOptions.Image"), System.Drawing.Image)
        Me.bar_ViewNotes.ImageOptions.LargeImage = CType(resources.GetObject("bar_ViewNotes.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.bar_ViewNotes.Name = "bar_ViewNotes"
        '
        'bar_ApprovementDetail
        '
        Me.bar_ApprovementDetail.Caption = "Puesta en Marcha"
        Me.bar_ApprovementDetail.Id = 11
        Me.bar_ApprovementDetail.ImageOptions.Image = CType(resources.GetObject("bar_ApprovementDetail.ImageOptions.Image"), System.Drawing.Image)
        Me.bar_ApprovementDetail.ImageOptions.LargeImage = CType(resources.GetObject("bar_ApprovementDetail.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.bar_ApprovementDetail.Name = "bar_ApprovementDetail"
        '
        'RibbonPageGroup3
        '
        Me.RibbonPageGroup3.ItemLinks.Add(Me.bar_Steps)
        Me.RibbonPageGroup3.Name = "RibbonPageGroup3"
        Me.RibbonPageGroup3.Text = "Proceso"
        '
        'bar_Steps
        '
        Me.bar_Steps.Caption = "Pasos del Visado..."
        Me.bar_Steps.Id = 13
        Me.bar_Steps.ImageOptions.Image = CType(resources.GetObject("bar_Steps.ImageOptions.Image"), System.Drawing.Image)
        Me.bar_Steps.ImageOptions.LargeImage = CType(resources.GetObject("bar_Steps.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.bar_Steps.Name = "bar_Steps"
        ToolTipTitleItem1.Text = "Ver Pasos del proceso de visado"
        ToolTip1.Items.Add(ToolTipTitleItem1)
        Me.bar_Steps.SuperTip = ToolTip1
        '
        'IntegratorForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.IconOptions.Icon = CType(resources.GetObject("$this.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "xEBC850020"
        Me.Text = "Integrador"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout

End Sub
    Friend WithEvents CtrlIntegratorCapture As LORVAVEX.MINETRA.WinForms.eBOOK.Controls.CTRL_IntegratorCapture
    Friend WithEvents bar_Revision_Merge As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents bar_ApprovementDetail As BarButtonItem
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents bar_ViewNotes As BarButtonItem
    Friend WithEvents bar_Steps As BarButtonItem
    Friend WithEvents RibbonPageGroup3 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
End Class
End Namespace
