Namespace eBook.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProcessInfoRibbonForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProcessInfoRibbonForm))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem1 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim minetraCore1 As LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks.CLS_ButtonInfo = New LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks.CLS_ButtonInfo()
        Me.DefaultLookAndFeel = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.GeneralLargeImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.rPageGeneral = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.rGroupGeneral = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.bBtnGeneralExit = New DevExpress.XtraBars.BarButtonItem()
        Me.DefaultCtrl_ButtonConfig1 = New LORVAVEX.MINETRA.WinForms.eBook.CTRL_ButtonConfig()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GeneralLargeImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.bBtnGeneralExit})
        Me.RibbonControl.LargeImages = Me.GeneralLargeImageCollection
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.rPageGeneral})
        Me.RibbonControl.Size = New System.Drawing.Size(788, 130)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.DefaultCtrl_ButtonConfig1)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 130)
        Me.ClientPanel.Size = New System.Drawing.Size(788, 470)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "Save_16x16.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "Undo_16x16.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "Redo_16x16.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "Cancel_16x16.png")
        '
        'RepositoryItemProgressBar1
        '
        '
        'GeneralLargeImageCollection
        '
        Me.GeneralLargeImageCollection.ImageSize = New System.Drawing.Size(32, 32)
        Me.GeneralLargeImageCollection.ImageStream = CType(resources.GetObject("GeneralLargeImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralLargeImageCollection.Images.SetKeyName(0, "New_32x32.png")
        Me.GeneralLargeImageCollection.Images.SetKeyName(1, "Edit_32x32.png")
        Me.GeneralLargeImageCollection.Images.SetKeyName(2, "Save_32x32.png")
        Me.GeneralLargeImageCollection.Images.SetKeyName(3, "Delete_32x32.png")
        Me.GeneralLargeImageCollection.Images.SetKeyName(4, "SearchFromDb_32x32.png")
        Me.GeneralLargeImageCollection.Images.SetKeyName(5, "SearchFromText_32x32.png")
        Me.GeneralLargeImageCollection.Images.SetKeyName(6, "SearchImportFromExcel_32x32.png")
        Me.GeneralLargeImageCollection.Images.SetKeyName(7, "Exit_522_16x16.png")
        Me.GeneralLargeImageCollection.Images.SetKeyName(8, "Cancel_32x32.png")
        Me.GeneralLargeImageCollection.Images.SetKeyName(9, "VisualDesign_32x32.png")
        Me.GeneralLargeImageCollection.Images.SetKeyName(10, "Properties_32x32.png")
        Me.GeneralLargeImageCollection.Images.SetKeyName(11, "Ready_32x32.png")
        Me.GeneralLargeImageCollection.Images.SetKeyName(12, "Available_32x32.png")
        Me.GeneralLargeImageCollection.Images.SetKeyName(13, "WorkflowAssign_32x32.png")
        Me.GeneralLargeImageCollection.Images.SetKeyName(14, "SearchTempFromDb_32x32.png")
        Me.GeneralLargeImageCollection.Images.SetKeyName(15, "FlatView_32x32.png")
        Me.GeneralLargeImageCollection.Images.SetKeyName(16, "TreeView_32x32.png")
        Me.GeneralLargeImageCollection.Images.SetKeyName(17, "GroupBoxAdd_32x32.png")
        '
        'rPageGeneral
        '
        Me.rPageGeneral.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.rGroupGeneral})
        Me.rPageGeneral.Name = "rPageGeneral"
        Me.rPageGeneral.Text = "General"
        '
        'rGroupGeneral
        '
        Me.rGroupGeneral.ItemLinks.Add(Me.bBtnGeneralExit)
        Me.rGroupGeneral.Name = "rGroupGeneral"
        Me.rGroupGeneral.Text = "General"
        '
        'bBtnGeneralExit
        '
        Me.bBtnGeneralExit.Caption = "Exit"
        Me.bBtnGeneralExit.Id = 7
        Me.bBtnGeneralExit.ImageOptions.LargeImageIndex = 7
        Me.bBtnGeneralExit.Name = "bBtnGeneralExit"
        ToolTipTitleItem1.Text = "Exit"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Clicking this button will close the current form."
        ToolTipTitleItem2.LeftIndent = 6
        ToolTipTitleItem2.Text = "Close the current form."
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipSeparatorItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem2)
        Me.bBtnGeneralExit.SuperTip = SuperToolTip1
        '
        'DefaultCtrl_ButtonConfig1
        '
        Me.DefaultCtrl_ButtonConfig1.Cursor = System.Windows.Forms.Cursors.Default
        Me.DefaultCtrl_ButtonConfig1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DefaultCtrl_ButtonConfig1.Location = New System.Drawing.Point(0, 0)
        Me.DefaultCtrl_ButtonConfig1.Name = "DefaultCtrl_ButtonConfig1"
        minetraCore1.MinetraParameters = Nothing
        Me.DefaultCtrl_ButtonConfig1.ProcessInfo = minetraCore1
        Me.DefaultCtrl_ButtonConfig1.ShowGeneralInfoGroup = True
        Me.DefaultCtrl_ButtonConfig1.Size = New System.Drawing.Size(788, 470)
        Me.DefaultCtrl_ButtonConfig1.StatusBar = Nothing
        Me.DefaultCtrl_ButtonConfig1.TabIndex = 0
        '
        'ProcessInfoRibbonForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(788, 631)
        Me.Name = "xEBC750011"
        Me.Text = "Internal Book Configuration"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GeneralLargeImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DefaultLookAndFeel As DevExpress.LookAndFeel.DefaultLookAndFeel
    Friend WithEvents GeneralLargeImageCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents bBtnGeneralExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents rPageGeneral As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents rGroupGeneral As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents DefaultCtrl_ButtonConfig1 As LORVAVEX.MINETRA.WinForms.eBook.CTRL_ButtonConfig
End Class
End Namespace
