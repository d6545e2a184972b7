Imports LORVAVEX.MINETRA.Logic.eBOOK.Common
Imports LORVAVEX.MINETRA.Core
Imports LORVAVEX.MINETRA.StandardTypes
Imports LORVAVEX.MINETRA.Common.eBOOK
Imports LORVAVEX.MINETRA.WinForms.eBOOK.MDI
Imports LORVAVEX.MINETRA.WinForms.eBOOK.Controls
Imports DevExpress.XtraWizard
Imports LORVAVEX.MINETRA.Logic.eBOOK
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Text
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports LORVAVEX.MINETRA.Common
Imports DevExpress.XtraLayout

Namespace eBOOK.Forms
Partial Class IntegratorConfigForm
    Inherits eBookGeneralRibbonForm


#Region "Windows Form Designer generated code"

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IntegratorConfigForm))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem1 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem2 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem3 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Me.pnlBuildRelationship = New DevExpress.XtraLayout.LayoutControl()
        Me.ctrlProcessInfo10 = New LORVAVEX.MINETRA.WinForms.eBOOK.Controls.CTRL_Processes()
        Me.btnEditRelationship = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAddRelationship = New DevExpress.XtraEditors.SimpleButton()
        Me.btnDeleteRelationship = New DevExpress.XtraEditors.SimpleButton()
        Me.pnlFilter = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.itmSplitterProcessInfo = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.luTargetItemsInfo = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LargeImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.SimpleLabelItem1 = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.SimpleLabelItem2 = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.txtCtrlGroupLevel_Step3 = New DevExpress.XtraEditors.LookUpEdit()
        Me.pnlIntegratorConfig_Step1 = New DevExpress.XtraLayout.LayoutControl()
        Me.btnEditTree_Step1 = New DevExpress.XtraEditors.CheckEdit()
        Me.btnAddTree_Step1 = New DevExpress.XtraEditors.CheckEdit()
        Me.txtTreeName_Step1 = New DevExpress.XtraEditors.TextEdit()
        Me.txtTreeDesc_Step1 = New DevExpress.XtraEditors.TextEdit()
        Me.treStructureCodeRows_Step1 = New DevExpress.XtraEditors.TextEdit()
        Me.btnAssignTree_Step1 = New DevExpress.XtraEditors.CheckEdit()
        Me.cboTree_Step2 = New DevExpress.XtraEditors.LookUpEdit()
        Me.luCodeDocuments = New DevExpress.XtraEditors.LookUpEdit()
        Me.LayoutControlGroup8 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup17 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem27 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem24 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem28 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.wizIntegratorConfig = New DevExpress.XtraWizard.WizardControl()
        Me.wpWelcome = New DevExpress.XtraWizard.WelcomeWizardPage()
        Me.MinetraWizardPage1 = New DevExpress.XtraWizard.WizardPage()
        Me.wpCompletion = New DevExpress.XtraWizard.CompletionWizardPage()
        Me.MinetraWizardPage3 = New DevExpress.XtraWizard.WizardPage()
        Me.pnlIntegratorSubset = New DevExpress.XtraLayout.LayoutControl()
        Me.btnAddSubset = New DevExpress.XtraEditors.SimpleButton()
        Me.btnDeleteSubset = New DevExpress.XtraEditors.SimpleButton()
        Me.btnEditSubset = New DevExpress.XtraEditors.SimpleButton()
        Me.GetSubsetControl = New LORVAVEX.MINETRA.WinForms.eBOOK.Controls.CTRL_IntegratorSubset()
        Me.LayoutControlGroup6 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.MinetraWizardPage2 = New DevExpress.XtraWizard.WizardPage()
        Me.pnlIntegratorConfig_Step2 = New DevExpress.XtraLayout.LayoutControl()
        Me.btnAddTree_Step2 = New DevExpress.XtraEditors.SimpleButton()
        Me.btnDeleteTree_Step2 = New DevExpress.XtraEditors.SimpleButton()
        Me.btnEditTree_Step2 = New DevExpress.XtraEditors.SimpleButton()
        Me.CtrlIntegratorPages1 = New LORVAVEX.MINETRA.WinForms.eBOOK.Controls.CTRL_IntegratorPages()
        Me.LayoutControlGroup5 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem20 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem21 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem22 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem23 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.cwpSelDocsTargets = New DevExpress.XtraWizard.WizardPage()
        Me.MinetraWizardPage4 = New DevExpress.XtraWizard.WizardPage()
        Me.ctrlRowLimit = New DevExpress.XtraEditors.SpinEdit()
        Me.SpinEditItem = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.ctrlRowLimit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEditItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlBuildRelationship, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBuildRelationship.SuspendLayout()
        CType(Me.pnlFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itmSplitterProcessInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luTargetItemsInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LargeImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleLabelItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleLabelItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCtrlGroupLevel_Step3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlIntegratorConfig_Step1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlIntegratorConfig_Step1.SuspendLayout()
        CType(Me.btnEditTree_Step1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnAddTree_Step1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTreeName_Step1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTreeDesc_Step1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.treStructureCodeRows_Step1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnAssignTree_Step1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboTree_Step2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luCodeDocuments.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wizIntegratorConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wizIntegratorConfig.SuspendLayout()
        Me.MinetraWizardPage1.SuspendLayout()
        Me.MinetraWizardPage3.SuspendLayout()
        CType(Me.pnlIntegratorSubset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlIntegratorSubset.SuspendLayout()
        CType(Me.LayoutControlGroup6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MinetraWizardPage2.SuspendLayout()
        CType(Me.pnlIntegratorConfig_Step2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlIntegratorConfig_Step2.SuspendLayout()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cwpSelDocsTargets.SuspendLayout()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ApplicationButtonImageOptions.Image = CType(resources.GetObject(StringTable.a(1296923234)), System.Drawing.Image)
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.LargeImages = Me.LargeImageCollection
        Me.RibbonControl.SearchEditItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        CType(Me.RibbonControl.SearchEditItem, DevExpress.XtraBars.BarEditItem).EditWidth = 150
        Me.RibbonControl.SearchEditItem.Id = -5000
        Me.RibbonControl.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl.Size = New System.Drawing.Size(782, 70)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.wizIntegratorConfig)
        Me.ClientPanel.Size = New System.Drawing.Size(782, 479)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject(StringTable.a(1296916760)), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, StringTable.a(1296916938))
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, StringTable.a(1296916948))
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, StringTable.a(1296916898))
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, StringTable.a(1296916877))
        '
        'pnlBuildRelationship
        '
        Me.pnlBuildRelationship.Controls.Add(Me.ctrlProcessInfo10)
        Me.pnlBuildRelationship.Controls.Add(Me.btnEditRelationship)
        Me.pnlBuildRelationship.Controls.Add(Me.btnAddRelationship)
        Me.pnlBuildRelationship.Controls.Add(Me.btnDeleteRelationship)
        Me.pnlBuildRelationship.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBuildRelationship.Location = New System.Drawing.Point(0, 0)
        Me.pnlBuildRelationship.Name = StringTable.a(1296888287)
        Me.pnlBuildRelationship.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(815, 216, 650, 400))
        Me.pnlBuildRelationship.Root = Me.pnlFilter
        Me.pnlBuildRelationship.Size = New System.Drawing.Size(742, 301)
        Me.pnlBuildRelationship.TabIndex = 6
        Me.pnlBuildRelationship.Text = StringTable.a(1296888287)
        '
        'ctrlProcessInfo10
        '
        Me.ctrlProcessInfo10.Location = New System.Drawing.Point(2, 28)
        Me.ctrlProcessInfo10.Name = StringTable.a(1296958941)
        Me.ctrlProcessInfo10.ProcessInfo = Nothing
        Me.ctrlProcessInfo10.ShowGeneralInfoGroup = False
        Me.ctrlProcessInfo10.Size = New System.Drawing.Size(738, 271)
        Me.ctrlProcessInfo10.TabIndex = 5
        '
        'btnEditRelationship
        '
        Me.btnEditRelationship.ImageOptions.Image = CType(resources.GetObject(StringTable.a(1296958887)), System.Drawing.Image)
        Me.btnEditRelationship.Location = New System.Drawing.Point(2, 2)
        Me.btnEditRelationship.Name = StringTable.a(1296958873)
        Me.btnEditRelationship.Size = New System.Drawing.Size(96, 22)
        Me.btnEditRelationship.StyleController = Me.pnlBuildRelationship
        Me.btnEditRelationship.TabIndex = 3
        Me.btnEditRelationship.Text = StringTable.a(1296902849)
        '
        'btnAddRelationship
        '
        Me.btnAddRelationship.ImageOptions.Image = CType(resources.GetObject(StringTable.a(1296958590)), System.Drawing.Image)
        Me.btnAddRelationship.Location = New System.Drawing.Point(102, 2)
        Me.btnAddRelationship.Name = StringTable.a(1296958550)
        Me.btnAddRelationship.Size = New System.Drawing.Size(96, 22)
        Me.btnAddRelationship.StyleController = Me.pnlBuildRelationship
        Me.btnAddRelationship.TabIndex = 5
        Me.btnAddRelationship.Text = StringTable.a(1296919439)
        '
        'btnDeleteRelationship
        '
        Me.btnDeleteRelationship.ImageOptions.Image = CType(resources.GetObject(StringTable.a(1296958497)), System.Drawing.Image)
        Me.btnDeleteRelationship.Location = New System.Drawing.Point(202, 2)
        Me.btnDeleteRelationship.Name = StringTable.a(1296958490)
        Me.btnDeleteRelationship.Size = New System.Drawing.Size(96, 22)
        Me.btnDeleteRelationship.StyleController = Me.pnlBuildRelationship
        Me.btnDeleteRelationship.TabIndex = 4
        Me.btnDeleteRelationship.Text = StringTable.a(1296902844)
        '
        'pnlFilter
        '
        Me.pnlFilter.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.pnlFilter.GroupBordersVisible = False
        Me.pnlFilter.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.itmSplitterProcessInfo, Me.LayoutControlGroup16, Me.luTargetItemsInfo, Me.LayoutControlGroup15})
        Me.pnlFilter.Name = StringTable.a(1296909379)
        Me.pnlFilter.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.pnlFilter.Size = New System.Drawing.Size(742, 301)
        Me.pnlFilter.TextVisible = False
        '
        'itmSplitterProcessInfo
        '
        Me.itmSplitterProcessInfo.Control = Me.btnEditRelationship
        Me.itmSplitterProcessInfo.ControlAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.itmSplitterProcessInfo.CustomizationFormText = StringTable.a(1296914124)
        Me.itmSplitterProcessInfo.Location = New System.Drawing.Point(0, 0)
        Me.itmSplitterProcessInfo.MaxSize = New System.Drawing.Size(100, 26)
        Me.itmSplitterProcessInfo.MinSize = New System.Drawing.Size(100, 26)
        Me.itmSplitterProcessInfo.Name = StringTable.a(1296890491)
        Me.itmSplitterProcessInfo.Size = New System.Drawing.Size(100, 26)
        Me.itmSplitterProcessInfo.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.itmSplitterProcessInfo.Text = StringTable.a(1296914124)
        Me.itmSplitterProcessInfo.TextSize = New System.Drawing.Size(0, 0)
        Me.itmSplitterProcessInfo.TextVisible = False
        '
        'LayoutControlGroup16
        '
        Me.LayoutControlGroup16.Control = Me.btnAddRelationship
        Me.LayoutControlGroup16.ControlAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.LayoutControlGroup16.CustomizationFormText = StringTable.a(1296914182)
        Me.LayoutControlGroup16.Location = New System.Drawing.Point(100, 0)
        Me.LayoutControlGroup16.MaxSize = New System.Drawing.Size(100, 26)
        Me.LayoutControlGroup16.MinSize = New System.Drawing.Size(100, 26)
        Me.LayoutControlGroup16.Name = StringTable.a(1297037163)
        Me.LayoutControlGroup16.Size = New System.Drawing.Size(100, 26)
        Me.LayoutControlGroup16.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlGroup16.Text = StringTable.a(1296914182)
        Me.LayoutControlGroup16.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlGroup16.TextVisible = False
        '
        'luTargetItemsInfo
        '
        Me.luTargetItemsInfo.Control = Me.btnDeleteRelationship
        Me.luTargetItemsInfo.ControlAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.luTargetItemsInfo.CustomizationFormText = StringTable.a(1296914263)
        Me.luTargetItemsInfo.Location = New System.Drawing.Point(200, 0)
        Me.luTargetItemsInfo.MaxSize = New System.Drawing.Size(100, 26)
        Me.luTargetItemsInfo.MinSize = New System.Drawing.Size(100, 26)
        Me.luTargetItemsInfo.Name = StringTable.a(1297037136)
        Me.luTargetItemsInfo.Size = New System.Drawing.Size(542, 26)
        Me.luTargetItemsInfo.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.luTargetItemsInfo.Text = StringTable.a(1296914263)
        Me.luTargetItemsInfo.TextSize = New System.Drawing.Size(0, 0)
        Me.luTargetItemsInfo.TextVisible = False
        '
        'LayoutControlGroup15
        '
        Me.LayoutControlGroup15.Control = Me.ctrlProcessInfo10
        Me.LayoutControlGroup15.Location = New System.Drawing.Point(0, 26)
        Me.LayoutControlGroup15.Name = StringTable.a(1296849377)
        Me.LayoutControlGroup15.Size = New System.Drawing.Size(742, 275)
        Me.LayoutControlGroup15.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlGroup15.TextVisible = False
        '
        'LargeImageCollection
        '
        Me.LargeImageCollection.ImageSize = New System.Drawing.Size(32, 32)
        Me.LargeImageCollection.ImageStream = CType(resources.GetObject(StringTable.a(1296918753)), DevExpress.Utils.ImageCollectionStreamer)
        Me.LargeImageCollection.Images.SetKeyName(0, StringTable.a(1296947045))
        Me.LargeImageCollection.Images.SetKeyName(1, StringTable.a(1297042014))
        Me.LargeImageCollection.Images.SetKeyName(2, StringTable.a(1297041973))
        Me.LargeImageCollection.Images.SetKeyName(3, StringTable.a(1297041965))
        Me.LargeImageCollection.Images.SetKeyName(4, StringTable.a(1296976765))
        Me.LargeImageCollection.Images.SetKeyName(5, StringTable.a(1296976715))
        Me.LargeImageCollection.Images.SetKeyName(6, StringTable.a(1296976726))
        Me.LargeImageCollection.Images.SetKeyName(7, StringTable.a(1296852574))
        Me.LargeImageCollection.Images.SetKeyName(8, StringTable.a(1296984740))
        Me.LargeImageCollection.Images.SetKeyName(9, StringTable.a(1296984719))
        Me.LargeImageCollection.Images.SetKeyName(10, StringTable.a(1296875924))
        Me.LargeImageCollection.Images.SetKeyName(11, StringTable.a(1296984732))
        Me.LargeImageCollection.Images.SetKeyName(12, StringTable.a(1296984426))
        Me.LargeImageCollection.Images.SetKeyName(13, StringTable.a(1296947023))
        Me.LargeImageCollection.Images.SetKeyName(14, StringTable.a(1296984438))
        Me.LargeImageCollection.Images.SetKeyName(15, StringTable.a(1296903783))
        Me.LargeImageCollection.Images.SetKeyName(16, StringTable.a(1296984414))
        Me.LargeImageCollection.Images.SetKeyName(17, StringTable.a(1296984360))
        Me.LargeImageCollection.Images.SetKeyName(18, StringTable.a(1296984335))
        Me.LargeImageCollection.Images.SetKeyName(19, StringTable.a(1296905002))
        Me.LargeImageCollection.Images.SetKeyName(20, StringTable.a(1296918690))
        Me.LargeImageCollection.Images.SetKeyName(21, StringTable.a(1296920378))
        '
        'SimpleLabelItem1
        '
        Me.SimpleLabelItem1.AllowHotTrack = False
        Me.SimpleLabelItem1.Location = New System.Drawing.Point(0, 243)
        Me.SimpleLabelItem1.Name = StringTable.a(1296958694)
        Me.SimpleLabelItem1.Size = New System.Drawing.Size(127, 17)
        Me.SimpleLabelItem1.TextSize = New System.Drawing.Size(50, 20)
        '
        'SimpleLabelItem2
        '
        Me.SimpleLabelItem2.AllowHotTrack = False
        Me.SimpleLabelItem2.Location = New System.Drawing.Point(0, 260)
        Me.SimpleLabelItem2.Name = StringTable.a(1296958671)
        Me.SimpleLabelItem2.Size = New System.Drawing.Size(127, 138)
        Me.SimpleLabelItem2.TextSize = New System.Drawing.Size(50, 20)
        '
        'txtCtrlGroupLevel_Step3
        '
        Me.txtCtrlGroupLevel_Step3.Location = New System.Drawing.Point(88, 128)
        Me.txtCtrlGroupLevel_Step3.Name = StringTable.a(1296987171)
        Me.txtCtrlGroupLevel_Step3.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
        Me.txtCtrlGroupLevel_Step3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtCtrlGroupLevel_Step3.Properties.NullText = StringTable.a(1296986125)
        Me.txtCtrlGroupLevel_Step3.Size = New System.Drawing.Size(258, 22)
        Me.txtCtrlGroupLevel_Step3.StyleController = Me.pnlIntegratorConfig_Step1
        ToolTipTitleItem1.Text = StringTable.a(1297023640)
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = StringTable.a(1296986343)
        ToolTipTitleItem2.LeftIndent = 6
        ToolTipTitleItem2.Text = StringTable.a(1296909292)
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipSeparatorItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem2)
        Me.txtCtrlGroupLevel_Step3.SuperTip = SuperToolTip1
        Me.txtCtrlGroupLevel_Step3.TabIndex = 4
        '
        'pnlIntegratorConfig_Step1
        '
        Me.pnlIntegratorConfig_Step1.Controls.Add(Me.ctrlRowLimit)
        Me.pnlIntegratorConfig_Step1.Controls.Add(Me.btnEditTree_Step1)
        Me.pnlIntegratorConfig_Step1.Controls.Add(Me.btnAddTree_Step1)
        Me.pnlIntegratorConfig_Step1.Controls.Add(Me.txtTreeName_Step1)
        Me.pnlIntegratorConfig_Step1.Controls.Add(Me.txtTreeDesc_Step1)
        Me.pnlIntegratorConfig_Step1.Controls.Add(Me.treStructureCodeRows_Step1)
        Me.pnlIntegratorConfig_Step1.Controls.Add(Me.btnAssignTree_Step1)
        Me.pnlIntegratorConfig_Step1.Controls.Add(Me.cboTree_Step2)
        Me.pnlIntegratorConfig_Step1.Controls.Add(Me.luCodeDocuments)
        Me.pnlIntegratorConfig_Step1.Controls.Add(Me.txtCtrlGroupLevel_Step3)
        Me.pnlIntegratorConfig_Step1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlIntegratorConfig_Step1.Location = New System.Drawing.Point(0, 0)
        Me.pnlIntegratorConfig_Step1.Name = StringTable.a(1296895024)
        Me.pnlIntegratorConfig_Step1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(584, 143, 650, 400))
        Me.pnlIntegratorConfig_Step1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.pnlIntegratorConfig_Step1.Root = Me.LayoutControlGroup8
        Me.pnlIntegratorConfig_Step1.Size = New System.Drawing.Size(742, 301)
        Me.pnlIntegratorConfig_Step1.TabIndex = 6
        Me.pnlIntegratorConfig_Step1.Text = StringTable.a(1296909272)
        '
        'btnEditTree_Step1
        '
        Me.btnEditTree_Step1.Location = New System.Drawing.Point(24, 260)
        Me.btnEditTree_Step1.MenuManager = Me.RibbonControl
        Me.btnEditTree_Step1.Name = StringTable.a(1296958680)
        Me.btnEditTree_Step1.Properties.Caption = StringTable.a(1296958648)
        Me.btnEditTree_Step1.Size = New System.Drawing.Size(673, 24)
        Me.btnEditTree_Step1.StyleController = Me.pnlIntegratorConfig_Step1
        Me.btnEditTree_Step1.TabIndex = 39
        '
        'btnAddTree_Step1
        '
        Me.btnAddTree_Step1.Location = New System.Drawing.Point(24, 232)
        Me.btnAddTree_Step1.MenuManager = Me.RibbonControl
        Me.btnAddTree_Step1.Name = StringTable.a(1296958617)
        Me.btnAddTree_Step1.Properties.Caption = StringTable.a(1296960378)
        Me.btnAddTree_Step1.Size = New System.Drawing.Size(673, 24)
        Me.btnAddTree_Step1.StyleController = Me.pnlIntegratorConfig_Step1
        Me.btnAddTree_Step1.TabIndex = 15
        '
        'ctrlRowLimit
        '
        Me.ctrlRowLimit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctrlRowLimit.Location = New System.Drawing.Point(489, 24)
        Me.ctrlRowLimit.MenuManager = Me.RibbonControl
        Me.ctrlRowLimit.Name = StringTable.a(1296960324)
        Me.ctrlRowLimit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ctrlRowLimit.Properties.IsFloatValue = False
        Me.ctrlRowLimit.Properties.Mask.EditMask = StringTable.a(1296899065)
        Me.ctrlRowLimit.Properties.MaxValue = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.ctrlRowLimit.Size = New System.Drawing.Size(217, 24)
        Me.ctrlRowLimit.StyleController = Me.pnlIntegratorConfig_Step2
        ToolTipTitleItem3.Text = StringTable.a(1297064983)
        ToolTipItem2.Text = resources.GetString(StringTable.a(1296960294))
        ToolTipTitleItem4.Text = StringTable.a(1296909292)
        SuperToolTip2.Items.Add(ToolTipTitleItem3)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.Items.Add(ToolTipSeparatorItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem4)
        Me.ctrlRowLimit.SuperTip = SuperToolTip2
        Me.ctrlRowLimit.TabIndex = 22
        '
        'txtTreeName_Step1
        '
        Me.txtTreeName_Step1.EditValue = ""
        Me.txtTreeName_Step1.Location = New System.Drawing.Point(88, 102)
        Me.txtTreeName_Step1.MenuManager = Me.RibbonControl
        Me.txtTreeName_Step1.Name = StringTable.a(1296942764)
        Me.txtTreeName_Step1.Properties.MaxLength = 500
        Me.txtTreeName_Step1.Size = New System.Drawing.Size(609, 22)
        Me.txtTreeName_Step1.StyleController = Me.pnlIntegratorConfig_Step1
        Me.txtTreeName_Step1.TabIndex = 14
        '
        'txtTreeDesc_Step1
        '
        Me.txtTreeDesc_Step1.Location = New System.Drawing.Point(88, 76)
        Me.txtTreeDesc_Step1.MenuManager = Me.RibbonControl
        Me.txtTreeDesc_Step1.Name = StringTable.a(1296908611)
        Me.txtTreeDesc_Step1.Properties.MaxLength = 50
        Me.txtTreeDesc_Step1.Size = New System.Drawing.Size(609, 22)
        Me.txtTreeDesc_Step1.StyleController = Me.pnlIntegratorConfig_Step1
        Me.txtTreeDesc_Step1.TabIndex = 13
        '
        'treStructureCodeRows_Step1
        '
        Me.treStructureCodeRows_Step1.Location = New System.Drawing.Point(88, 50)
        Me.treStructureCodeRows_Step1.MenuManager = Me.RibbonControl
        Me.treStructureCodeRows_Step1.Name = StringTable.a(1296848350)
        Me.treStructureCodeRows_Step1.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.treStructureCodeRows_Step1.Properties.MaxLength = 50
        Me.treStructureCodeRows_Step1.Size = New System.Drawing.Size(609, 22)
        Me.treStructureCodeRows_Step1.StyleController = Me.pnlIntegratorConfig_Step1
        Me.treStructureCodeRows_Step1.TabIndex = 12
        '
        'btnAssignTree_Step1
        '
        Me.btnAssignTree_Step1.Location = New System.Drawing.Point(24, 204)
        Me.btnAssignTree_Step1.MenuManager = Me.RibbonControl
        Me.btnAssignTree_Step1.Name = StringTable.a(1296960270)
        Me.btnAssignTree_Step1.Properties.Caption = StringTable.a(1296960275)
        Me.btnAssignTree_Step1.Size = New System.Drawing.Size(240, 24)
        Me.btnAssignTree_Step1.StyleController = Me.pnlIntegratorConfig_Step1
        Me.btnAssignTree_Step1.TabIndex = 11
        '
        'cboTree_Step2
        '
        Me.cboTree_Step2.Location = New System.Drawing.Point(332, 204)
        Me.cboTree_Step2.Name = StringTable.a(1296960511)
        Me.cboTree_Step2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboTree_Step2.Properties.NullText = StringTable.a(1296960454)
        Me.cboTree_Step2.Size = New System.Drawing.Size(365, 22)
        Me.cboTree_Step2.StyleController = Me.pnlIntegratorConfig_Step1
        Me.cboTree_Step2.TabIndex = 10
        '
        'luCodeDocuments
        '
        Me.luCodeDocuments.Location = New System.Drawing.Point(414, 128)
        Me.luCodeDocuments.Name = StringTable.a(1296987713)
        ToolTipTitleItem5.Text = StringTable.a(1296960446)
        ToolTipItem3.Text = StringTable.a(1296960392)
        ToolTipTitleItem6.Text = StringTable.a(1296909292)
        SuperToolTip3.Items.Add(ToolTipTitleItem5)
        SuperToolTip3.Items.Add(ToolTipItem3)
        SuperToolTip3.Items.Add(ToolTipSeparatorItem3)
        SuperToolTip3.Items.Add(ToolTipTitleItem6)
        Me.luCodeDocuments.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Ellipsis, "", -1, True, False, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, SuperToolTip3, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.luCodeDocuments.Properties.NullText = ""
        Me.luCodeDocuments.Size = New System.Drawing.Size(283, 22)
        Me.luCodeDocuments.StyleController = Me.pnlIntegratorConfig_Step1
        Me.luCodeDocuments.TabIndex = 9
        '
        'LayoutControlGroup8
        '
        Me.LayoutControlGroup8.CustomizationFormText = StringTable.a(1296908721)
        Me.LayoutControlGroup8.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup8.GroupBordersVisible = False
        Me.LayoutControlGroup8.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup17, Me.LayoutControlGroup1})
        Me.LayoutControlGroup8.Name = StringTable.a(1296909379)
        Me.LayoutControlGroup8.Size = New System.Drawing.Size(721, 308)
        Me.LayoutControlGroup8.TextVisible = False
        '
        'LayoutControlGroup17
        '
        Me.LayoutControlGroup17.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.LayoutControlItem27})
        Me.LayoutControlGroup17.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup17.Name = StringTable.a(1296907537)
        Me.LayoutControlGroup17.Size = New System.Drawing.Size(701, 154)
        Me.LayoutControlGroup17.Text = StringTable.a(1296899745)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.AppearanceItemCaption.Font = New System.Drawing.Font(StringTable.a(1296908333), 8.25!, System.Drawing.FontStyle.Bold)
        Me.LayoutControlItem1.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem1.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem1.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem1.Control = Me.treStructureCodeRows_Step1
        Me.LayoutControlItem1.CustomizationFormText = StringTable.a(1296951079)
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = StringTable.a(1296951098)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(677, 26)
        Me.LayoutControlItem1.Text = StringTable.a(1296951079)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(61, 17)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.AppearanceItemCaption.Font = New System.Drawing.Font(StringTable.a(1296908333), 8.25!, System.Drawing.FontStyle.Bold)
        Me.LayoutControlItem2.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem2.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem2.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem2.Control = Me.txtTreeDesc_Step1
        Me.LayoutControlItem2.CustomizationFormText = StringTable.a(1296908537)
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 26)
        Me.LayoutControlItem2.Name = StringTable.a(1296908491)
        Me.LayoutControlItem2.Size = New System.Drawing.Size(677, 26)
        Me.LayoutControlItem2.Text = StringTable.a(1296908537)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(61, 17)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.txtTreeName_Step1
        Me.LayoutControlItem3.CustomizationFormText = StringTable.a(1296881110)
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 52)
        Me.LayoutControlItem3.Name = StringTable.a(1296925918)
        Me.LayoutControlItem3.Size = New System.Drawing.Size(677, 26)
        Me.LayoutControlItem3.Text = StringTable.a(1296881110)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(61, 13)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.AppearanceItemCaption.Font = New System.Drawing.Font(StringTable.a(1296908333), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem4.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem4.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem4.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem4.Control = Me.txtCtrlGroupLevel_Step3
        Me.LayoutControlItem4.CustomizationFormText = StringTable.a(1297053853)
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 78)
        Me.LayoutControlItem4.Name = StringTable.a(1296987311)
        Me.LayoutControlItem4.Size = New System.Drawing.Size(326, 26)
        Me.LayoutControlItem4.Text = StringTable.a(1297053853)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(61, 17)
        '
        'LayoutControlItem27
        '
        Me.LayoutControlItem27.Control = Me.luCodeDocuments
        Me.LayoutControlItem27.CustomizationFormText = StringTable.a(1296987315)
        Me.LayoutControlItem27.Location = New System.Drawing.Point(326, 78)
        Me.LayoutControlItem27.Name = StringTable.a(1296987269)
        Me.LayoutControlItem27.Size = New System.Drawing.Size(351, 26)
        Me.LayoutControlItem27.Text = StringTable.a(1296987315)
        Me.LayoutControlItem27.TextSize = New System.Drawing.Size(61, 13)
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem5, Me.LayoutControlItem24, Me.LayoutControlItem6, Me.LayoutControlItem28, Me.SpinEditItem})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 154)
        Me.LayoutControlGroup1.Name = StringTable.a(1296940139)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(701, 134)
        Me.LayoutControlGroup1.Text = StringTable.a(1296960118)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.btnAssignTree_Step1
        Me.LayoutControlItem5.CustomizationFormText = StringTable.a(1296960090)
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem5.Name = StringTable.a(1296960090)
        Me.LayoutControlItem5.Size = New System.Drawing.Size(244, 28)
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        '
        'LayoutControlItem24
        '
        Me.LayoutControlItem24.Control = Me.btnAddTree_Step1
        Me.LayoutControlItem24.CustomizationFormText = StringTable.a(1296909374)
        Me.LayoutControlItem24.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem24.Name = StringTable.a(1296909374)
        Me.LayoutControlItem24.Size = New System.Drawing.Size(489, 24)
        Me.LayoutControlItem24.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem24.TextVisible = False
        '
        'SpinEditItem
        '
        Me.SpinEditItem.Control = Me.ctrlRowLimit
        Me.SpinEditItem.Location = New System.Drawing.Point(489, 24)
        Me.SpinEditItem.Name = StringTable.a(1296960055)
        Me.SpinEditItem.Size = New System.Drawing.Size(217, 24)
        Me.SpinEditItem.Text = StringTable.a(1296960016)
        Me.SpinEditItem.TextSize = New System.Drawing.Size(134, 13)
        Me.SpinEditItem.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.btnEditTree_Step1
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 56)
        Me.LayoutControlItem6.Name = StringTable.a(1296952412)
        Me.LayoutControlItem6.Size = New System.Drawing.Size(677, 28)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'LayoutControlItem28
        '
        Me.LayoutControlItem28.Control = Me.cboTree_Step2
        Me.LayoutControlItem28.CustomizationFormText = StringTable.a(1297051973)
        Me.LayoutControlItem28.Location = New System.Drawing.Point(244, 0)
        Me.LayoutControlItem28.Name = StringTable.a(1296960206)
        Me.LayoutControlItem28.Size = New System.Drawing.Size(433, 28)
        Me.LayoutControlItem28.Text = StringTable.a(1297051973)
        Me.LayoutControlItem28.TextSize = New System.Drawing.Size(61, 13)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 243)
        Me.EmptySpaceItem1.Name = StringTable.a(1296960174)
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(127, 17)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(123, 13)
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(0, 226)
        Me.EmptySpaceItem3.Name = StringTable.a(1296960183)
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(127, 17)
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(123, 13)
        '
        'wizIntegratorConfig
        '
        Me.wizIntegratorConfig.Controls.Add(Me.wpWelcome)
        Me.wizIntegratorConfig.Controls.Add(Me.MinetraWizardPage1)
        Me.wizIntegratorConfig.Controls.Add(Me.wpCompletion)
        Me.wizIntegratorConfig.Controls.Add(Me.MinetraWizardPage3)
        Me.wizIntegratorConfig.Controls.Add(Me.MinetraWizardPage2)
        Me.wizIntegratorConfig.Controls.Add(Me.cwpSelDocsTargets)
        Me.wizIntegratorConfig.Controls.Add(Me.MinetraWizardPage4)
        Me.wizIntegratorConfig.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wizIntegratorConfig.Name = StringTable.a(1296858465)
        Me.wizIntegratorConfig.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.wpWelcome, Me.MinetraWizardPage1, Me.MinetraWizardPage3, Me.MinetraWizardPage2, Me.cwpSelDocsTargets, Me.MinetraWizardPage4, Me.wpCompletion})
        Me.wizIntegratorConfig.Size = New System.Drawing.Size(782, 479)
        '
        'wpWelcome
        '
        Me.wpWelcome.IntroductionText = StringTable.a(1296960128)
        Me.wpWelcome.Name = StringTable.a(1296858564)
        Me.wpWelcome.Size = New System.Drawing.Size(557, 315)
        '
        'MinetraWizardPage1
        '
        Me.MinetraWizardPage1.Controls.Add(Me.pnlIntegratorConfig_Step1)
        Me.MinetraWizardPage1.DescriptionText = StringTable.a(1296959825)
        Me.MinetraWizardPage1.Name = StringTable.a(1296888086)
        Me.MinetraWizardPage1.Size = New System.Drawing.Size(742, 301)
        Me.MinetraWizardPage1.Text = StringTable.a(1296891525)
        '
        'wpCompletion
        '
        Me.wpCompletion.Name = StringTable.a(1296827381)
        Me.wpCompletion.Size = New System.Drawing.Size(557, 315)
        '
        'MinetraWizardPage3
        '
        Me.MinetraWizardPage3.Controls.Add(Me.pnlIntegratorSubset)
        Me.MinetraWizardPage3.DescriptionText = StringTable.a(1296959969)
        Me.MinetraWizardPage3.Name = StringTable.a(1296959589)
        Me.MinetraWizardPage3.Size = New System.Drawing.Size(742, 301)
        Me.MinetraWizardPage3.Text = StringTable.a(1296959566)
        '
        'pnlIntegratorSubset
        '
        Me.pnlIntegratorSubset.Controls.Add(Me.btnAddSubset)
        Me.pnlIntegratorSubset.Controls.Add(Me.btnDeleteSubset)
        Me.pnlIntegratorSubset.Controls.Add(Me.btnEditSubset)
        Me.pnlIntegratorSubset.Controls.Add(Me.GetSubsetControl)
        Me.pnlIntegratorSubset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlIntegratorSubset.Location = New System.Drawing.Point(0, 0)
        Me.pnlIntegratorSubset.Name = StringTable.a(1296952834)
        Me.pnlIntegratorSubset.OptionsView.UseDefaultDragAndDropRendering = False
        Me.pnlIntegratorSubset.Root = Me.LayoutControlGroup6
        Me.pnlIntegratorSubset.Size = New System.Drawing.Size(742, 301)
        Me.pnlIntegratorSubset.TabIndex = 1
        Me.pnlIntegratorSubset.Text = StringTable.a(1296952834)
        '
        'btnAddSubset
        '
        Me.btnAddSubset.ImageOptions.Image = CType(resources.GetObject(StringTable.a(1296959530)), System.Drawing.Image)
        Me.btnAddSubset.Location = New System.Drawing.Point(102, 2)
        Me.btnAddSubset.Name = StringTable.a(1296959517)
        Me.btnAddSubset.Size = New System.Drawing.Size(96, 22)
        Me.btnAddSubset.StyleController = Me.pnlIntegratorSubset
        Me.btnAddSubset.TabIndex = 8
        Me.btnAddSubset.Text = StringTable.a(1296919439)
        '
        'btnDeleteSubset
        '
        Me.btnDeleteSubset.ImageOptions.Image = CType(resources.GetObject(StringTable.a(1296959715)), System.Drawing.Image)
        Me.btnDeleteSubset.Location = New System.Drawing.Point(202, 2)
        Me.btnDeleteSubset.Name = StringTable.a(1296959702)
        Me.btnDeleteSubset.Size = New System.Drawing.Size(96, 22)
        Me.btnDeleteSubset.StyleController = Me.pnlIntegratorSubset
        Me.btnDeleteSubset.TabIndex = 7
        Me.btnDeleteSubset.Text = StringTable.a(1296902844)
        '
        'btnEditSubset
        '
        Me.btnEditSubset.ImageOptions.Image = CType(resources.GetObject(StringTable.a(1296959676)), System.Drawing.Image)
        Me.btnEditSubset.Location = New System.Drawing.Point(2, 2)
        Me.btnEditSubset.Name = StringTable.a(1296961390)
        Me.btnEditSubset.Size = New System.Drawing.Size(96, 22)
        Me.btnEditSubset.StyleController = Me.pnlIntegratorSubset
        Me.btnEditSubset.TabIndex = 6
        Me.btnEditSubset.Text = StringTable.a(1296902849)
        '
        'GetSubsetControl
        '
        Me.GetSubsetControl.IntegratorConfigInfo = Nothing
        Me.GetSubsetControl.IntegratorSubsetInfo = Nothing
        Me.GetSubsetControl.Location = New System.Drawing.Point(2, 28)
        Me.GetSubsetControl.Name = StringTable.a(1296961395)
        Me.GetSubsetControl.Size = New System.Drawing.Size(738, 271)
        Me.GetSubsetControl.TabIndex = 0
        '
        'LayoutControlGroup6
        '
        Me.LayoutControlGroup6.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup6.GroupBordersVisible = False
        Me.LayoutControlGroup6.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem8, Me.LayoutControlItem9, Me.LayoutControlItem10, Me.LayoutControlItem11, Me.EmptySpaceItem4})
        Me.LayoutControlGroup6.Name = StringTable.a(1296891088)
        Me.LayoutControlGroup6.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup6.Size = New System.Drawing.Size(742, 301)
        Me.LayoutControlGroup6.TextVisible = False
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.GetSubsetControl
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 26)
        Me.LayoutControlItem8.Name = StringTable.a(1296914149)
        Me.LayoutControlItem8.Size = New System.Drawing.Size(742, 275)
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextVisible = False
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.btnEditSubset
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem9.MaxSize = New System.Drawing.Size(100, 26)
        Me.LayoutControlItem9.MinSize = New System.Drawing.Size(100, 26)
        Me.LayoutControlItem9.Name = StringTable.a(1296907331)
        Me.LayoutControlItem9.Size = New System.Drawing.Size(100, 26)
        Me.LayoutControlItem9.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.btnAddSubset
        Me.LayoutControlItem10.Location = New System.Drawing.Point(100, 0)
        Me.LayoutControlItem10.MaxSize = New System.Drawing.Size(100, 26)
        Me.LayoutControlItem10.MinSize = New System.Drawing.Size(100, 26)
        Me.LayoutControlItem10.Name = StringTable.a(1296849178)
        Me.LayoutControlItem10.Size = New System.Drawing.Size(100, 26)
        Me.LayoutControlItem10.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem10.TextVisible = False
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.btnDeleteSubset
        Me.LayoutControlItem11.Location = New System.Drawing.Point(200, 0)
        Me.LayoutControlItem11.MaxSize = New System.Drawing.Size(100, 26)
        Me.LayoutControlItem11.MinSize = New System.Drawing.Size(100, 26)
        Me.LayoutControlItem11.Name = StringTable.a(1296907375)
        Me.LayoutControlItem11.Size = New System.Drawing.Size(100, 26)
        Me.LayoutControlItem11.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem11.TextVisible = False
        '
        'EmptySpaceItem4
        '
        Me.EmptySpaceItem4.AllowHotTrack = False
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(300, 0)
        Me.EmptySpaceItem4.Name = StringTable.a(1296910305)
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(442, 26)
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'MinetraWizardPage2
        '
        Me.MinetraWizardPage2.Controls.Add(Me.pnlIntegratorConfig_Step2)
        Me.MinetraWizardPage2.DescriptionText = StringTable.a(1296961366)
        Me.MinetraWizardPage2.Name = StringTable.a(1296961499)
        Me.MinetraWizardPage2.Size = New System.Drawing.Size(742, 301)
        Me.MinetraWizardPage2.Text = StringTable.a(1296961445)
        '
        'pnlIntegratorConfig_Step2
        '
        Me.pnlIntegratorConfig_Step2.Controls.Add(Me.btnAddTree_Step2)
        Me.pnlIntegratorConfig_Step2.Controls.Add(Me.btnDeleteTree_Step2)
        Me.pnlIntegratorConfig_Step2.Controls.Add(Me.btnEditTree_Step2)
        Me.pnlIntegratorConfig_Step2.Controls.Add(Me.CtrlIntegratorPages1)
        Me.pnlIntegratorConfig_Step2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlIntegratorConfig_Step2.Location = New System.Drawing.Point(0, 0)
        Me.pnlIntegratorConfig_Step2.Name = StringTable.a(1296909272)
        Me.pnlIntegratorConfig_Step2.OptionsView.UseDefaultDragAndDropRendering = False
        Me.pnlIntegratorConfig_Step2.Root = Me.LayoutControlGroup5
        Me.pnlIntegratorConfig_Step2.Size = New System.Drawing.Size(742, 301)
        Me.pnlIntegratorConfig_Step2.TabIndex = 1
        Me.pnlIntegratorConfig_Step2.Text = StringTable.a(1296909272)
        '
        'btnAddTree_Step2
        '
        Me.btnAddTree_Step2.ImageOptions.Image = CType(resources.GetObject(StringTable.a(1296961413)), System.Drawing.Image)
        Me.btnAddTree_Step2.Location = New System.Drawing.Point(102, 2)
        Me.btnAddTree_Step2.Name = StringTable.a(1296961149)
        Me.btnAddTree_Step2.Size = New System.Drawing.Size(96, 22)
        Me.btnAddTree_Step2.StyleController = Me.pnlIntegratorConfig_Step2
        Me.btnAddTree_Step2.TabIndex = 5
        Me.btnAddTree_Step2.Text = StringTable.a(1296919439)
        '
        'btnDeleteTree_Step2
        '
        Me.btnDeleteTree_Step2.ImageOptions.Image = CType(resources.GetObject(StringTable.a(1296961096)), System.Drawing.Image)
        Me.btnDeleteTree_Step2.Location = New System.Drawing.Point(202, 2)
        Me.btnDeleteTree_Step2.Name = StringTable.a(1296961057)
        Me.btnDeleteTree_Step2.Size = New System.Drawing.Size(96, 22)
        Me.btnDeleteTree_Step2.StyleController = Me.pnlIntegratorConfig_Step2
        Me.btnDeleteTree_Step2.TabIndex = 4
        Me.btnDeleteTree_Step2.Text = StringTable.a(1296902844)
        '
        'btnEditTree_Step2
        '
        Me.btnEditTree_Step2.ImageOptions.Image = CType(resources.GetObject(StringTable.a(1296961037)), System.Drawing.Image)
        Me.btnEditTree_Step2.Location = New System.Drawing.Point(2, 2)
        Me.btnEditTree_Step2.Name = StringTable.a(1296961279)
        Me.btnEditTree_Step2.Size = New System.Drawing.Size(96, 22)
        Me.btnEditTree_Step2.StyleController = Me.pnlIntegratorConfig_Step2
        Me.btnEditTree_Step2.TabIndex = 3
        Me.btnEditTree_Step2.Text = StringTable.a(1296902849)
        '
        'CtrlIntegratorPages1
        '
        Me.CtrlIntegratorPages1.IntegratorConfigInfo = Nothing
        Me.CtrlIntegratorPages1.Location = New System.Drawing.Point(2, 28)
        Me.CtrlIntegratorPages1.Name = StringTable.a(1296961220)
        Me.CtrlIntegratorPages1.Size = New System.Drawing.Size(738, 271)
        Me.CtrlIntegratorPages1.TabIndex = 0
        '
        'LayoutControlGroup5
        '
        Me.LayoutControlGroup5.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup5.GroupBordersVisible = False
        Me.LayoutControlGroup5.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem20, Me.LayoutControlItem21, Me.LayoutControlItem22, Me.LayoutControlItem23, Me.EmptySpaceItem2})
        Me.LayoutControlGroup5.Name = StringTable.a(1296909379)
        Me.LayoutControlGroup5.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup5.Size = New System.Drawing.Size(742, 301)
        Me.LayoutControlGroup5.TextVisible = False
        '
        'LayoutControlItem20
        '
        Me.LayoutControlItem20.Control = Me.CtrlIntegratorPages1
        Me.LayoutControlItem20.Location = New System.Drawing.Point(0, 26)
        Me.LayoutControlItem20.Name = StringTable.a(1296914288)
        Me.LayoutControlItem20.Size = New System.Drawing.Size(742, 275)
        Me.LayoutControlItem20.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem20.TextVisible = False
        '
        'LayoutControlItem21
        '
        Me.LayoutControlItem21.Control = Me.btnEditTree_Step2
        Me.LayoutControlItem21.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem21.MaxSize = New System.Drawing.Size(100, 26)
        Me.LayoutControlItem21.MinSize = New System.Drawing.Size(100, 26)
        Me.LayoutControlItem21.Name = StringTable.a(1296914124)
        Me.LayoutControlItem21.Size = New System.Drawing.Size(100, 26)
        Me.LayoutControlItem21.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem21.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem21.TextVisible = False
        '
        'LayoutControlItem22
        '
        Me.LayoutControlItem22.Control = Me.btnAddTree_Step2
        Me.LayoutControlItem22.Location = New System.Drawing.Point(100, 0)
        Me.LayoutControlItem22.MaxSize = New System.Drawing.Size(100, 26)
        Me.LayoutControlItem22.MinSize = New System.Drawing.Size(100, 26)
        Me.LayoutControlItem22.Name = StringTable.a(1296914182)
        Me.LayoutControlItem22.Size = New System.Drawing.Size(100, 26)
        Me.LayoutControlItem22.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem22.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem22.TextVisible = False
        '
        'LayoutControlItem23
        '
        Me.LayoutControlItem23.Control = Me.btnDeleteTree_Step2
        Me.LayoutControlItem23.Location = New System.Drawing.Point(200, 0)
        Me.LayoutControlItem23.MaxSize = New System.Drawing.Size(100, 26)
        Me.LayoutControlItem23.MinSize = New System.Drawing.Size(100, 26)
        Me.LayoutControlItem23.Name = StringTable.a(1296914263)
        Me.LayoutControlItem23.Size = New System.Drawing.Size(100, 26)
        Me.LayoutControlItem23.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem23.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem23.TextVisible = False
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(300, 0)
        Me.EmptySpaceItem2.Name = StringTable.a(1296908527)
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(442, 26)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'cwpSelDocsTargets
        '
        Me.cwpSelDocsTargets.Controls.Add(Me.pnlBuildRelationship)
        Me.cwpSelDocsTargets.DescriptionText = StringTable.a(1296961192)
        Me.cwpSelDocsTargets.Name = StringTable.a(1296960888)
        Me.cwpSelDocsTargets.Size = New System.Drawing.Size(742, 301)
        Me.cwpSelDocsTargets.Text = StringTable.a(1296960832)
        '
        'MinetraWizardPage4
        '
        Me.MinetraWizardPage4.Name = StringTable.a(1296960821)
        Me.MinetraWizardPage4.Size = New System.Drawing.Size(742, 301)
        Me.MinetraWizardPage4.Text = StringTable.a(1296960790)
        Me.MinetraWizardPage4.Visible = False
        '
        'IntegratorConfigForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(782, 579)
        Me.IconOptions.Icon = CType(resources.GetObject(StringTable.a(1296960971)), System.Drawing.Icon)
        Me.Name = StringTable.a(1296960937)
        Me.Text = StringTable.a(1296960952)
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlBuildRelationship, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBuildRelationship.ResumeLayout(False)
        CType(Me.pnlFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itmSplitterProcessInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luTargetItemsInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LargeImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleLabelItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleLabelItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCtrlGroupLevel_Step3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlIntegratorConfig_Step1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlIntegratorConfig_Step1.ResumeLayout(False)
        CType(Me.btnEditTree_Step1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnAddTree_Step1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctrlRowLimit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEditItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTreeName_Step1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTreeDesc_Step1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.treStructureCodeRows_Step1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnAssignTree_Step1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboTree_Step2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luCodeDocuments.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wizIntegratorConfig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wizIntegratorConfig.ResumeLayout(False)
        Me.MinetraWizardPage1.ResumeLayout(False)
        Me.MinetraWizardPage3.ResumeLayout(False)
        CType(Me.pnlIntegratorSubset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlIntegratorSubset.ResumeLayout(False)
        CType(Me.LayoutControlGroup6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MinetraWizardPage2.ResumeLayout(False)
        CType(Me.pnlIntegratorConfig_Step2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlIntegratorConfig_Step2.ResumeLayout(False)
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cwpSelDocsTargets.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
End Namespace
