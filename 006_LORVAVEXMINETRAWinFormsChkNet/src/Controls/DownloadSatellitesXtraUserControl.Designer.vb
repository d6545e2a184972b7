Namespace Controls
Partial Class DownloadSatellitesXtraUserControl
    Inherits DevExpress.XtraEditors.XtraUserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent() Handles MyBase.Load
        Me.defaultListaSatellite = New DevExpress.XtraGrid.GridControl()
        Me.LayoutView1 = New DevExpress.XtraGrid.Views.Layout.LayoutView()
        Me.LayoutViewColumnJ5_CIC = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LayoutViewColumnCod_SSD = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.LayoutViewColumnNorad_ID = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LayoutViewColumnLaunchNoEPR_Cause_Failure = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.cCOSPARID = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.riheCOSPAR_Url = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.LayoutViewColumnNssdc_ID = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.RepositoryItemHyperLinkEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.LayoutViewColumn6 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.cSatelliteImage = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.RepositoryItemHyperLinkEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.LayoutViewColumn8 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LayoutViewColumnNSSDC_Url = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.riheNSSDC_Url = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.LayoutViewColumnDescrizione = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LayoutViewColumn11 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LayoutViewColumnInsStartDate = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LayoutViewColumnOutStopDate = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.cHidden = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LayoutViewCard1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewCard()
        Me.LayoutViewColumnJ5_CIC1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewColumnCod_SSD1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.cSource = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewColumnLaunchNoEPR_Cause_Failure1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewColumnNssdc_ID1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.cSatelliteOutStopDate = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.cSatelliteInsStartDate = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewColumnOutStopDate1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewColumnInsStartDate1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.cTitolo = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.cCardRiga = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.cOrdinamento = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewColumnNorad_ID1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewField_LayoutViewColumn11 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewField_cSatelliteImage = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        CType(Me.defaultListaSatellite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riheCOSPAR_Url, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHyperLinkEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riheNSSDC_Url, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewColumnJ5_CIC1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewColumnCod_SSD1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewColumnLaunchNoEPR_Cause_Failure1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewColumnNssdc_ID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cSatelliteOutStopDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cSatelliteInsStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewColumnOutStopDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewColumnInsStartDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cTitolo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cCardRiga, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cOrdinamento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewColumnNorad_ID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewField_LayoutViewColumn11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewField_cSatelliteImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'defaultListaSatellite
        '
        Me.defaultListaSatellite.Dock = System.Windows.Forms.DockStyle.Fill
        Me.defaultListaSatellite.Location = New System.Drawing.Point(0, 0)
        Me.defaultListaSatellite.MainView = Me.LayoutView1
        Me.defaultListaSatellite.Name = "defaultListaSatellite"
        Me.defaultListaSatellite.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1, Me.RepositoryItemCheckEdit1, Me.RepositoryItemHyperLinkEdit1, Me.RepositoryItemPictureEdit1, Me.RepositoryItemHyperLinkEdit2, Me.riheCOSPAR_Url, Me.riheNSSDC_Url})
        Me.defaultListaSatellite.Size = New System.Drawing.Size(685, 297)
        Me.defaultListaSatellite.TabIndex = 1
        Me.defaultListaSatellite.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.LayoutView1})
        '
        'LayoutView1
        '
        Me.LayoutView1.CardMinSize = New System.Drawing.Size(275, 193)
        Me.LayoutView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.LayoutViewColumn() {Me.LayoutViewColumnJ5_CIC, Me.LayoutViewColumnCod_SSD, Me.LayoutViewColumnNorad_ID, Me.LayoutViewColumnLaunchNoEPR_Cause_Failure, Me.cCOSPARID, Me.LayoutViewColumnNssdc_ID, Me.LayoutViewColumn6, Me.cSatelliteImage, Me.LayoutViewColumn8, Me.LayoutViewColumnNSSDC_Url, Me.LayoutViewColumnDescrizione, Me.LayoutViewColumn11, Me.LayoutViewColumnInsStartDate, Me.LayoutViewColumnOutStopDate, Me.cHidden})
        Me.LayoutView1.GridControl = Me.defaultListaSatellite
        Me.LayoutView1.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutViewColumnNorad_ID1, Me.LayoutViewField_LayoutViewColumn11, Me.LayoutViewField_cSatelliteImage})
        Me.LayoutView1.Name = "LayoutView1"
        Me.LayoutView1.OptionsCustomization.AllowFilter = False
        Me.LayoutView1.OptionsCustomization.AllowSort = False
        Me.LayoutView1.OptionsItemText.AlignMode = DevExpress.XtraGrid.Views.Layout.FieldTextAlignMode.AutoSize
        Me.LayoutView1.OptionsMultiRecordMode.MaxCardColumns = 4
        Me.LayoutView1.OptionsMultiRecordMode.MaxCardRows = 3
        Me.LayoutView1.OptionsMultiRecordMode.MultiRowScrollBarOrientation = DevExpress.XtraGrid.Views.Layout.ScrollBarOrientation.Vertical
        Me.LayoutView1.OptionsView.AnimationType = DevExpress.XtraGrid.Views.Base.GridAnimationType.AnimateAllContent
        Me.LayoutView1.OptionsView.ShowCardCaption = False
        Me.LayoutView1.OptionsView.ShowHeaderPanel = False
        Me.LayoutView1.OptionsView.ViewMode = DevExpress.XtraGrid.Views.Layout.LayoutViewMode.MultiRow
        Me.LayoutView1.TemplateCard = Me.LayoutViewCard1
        '
        'LayoutViewColumnJ5_CIC
        '
        Me.LayoutViewColumnJ5_CIC.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.LayoutViewColumnJ5_CIC.AppearanceCell.Options.UseFont = True
        Me.LayoutViewColumnJ5_CIC.Caption = "Codice Satellite"
        Me.LayoutViewColumnJ5_CIC.FieldName = "J5_CIC"
        Me.LayoutViewColumnJ5_CIC.LayoutViewField = Me.LayoutViewColumnJ5_CIC1
        Me.LayoutViewColumnJ5_CIC.Name = "LayoutViewColumnJ5_CIC"
        Me.LayoutViewColumnJ5_CIC.OptionsColumn.AllowEdit = False
        Me.LayoutViewColumnJ5_CIC.OptionsColumn.AllowFocus = False
        Me.LayoutViewColumnJ5_CIC.OptionsColumn.ReadOnly = True
        '
        'LayoutViewColumnCod_SSD
        '
        Me.LayoutViewColumnCod_SSD.Caption = "SSD Code"
        Me.LayoutViewColumnCod_SSD.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.LayoutViewColumnCod_SSD.FieldName = "Cod_SSD"
        Me.LayoutViewColumnCod_SSD.LayoutViewField = Me.LayoutViewColumnCod_SSD1
        Me.LayoutViewColumnCod_SSD.Name = "LayoutViewColumnCod_SSD"
        Me.LayoutViewColumnCod_SSD.OptionsColumn.AllowEdit = False
        Me.LayoutViewColumnCod_SSD.OptionsColumn.AllowFocus = False
        Me.LayoutViewColumnCod_SSD.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.LayoutViewColumnCod_SSD.OptionsColumn.AllowMove = False
        Me.LayoutViewColumnCod_SSD.OptionsColumn.AllowShowHide = False
        Me.LayoutViewColumnCod_SSD.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.LayoutViewColumnCod_SSD.OptionsColumn.ReadOnly = True
        Me.LayoutViewColumnCod_SSD.OptionsColumn.ShowInCustomizationForm = False
        Me.LayoutViewColumnCod_SSD.OptionsField.SortFilterButtonShowMode = DevExpress.XtraGrid.Views.Layout.SortFilterButtonShowMode.Nowhere
        Me.LayoutViewColumnCod_SSD.OptionsFilter.AllowAutoFilter = False
        Me.LayoutViewColumnCod_SSD.OptionsFilter.AllowFilter = False
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.AllowFocused = False
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'LayoutViewColumnNorad_ID
        '
        Me.LayoutViewColumnNorad_ID.Caption = "Id Satellites"
        Me.LayoutViewColumnNorad_ID.FieldName = "Norad_ID"
        Me.LayoutViewColumnNorad_ID.LayoutViewField = Me.LayoutViewColumnNorad_ID1
        Me.LayoutViewColumnNorad_ID.Name = "LayoutViewColumnNorad_ID"
        Me.LayoutViewColumnNorad_ID.OptionsColumn.ReadOnly = True
        '
        'LayoutViewColumnLaunchNoEPR_Cause_Failure
        '
        Me.LayoutViewColumnLaunchNoEPR_Cause_Failure.Caption = "Drop"
        Me.LayoutViewColumnLaunchNoEPR_Cause_Failure.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.LayoutViewColumnLaunchNoEPR_Cause_Failure.FieldName = "LaunchNoEPR_Cause_Failure"
        Me.LayoutViewColumnLaunchNoEPR_Cause_Failure.LayoutViewField = Me.cSource
        Me.LayoutViewColumnLaunchNoEPR_Cause_Failure.Name = "LayoutViewColumnLaunchNoEPR_Cause_Failure"
        Me.LayoutViewColumnLaunchNoEPR_Cause_Failure.OptionsColumn.ReadOnly = True
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AllowFocused = False
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.RepositoryItemCheckEdit1.ImageOptions.ImageChecked = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources.blue_light32
        Me.RepositoryItemCheckEdit1.ImageOptions.ImageGrayed = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources._empty
        Me.RepositoryItemCheckEdit1.ImageOptions.ImageUnchecked = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources._empty
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        Me.RepositoryItemCheckEdit1.ReadOnly = True
        '
        'cCOSPARID
        '
        Me.cCOSPARID.Caption = "COSPAR_ID"
        Me.cCOSPARID.ColumnEdit = Me.riheCOSPAR_Url
        Me.cCOSPARID.FieldName = "COSPAR_ID"
        Me.cCOSPARID.LayoutViewField = Me.cSatelliteInsStartDate
        Me.cCOSPARID.Name = "COSPAR_ID"
        Me.cCOSPARID.OptionsColumn.ReadOnly = True
        Me.cCOSPARID.UnboundExpression = "''"
        Me.cCOSPARID.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'riheCOSPAR_Url
        '
        Me.riheCOSPAR_Url.AutoHeight = False
        Me.riheCOSPAR_Url.Name = "riheCOSPAR_Url"
        '
        'LayoutViewColumnNssdc_ID
        '
        Me.LayoutViewColumnNssdc_ID.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LayoutViewColumnNssdc_ID.AppearanceCell.Options.UseFont = True
        Me.LayoutViewColumnNssdc_ID.Caption = "NSSDC_ID"
        Me.LayoutViewColumnNssdc_ID.ColumnEdit = Me.RepositoryItemHyperLinkEdit1
        Me.LayoutViewColumnNssdc_ID.FieldName = "Nssdc_ID"
        Me.LayoutViewColumnNssdc_ID.LayoutViewField = Me.LayoutViewColumnLaunchNoEPR_Cause_Failure1
        Me.LayoutViewColumnNssdc_ID.Name = "Nssdc_ID"
        Me.LayoutViewColumnNssdc_ID.OptionsColumn.ReadOnly = True
        Me.LayoutViewColumnNssdc_ID.UnboundExpression = "''"
        Me.LayoutViewColumnNssdc_ID.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'RepositoryItemHyperLinkEdit1
        '
        Me.RepositoryItemHyperLinkEdit1.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.RepositoryItemHyperLinkEdit1.Appearance.Options.UseFont = True
        Me.RepositoryItemHyperLinkEdit1.AutoHeight = False
        Me.RepositoryItemHyperLinkEdit1.Name = "RepositoryItemHyperLinkEdit1"
        '
        'LayoutViewColumn6
        '
        Me.LayoutViewColumn6.Caption = "SSD100"
        Me.LayoutViewColumn6.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.LayoutViewColumn6.FieldName = "SSD100"
        Me.LayoutViewColumn6.LayoutViewField = Me.LayoutViewColumnNssdc_ID1
        Me.LayoutViewColumn6.Name = "LayoutViewColumn6"
        Me.LayoutViewColumn6.OptionsColumn.AllowEdit = False
        Me.LayoutViewColumn6.OptionsColumn.AllowFocus = False
        Me.LayoutViewColumn6.OptionsColumn.AllowMove = False
        Me.LayoutViewColumn6.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.LayoutViewColumn6.OptionsColumn.ReadOnly = True
        '
        'RepositoryItemPictureEdit1
        '
        Me.RepositoryItemPictureEdit1.AllowFocused = False
        Me.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        Me.RepositoryItemPictureEdit1.ReadOnly = True
        Me.RepositoryItemPictureEdit1.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        '
        'cSatelliteImage
        '
        Me.cSatelliteImage.Caption = "Satellite Image"
        Me.cSatelliteImage.ColumnEdit = Me.RepositoryItemHyperLinkEdit2
        Me.cSatelliteImage.FieldName = "SatelliteImage"
        Me.cSatelliteImage.LayoutViewField = Me.LayoutViewField_cSatelliteImage
        Me.cSatelliteImage.Name = "cSatelliteImage"
        Me.cSatelliteImage.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.cSatelliteImage.OptionsColumn.AllowMove = False
        Me.cSatelliteImage.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.cSatelliteImage.OptionsColumn.ReadOnly = True
        Me.cSatelliteImage.OptionsFilter.AllowAutoFilter = False
        Me.cSatelliteImage.OptionsFilter.AllowFilter = False
        '
        'RepositoryItemHyperLinkEdit2
        '
        Me.RepositoryItemHyperLinkEdit2.AutoHeight = False
        Me.RepositoryItemHyperLinkEdit2.Name = "RepositoryItemHyperLinkEdit2"
        '
        'LayoutViewColumn8
        '
        Me.LayoutViewColumn8.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LayoutViewColumn8.AppearanceCell.Options.UseFont = True
        Me.LayoutViewColumn8.AppearanceCell.Options.UseTextOptions = True
        Me.LayoutViewColumn8.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LayoutViewColumn8.Caption = "NSSDC URL"
        Me.LayoutViewColumn8.FieldName = "NSSDC_Url"
        Me.LayoutViewColumn8.LayoutViewField = Me.cSatelliteOutStopDate
        Me.LayoutViewColumn8.Name = "LayoutViewColumn8"
        Me.LayoutViewColumn8.OptionsColumn.AllowEdit = False
        Me.LayoutViewColumn8.OptionsColumn.AllowFocus = False
        Me.LayoutViewColumn8.OptionsColumn.AllowMove = False
        Me.LayoutViewColumn8.OptionsColumn.ReadOnly = True
        Me.LayoutViewColumn8.OptionsFilter.AllowAutoFilter = False
        Me.LayoutViewColumn8.OptionsFilter.AllowFilter = False
        '
        'LayoutViewColumnNSSDC_Url
        '
        Me.LayoutViewColumnNSSDC_Url.Caption = "Mission Host Country"
        Me.LayoutViewColumnNSSDC_Url.ColumnEdit = Me.riheNSSDC_Url
        Me.LayoutViewColumnNSSDC_Url.FieldName = "NSSDC_Url"
        Me.LayoutViewColumnNSSDC_Url.LayoutViewField = Me.LayoutViewColumnOutStopDate1
        Me.LayoutViewColumnNSSDC_Url.Name = "LayoutViewColumnNSSDC_Url"
        Me.LayoutViewColumnNSSDC_Url.OptionsColumn.AllowMove = False
        Me.LayoutViewColumnNSSDC_Url.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.LayoutViewColumnNSSDC_Url.OptionsColumn.ReadOnly = True
        Me.LayoutViewColumnNSSDC_Url.OptionsFilter.AllowAutoFilter = False
        Me.LayoutViewColumnNSSDC_Url.OptionsFilter.AllowFilter = False
        Me.LayoutViewColumnNSSDC_Url.UnboundExpression = "''"
        Me.LayoutViewColumnNSSDC_Url.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'riheNSSDC_Url
        '
        Me.riheNSSDC_Url.AutoHeight = False
        Me.riheNSSDC_Url.Name = "riheNSSDC_Url"
        '
        'LayoutViewColumnDescrizione
        '
        Me.LayoutViewColumnDescrizione.Caption = "Objective"
        Me.LayoutViewColumnDescrizione.FieldName = "Objective"
        Me.LayoutViewColumnDescrizione.LayoutViewField = Me.LayoutViewColumnInsStartDate1
        Me.LayoutViewColumnDescrizione.Name = "LayoutViewColumnDescrizione"
        Me.LayoutViewColumnDescrizione.OptionsColumn.AllowEdit = False
        Me.LayoutViewColumnDescrizione.OptionsColumn.AllowFocus = False
        Me.LayoutViewColumnDescrizione.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutViewColumnDescrizione.OptionsColumn.ReadOnly = True
        Me.LayoutViewColumnDescrizione.OptionsFilter.AllowAutoFilter = False
        Me.LayoutViewColumnDescrizione.OptionsFilter.AllowFilter = False
        '
        'LayoutViewColumn11
        '
        Me.LayoutViewColumn11.Caption = "Description"
        Me.LayoutViewColumn11.FieldName = "Description"
        Me.LayoutViewColumn11.LayoutViewField = Me.LayoutViewField_LayoutViewColumn11
        Me.LayoutViewColumn11.Name = "LayoutViewColumn11"
        Me.LayoutViewColumn11.OptionsColumn.ReadOnly = True
        '
        'LayoutViewColumnInsStartDate
        '
        Me.LayoutViewColumnInsStartDate.Caption = "InsStartDate"
        Me.LayoutViewColumnInsStartDate.CustomizationCaption = "Process"
        Me.LayoutViewColumnInsStartDate.FieldName = "InsStartDate"
        Me.LayoutViewColumnInsStartDate.LayoutViewField = Me.cTitolo
        Me.LayoutViewColumnInsStartDate.Name = "LayoutViewColumnInsStartDate"
        Me.LayoutViewColumnInsStartDate.OptionsColumn.AllowEdit = False
        Me.LayoutViewColumnInsStartDate.OptionsColumn.ReadOnly = True
        '
        'LayoutViewColumnOutStopDate
        '
        Me.LayoutViewColumnOutStopDate.Caption = "OutStopDate"
        Me.LayoutViewColumnOutStopDate.FieldName = "OutStopDate"
        Me.LayoutViewColumnOutStopDate.LayoutViewField = Me.cCardRiga
        Me.LayoutViewColumnOutStopDate.Name = "LayoutViewColumnOutStopDate"
        Me.LayoutViewColumnOutStopDate.OptionsColumn.AllowEdit = False
        Me.LayoutViewColumnOutStopDate.OptionsColumn.ReadOnly = True
        '
        'cHidden
        '
        Me.cHidden.Caption = "Check"
        Me.cHidden.FieldName = "Hidden"
        Me.cHidden.LayoutViewField = Me.cOrdinamento
        Me.cHidden.Name = "cHidden"
        '
        'LayoutViewCard1
        '
        Me.LayoutViewCard1.CustomizationFormText = "LayoutViewCard1"
        Me.LayoutViewCard1.GroupBordersVisible = False
        Me.LayoutViewCard1.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.LayoutViewCard1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutViewColumnJ5_CIC1, Me.LayoutViewColumnCod_SSD1, Me.cSource, Me.LayoutViewColumnLaunchNoEPR_Cause_Failure1, Me.LayoutViewColumnNssdc_ID1, Me.cSatelliteOutStopDate, Me.cSatelliteInsStartDate, Me.LayoutViewColumnOutStopDate1, Me.LayoutViewColumnInsStartDate1, Me.cTitolo, Me.cCardRiga, Me.cOrdinamento})
        Me.LayoutViewCard1.Name = "LayoutViewCard1"
        Me.LayoutViewCard1.OptionsItemText.TextToControlDistance = 5
        Me.LayoutViewCard1.Text = "LayoutViewCard1"
        '
        'LayoutViewColumnJ5_CIC1
        '
        Me.LayoutViewColumnJ5_CIC1.EditorPreferredWidth = 156
        Me.LayoutViewColumnJ5_CIC1.Location = New System.Drawing.Point(95, 0)
        Me.LayoutViewColumnJ5_CIC1.Name = "LayoutViewColumnJ5_CIC1"
        Me.LayoutViewColumnJ5_CIC1.Size = New System.Drawing.Size(160, 24)
        Me.LayoutViewColumnJ5_CIC1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutViewColumnJ5_CIC1.TextVisible = False
        '
        'LayoutViewColumnCod_SSD1
        '
        Me.LayoutViewColumnCod_SSD1.EditorPreferredWidth = 156
        Me.LayoutViewColumnCod_SSD1.Location = New System.Drawing.Point(95, 24)
        Me.LayoutViewColumnCod_SSD1.Name = "LayoutViewColumnCod_SSD1"
        Me.LayoutViewColumnCod_SSD1.Size = New System.Drawing.Size(160, 29)
        Me.LayoutViewColumnCod_SSD1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutViewColumnCod_SSD1.TextVisible = False
        '
        'cSource
        '
        Me.cSource.EditorPreferredWidth = 27
        Me.cSource.Location = New System.Drawing.Point(0, 53)
        Me.cSource.Name = "cSource"
        Me.cSource.Size = New System.Drawing.Size(95, 24)
        Me.cSource.TextSize = New System.Drawing.Size(59, 13)
        '
        'LayoutViewColumnLaunchNoEPR_Cause_Failure1
        '
        Me.LayoutViewColumnLaunchNoEPR_Cause_Failure1.EditorPreferredWidth = 99
        Me.LayoutViewColumnLaunchNoEPR_Cause_Failure1.Location = New System.Drawing.Point(95, 53)
        Me.LayoutViewColumnLaunchNoEPR_Cause_Failure1.Name = "LayoutViewColumnLaunchNoEPR_Cause_Failure1"
        Me.LayoutViewColumnLaunchNoEPR_Cause_Failure1.Size = New System.Drawing.Size(103, 24)
        Me.LayoutViewColumnLaunchNoEPR_Cause_Failure1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutViewColumnLaunchNoEPR_Cause_Failure1.TextVisible = False
        '
        'LayoutViewColumnNssdc_ID1
        '
        Me.LayoutViewColumnNssdc_ID1.EditorPreferredWidth = 91
        Me.LayoutViewColumnNssdc_ID1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutViewColumnNssdc_ID1.Name = "LayoutViewColumnNssdc_ID1"
        Me.LayoutViewColumnNssdc_ID1.Size = New System.Drawing.Size(95, 53)
        Me.LayoutViewColumnNssdc_ID1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutViewColumnNssdc_ID1.TextVisible = False
        '
        'cSatelliteOutStopDate
        '
        Me.cSatelliteOutStopDate.EditorPreferredWidth = 194
        Me.cSatelliteOutStopDate.Location = New System.Drawing.Point(0, 77)
        Me.cSatelliteOutStopDate.Name = "cSatelliteOutStopDate"
        Me.cSatelliteOutStopDate.Size = New System.Drawing.Size(198, 24)
        Me.cSatelliteOutStopDate.TextSize = New System.Drawing.Size(0, 0)
        Me.cSatelliteOutStopDate.TextVisible = False
        '
        'cSatelliteInsStartDate
        '
        Me.cSatelliteInsStartDate.EditorPreferredWidth = 53
        Me.cSatelliteInsStartDate.Location = New System.Drawing.Point(198, 77)
        Me.cSatelliteInsStartDate.Name = "cSatelliteInsStartDate"
        Me.cSatelliteInsStartDate.Size = New System.Drawing.Size(57, 24)
        Me.cSatelliteInsStartDate.TextSize = New System.Drawing.Size(0, 0)
        Me.cSatelliteInsStartDate.TextVisible = False
        '
        'LayoutViewColumnOutStopDate1
        '
        Me.LayoutViewColumnOutStopDate1.EditorPreferredWidth = 53
        Me.LayoutViewColumnOutStopDate1.Location = New System.Drawing.Point(198, 53)
        Me.LayoutViewColumnOutStopDate1.Name = "LayoutViewColumnOutStopDate1"
        Me.LayoutViewColumnOutStopDate1.Size = New System.Drawing.Size(57, 24)
        Me.LayoutViewColumnOutStopDate1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutViewColumnOutStopDate1.TextVisible = False
        '
        'LayoutViewColumnInsStartDate1
        '
        Me.LayoutViewColumnInsStartDate1.EditorPreferredWidth = 251
        Me.LayoutViewColumnInsStartDate1.Location = New System.Drawing.Point(0, 101)
        Me.LayoutViewColumnInsStartDate1.Name = "LayoutViewColumnInsStartDate1"
        Me.LayoutViewColumnInsStartDate1.Size = New System.Drawing.Size(255, 24)
        Me.LayoutViewColumnInsStartDate1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutViewColumnInsStartDate1.TextVisible = False
        '
        'cTitolo
        '
        Me.cTitolo.EditorPreferredWidth = 50
        Me.cTitolo.Location = New System.Drawing.Point(0, 125)
        Me.cTitolo.Name = "cTitolo"
        Me.cTitolo.Size = New System.Drawing.Size(131, 24)
        Me.cTitolo.TextSize = New System.Drawing.Size(72, 13)
        '
        'cCardRiga
        '
        Me.cCardRiga.EditorPreferredWidth = 44
        Me.cCardRiga.Location = New System.Drawing.Point(131, 125)
        Me.cCardRiga.Name = "cCardRiga"
        Me.cCardRiga.Size = New System.Drawing.Size(124, 24)
        Me.cCardRiga.TextSize = New System.Drawing.Size(71, 13)
        '
        'cOrdinamento
        '
        Me.cOrdinamento.EditorPreferredWidth = 164
        Me.cOrdinamento.Location = New System.Drawing.Point(0, 149)
        Me.cOrdinamento.Name = "cOrdinamento"
        Me.cOrdinamento.Size = New System.Drawing.Size(255, 24)
        Me.cOrdinamento.TextSize = New System.Drawing.Size(82, 13)
        '
        'LayoutViewColumnNorad_ID1
        '
        Me.LayoutViewColumnNorad_ID1.EditorPreferredWidth = 10
        Me.LayoutViewColumnNorad_ID1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutViewColumnNorad_ID1.Name = "LayoutViewColumnNorad_ID1"
        Me.LayoutViewColumnNorad_ID1.Size = New System.Drawing.Size(259, 165)
        Me.LayoutViewColumnNorad_ID1.TextSize = New System.Drawing.Size(107, 20)
        '
        'LayoutViewField_LayoutViewColumn11
        '
        Me.LayoutViewField_LayoutViewColumn11.EditorPreferredWidth = 10
        Me.LayoutViewField_LayoutViewColumn11.Location = New System.Drawing.Point(0, 0)
        Me.LayoutViewField_LayoutViewColumn11.Name = "LayoutViewField_LayoutViewColumn11"
        Me.LayoutViewField_LayoutViewColumn11.Size = New System.Drawing.Size(259, 165)
        Me.LayoutViewField_LayoutViewColumn11.TextSize = New System.Drawing.Size(107, 20)
        '
        'LayoutViewField_cSatelliteImage
        '
        Me.LayoutViewField_cSatelliteImage.EditorPreferredWidth = 20
        Me.LayoutViewField_cSatelliteImage.Location = New System.Drawing.Point(0, 0)
        Me.LayoutViewField_cSatelliteImage.Name = "LayoutViewField_cSatelliteImage"
        Me.LayoutViewField_cSatelliteImage.Size = New System.Drawing.Size(259, 165)
        Me.LayoutViewField_cSatelliteImage.TextSize = New System.Drawing.Size(106, 13)
        '
        'DownloadSatellitesXtraUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.defaultListaSatellite)
        Me.Name = "DownloadSatellitesXtraUserControl"
        Me.Size = New System.Drawing.Size(685, 297)
        CType(Me.defaultListaSatellite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riheCOSPAR_Url, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHyperLinkEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riheNSSDC_Url, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewColumnJ5_CIC1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewColumnCod_SSD1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewColumnLaunchNoEPR_Cause_Failure1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewColumnNssdc_ID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cSatelliteOutStopDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cSatelliteInsStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewColumnOutStopDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewColumnInsStartDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cTitolo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cCardRiga, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cOrdinamento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewColumnNorad_ID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewField_LayoutViewColumn11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewField_cSatelliteImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
