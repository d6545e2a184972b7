Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InstallSatellitesXtraUserControl
    Inherits DevExpress.XtraEditors.XtraUserControl

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'Descripción: Es requerido por el Diseñador de Windows Forms
    'Puede modificarse usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.LayoutView1 = New DevExpress.XtraGrid.Views.Layout.LayoutView()
        Me.CodeLayoutViewColumn = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LayoutViewField1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.ProgramNameLayoutViewColumn = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.LayoutViewField2 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.AssemblyNameLayoutViewColumn = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LayoutViewField3 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.FullInstalledLayoutViewColumn = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.RepositoryItemCheckEdit7 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.LayoutViewField4 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.ActionLayoutViewColumn = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.RepositoryItemHyperLinkEditUnInstall = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.LayoutViewField5 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.InstallLayoutViewColumn = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.RepositoryItemHyperLinkEditInstall = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.LayoutViewField6 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LogoLayoutViewColumn = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.LayoutViewField7 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.WebSiteLayoutViewColumn = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.RepositoryItemHyperLinkEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.LayoutViewField8 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.SerialKeyLayoutViewColumn = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LayoutViewField9 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.FullUnInstallLayoutViewColumn = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.RepositoryItemHyperLinkEditFullUnInstall = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.LayoutViewField10 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.ExpirationDateLayoutViewColumn = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LayoutViewField11 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewCard1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewCard()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewField1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewField2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewField3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewField4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHyperLinkEditUnInstall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewField5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHyperLinkEditInstall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewField6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewField7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHyperLinkEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewField8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewField9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHyperLinkEditFullUnInstall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewField10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewField11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridControl1.MainView = Me.LayoutView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit7, Me.RepositoryItemHyperLinkEditInstall, Me.RepositoryItemPictureEdit1, Me.RepositoryItemMemoEdit1, Me.RepositoryItemHyperLinkEdit3, Me.RepositoryItemHyperLinkEditUnInstall, Me.RepositoryItemHyperLinkEditFullUnInstall})
        Me.GridControl1.Size = New System.Drawing.Size(685, 297)
        Me.GridControl1.TabIndex = 1
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.LayoutView1})
        '
        'LayoutView1
        '
        Me.LayoutView1.CardMinSize = New System.Drawing.Size(256, 132)
        Me.LayoutView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.LayoutViewColumn() {Me.CodeLayoutViewColumn, Me.ProgramNameLayoutViewColumn, Me.AssemblyNameLayoutViewColumn, Me.FullInstalledLayoutViewColumn, Me.ActionLayoutViewColumn, Me.InstallLayoutViewColumn, Me.LogoLayoutViewColumn, Me.WebSiteLayoutViewColumn, Me.SerialKeyLayoutViewColumn, Me.FullUnInstallLayoutViewColumn, Me.ExpirationDateLayoutViewColumn})
        Me.LayoutView1.GridControl = Me.GridControl1
        Me.LayoutView1.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutViewField3})
        Me.LayoutView1.Name = "LayoutView1"
        Me.LayoutView1.OptionsCustomization.AllowFilter = False
        Me.LayoutView1.OptionsCustomization.AllowSort = False
        Me.LayoutView1.OptionsItemText.AlignMode = DevExpress.XtraGrid.Views.Layout.FieldTextAlignMode.AutoSize
        Me.LayoutView1.OptionsMultiRecordMode.MaxCardColumns = 4
        Me.LayoutView1.OptionsMultiRecordMode.MaxCardRows = 3
        Me.LayoutView1.OptionsMultiRecordMode.MultiRowScrollBarOrientation = DevExpress.XtraGrid.Views.Layout.ScrollBarOrientation.Horizontal
        Me.LayoutView1.OptionsView.AnimationType = DevExpress.XtraGrid.Views.Base.GridAnimationType.AnimateAllContent
        Me.LayoutView1.OptionsView.ShowCardCaption = False
        Me.LayoutView1.OptionsView.ShowHeaderPanel = False
        Me.LayoutView1.OptionsView.ViewMode = DevExpress.XtraGrid.Views.Layout.LayoutViewMode.MultiRow
        Me.LayoutView1.TemplateCard = Me.LayoutViewCard1
        '
        'CodeLayoutViewColumn
        '
        Me.CodeLayoutViewColumn.AppearanceCell.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CodeLayoutViewColumn.AppearanceCell.Options.UseFont = True
        Me.CodeLayoutViewColumn.Caption = "Código"
        Me.CodeLayoutViewColumn.FieldName = "ProductName"
        Me.CodeLayoutViewColumn.LayoutViewField = Me.LayoutViewField1
        Me.CodeLayoutViewColumn.Name = "CodeLayoutViewColumn"
        Me.CodeLayoutViewColumn.OptionsColumn.AllowEdit = False
        Me.CodeLayoutViewColumn.OptionsColumn.AllowFocus = False
        '
        'LayoutViewField1
        '
        Me.LayoutViewField1.EditorPreferredWidth = 144
        Me.LayoutViewField1.Location = New System.Drawing.Point(88, 0)
        Me.LayoutViewField1.Name = "LayoutViewField1"
        Me.LayoutViewField1.Size = New System.Drawing.Size(148, 20)
        Me.LayoutViewField1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutViewField1.TextToControlDistance = 0
        Me.LayoutViewField1.TextVisible = False
        '
        'ProgramNameLayoutViewColumn
        '
        Me.ProgramNameLayoutViewColumn.Caption = "Producto"
        Me.ProgramNameLayoutViewColumn.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.ProgramNameLayoutViewColumn.FieldName = "ProductDescription"
        Me.ProgramNameLayoutViewColumn.LayoutViewField = Me.LayoutViewField2
        Me.ProgramNameLayoutViewColumn.Name = "ProgramNameLayoutViewColumn"
        Me.ProgramNameLayoutViewColumn.OptionsColumn.AllowEdit = False
        Me.ProgramNameLayoutViewColumn.OptionsColumn.AllowFocus = False
        Me.ProgramNameLayoutViewColumn.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.ProgramNameLayoutViewColumn.OptionsColumn.AllowMove = False
        Me.ProgramNameLayoutViewColumn.OptionsColumn.AllowShowHide = False
        Me.ProgramNameLayoutViewColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.ProgramNameLayoutViewColumn.OptionsColumn.ShowInCustomizationForm = False
        Me.ProgramNameLayoutViewColumn.OptionsField.SortFilterButtonShowMode = DevExpress.XtraGrid.Views.Layout.SortFilterButtonShowMode.Nowhere
        Me.ProgramNameLayoutViewColumn.OptionsFilter.AllowAutoFilter = False
        Me.ProgramNameLayoutViewColumn.OptionsFilter.AllowFilter = False
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'LayoutViewField2
        '
        Me.LayoutViewField2.EditorPreferredWidth = 144
        Me.LayoutViewField2.Location = New System.Drawing.Point(88, 20)
        Me.LayoutViewField2.Name = "LayoutViewField2"
        Me.LayoutViewField2.Size = New System.Drawing.Size(148, 22)
        Me.LayoutViewField2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutViewField2.TextToControlDistance = 0
        Me.LayoutViewField2.TextVisible = False
        '
        'AssemblyNameLayoutViewColumn
        '
        Me.AssemblyNameLayoutViewColumn.Caption = "Ensamblado"
        Me.AssemblyNameLayoutViewColumn.FieldName = "ProductName"
        Me.AssemblyNameLayoutViewColumn.LayoutViewField = Me.LayoutViewField3
        Me.AssemblyNameLayoutViewColumn.Name = "AssemblyNameLayoutViewColumn"
        '
        'LayoutViewField3
        '
        Me.LayoutViewField3.EditorPreferredWidth = 10
        Me.LayoutViewField3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutViewField3.Name = "LayoutViewField3"
        Me.LayoutViewField3.Size = New System.Drawing.Size(236, 122)
        Me.LayoutViewField3.TextSize = New System.Drawing.Size(107, 20)
        Me.LayoutViewField3.TextToControlDistance = 5
        '
        'FullInstalledLayoutViewColumn
        '
        Me.FullInstalledLayoutViewColumn.Caption = "Instalado"
        Me.FullInstalledLayoutViewColumn.ColumnEdit = Me.RepositoryItemCheckEdit7
        Me.FullInstalledLayoutViewColumn.FieldName = "IsInstalled"
        Me.FullInstalledLayoutViewColumn.LayoutViewField = Me.LayoutViewField4
        Me.FullInstalledLayoutViewColumn.Name = "FullInstalledLayoutViewColumn"
        '
        'RepositoryItemCheckEdit7
        '
        Me.RepositoryItemCheckEdit7.AutoHeight = False
        Me.RepositoryItemCheckEdit7.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined
        Me.RepositoryItemCheckEdit7.Name = "RepositoryItemCheckEdit7"
        Me.RepositoryItemCheckEdit7.PictureChecked = My.Resources.CheckedImage
        Me.RepositoryItemCheckEdit7.PictureGrayed = My.Resources.UncheckedImage
        Me.RepositoryItemCheckEdit7.PictureUnchecked = My.Resources.UncheckedImage
        '
        'LayoutViewField4
        '
        Me.LayoutViewField4.EditorPreferredWidth = 20
        Me.LayoutViewField4.Location = New System.Drawing.Point(0, 42)
        Me.LayoutViewField4.Name = "LayoutViewField4"
        Me.LayoutViewField4.Size = New System.Drawing.Size(88, 20)
        Me.LayoutViewField4.TextSize = New System.Drawing.Size(59, 13)
        Me.LayoutViewField4.TextToControlDistance = 5
        '
        'ActionLayoutViewColumn
        '
        Me.ActionLayoutViewColumn.Caption = "Acción"
        Me.ActionLayoutViewColumn.ColumnEdit = Me.RepositoryItemHyperLinkEditUnInstall
        Me.ActionLayoutViewColumn.FieldName = "ActionLayoutViewColumn"
        Me.ActionLayoutViewColumn.LayoutViewField = Me.LayoutViewField5
        Me.ActionLayoutViewColumn.Name = "ActionLayoutViewColumn"
        Me.ActionLayoutViewColumn.UnboundExpression = "'Desinstalar'"
        Me.ActionLayoutViewColumn.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'RepositoryItemHyperLinkEditUnInstall
        '
        Me.RepositoryItemHyperLinkEditUnInstall.AutoHeight = False
        Me.RepositoryItemHyperLinkEditUnInstall.Name = "RepositoryItemHyperLinkEditUnInstall"
        '
        'LayoutViewField5
        '
        Me.LayoutViewField5.EditorPreferredWidth = 60
        Me.LayoutViewField5.Location = New System.Drawing.Point(172, 62)
        Me.LayoutViewField5.Name = "LayoutViewField5"
        Me.LayoutViewField5.Size = New System.Drawing.Size(64, 20)
        Me.LayoutViewField5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutViewField5.TextToControlDistance = 0
        Me.LayoutViewField5.TextVisible = False
        '
        'InstallLayoutViewColumn
        '
        Me.InstallLayoutViewColumn.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.InstallLayoutViewColumn.AppearanceCell.Options.UseFont = True
        Me.InstallLayoutViewColumn.Caption = "Instalar"
        Me.InstallLayoutViewColumn.ColumnEdit = Me.RepositoryItemHyperLinkEditInstall
        Me.InstallLayoutViewColumn.FieldName = "InstallLayoutViewColumn"
        Me.InstallLayoutViewColumn.LayoutViewField = Me.LayoutViewField6
        Me.InstallLayoutViewColumn.Name = "InstallLayoutViewColumn"
        Me.InstallLayoutViewColumn.UnboundExpression = "'Instalar'"
        Me.InstallLayoutViewColumn.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'RepositoryItemHyperLinkEditInstall
        '
        Me.RepositoryItemHyperLinkEditInstall.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.RepositoryItemHyperLinkEditInstall.Appearance.Options.UseFont = True
        Me.RepositoryItemHyperLinkEditInstall.AutoHeight = False
        Me.RepositoryItemHyperLinkEditInstall.Name = "RepositoryItemHyperLinkEditInstall"
        '
        'LayoutViewField6
        '
        Me.LayoutViewField6.EditorPreferredWidth = 81
        Me.LayoutViewField6.Location = New System.Drawing.Point(88, 42)
        Me.LayoutViewField6.Name = "LayoutViewField6"
        Me.LayoutViewField6.Size = New System.Drawing.Size(85, 20)
        Me.LayoutViewField6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutViewField6.TextToControlDistance = 0
        Me.LayoutViewField6.TextVisible = False
        '
        'LogoLayoutViewColumn
        '
        Me.LogoLayoutViewColumn.Caption = "Logo"
        Me.LogoLayoutViewColumn.ColumnEdit = Me.RepositoryItemPictureEdit1
        Me.LogoLayoutViewColumn.FieldName = "ProductIcon"
        Me.LogoLayoutViewColumn.LayoutViewField = Me.LayoutViewField7
        Me.LogoLayoutViewColumn.Name = "LogoLayoutViewColumn"
        Me.LogoLayoutViewColumn.OptionsColumn.AllowEdit = False
        Me.LogoLayoutViewColumn.OptionsColumn.AllowFocus = False
        Me.LogoLayoutViewColumn.OptionsColumn.AllowMove = False
        Me.LogoLayoutViewColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.LogoLayoutViewColumn.OptionsColumn.ReadOnly = True
        '
        'RepositoryItemPictureEdit1
        '
        Me.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        '
        'LayoutViewField7
        '
        Me.LayoutViewField7.EditorPreferredWidth = 84
        Me.LayoutViewField7.Location = New System.Drawing.Point(0, 0)
        Me.LayoutViewField7.Name = "LayoutViewField7"
        Me.LayoutViewField7.Size = New System.Drawing.Size(88, 42)
        Me.LayoutViewField7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutViewField7.TextToControlDistance = 0
        Me.LayoutViewField7.TextVisible = False
        '
        'WebSiteLayoutViewColumn
        '
        Me.WebSiteLayoutViewColumn.Caption = "Sitio Web"
        Me.WebSiteLayoutViewColumn.ColumnEdit = Me.RepositoryItemHyperLinkEdit3
        Me.WebSiteLayoutViewColumn.FieldName = "ProductURL"
        Me.WebSiteLayoutViewColumn.LayoutViewField = Me.LayoutViewField8
        Me.WebSiteLayoutViewColumn.Name = "WebSiteLayoutViewColumn"
        Me.WebSiteLayoutViewColumn.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.WebSiteLayoutViewColumn.OptionsColumn.AllowMove = False
        Me.WebSiteLayoutViewColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.WebSiteLayoutViewColumn.OptionsFilter.AllowAutoFilter = False
        Me.WebSiteLayoutViewColumn.OptionsFilter.AllowFilter = False
        '
        'RepositoryItemHyperLinkEdit3
        '
        Me.RepositoryItemHyperLinkEdit3.AutoHeight = False
        Me.RepositoryItemHyperLinkEdit3.Name = "RepositoryItemHyperLinkEdit3"
        '
        'LayoutViewField8
        '
        Me.LayoutViewField8.EditorPreferredWidth = 121
        Me.LayoutViewField8.Location = New System.Drawing.Point(0, 102)
        Me.LayoutViewField8.Name = "LayoutViewField8"
        Me.LayoutViewField8.Size = New System.Drawing.Size(236, 20)
        Me.LayoutViewField8.TextSize = New System.Drawing.Size(106, 13)
        Me.LayoutViewField8.TextToControlDistance = 5
        '
        'SerialKeyLayoutViewColumn
        '
        Me.SerialKeyLayoutViewColumn.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.SerialKeyLayoutViewColumn.AppearanceCell.Options.UseFont = True
        Me.SerialKeyLayoutViewColumn.AppearanceCell.Options.UseTextOptions = True
        Me.SerialKeyLayoutViewColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SerialKeyLayoutViewColumn.Caption = "Llave Serial"
        Me.SerialKeyLayoutViewColumn.FieldName = "SerialKey"
        Me.SerialKeyLayoutViewColumn.LayoutViewField = Me.LayoutViewField9
        Me.SerialKeyLayoutViewColumn.Name = "SerialKeyLayoutViewColumn"
        Me.SerialKeyLayoutViewColumn.OptionsColumn.AllowEdit = False
        Me.SerialKeyLayoutViewColumn.OptionsColumn.AllowFocus = False
        Me.SerialKeyLayoutViewColumn.OptionsColumn.AllowMove = False
        Me.SerialKeyLayoutViewColumn.OptionsColumn.ReadOnly = True
        Me.SerialKeyLayoutViewColumn.OptionsFilter.AllowAutoFilter = False
        Me.SerialKeyLayoutViewColumn.OptionsFilter.AllowFilter = False
        '
        'LayoutViewField9
        '
        Me.LayoutViewField9.EditorPreferredWidth = 168
        Me.LayoutViewField9.Location = New System.Drawing.Point(0, 62)
        Me.LayoutViewField9.Name = "LayoutViewField9"
        Me.LayoutViewField9.Size = New System.Drawing.Size(172, 20)
        Me.LayoutViewField9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutViewField9.TextToControlDistance = 0
        Me.LayoutViewField9.TextVisible = False
        '
        'FullUnInstallLayoutViewColumn
        '
        Me.FullUnInstallLayoutViewColumn.Caption = "Eliminar"
        Me.FullUnInstallLayoutViewColumn.ColumnEdit = Me.RepositoryItemHyperLinkEditFullUnInstall
        Me.FullUnInstallLayoutViewColumn.FieldName = "FullUnInstall"
        Me.FullUnInstallLayoutViewColumn.LayoutViewField = Me.LayoutViewField10
        Me.FullUnInstallLayoutViewColumn.Name = "FullUnInstallLayoutViewColumn"
        Me.FullUnInstallLayoutViewColumn.OptionsColumn.AllowMove = False
        Me.FullUnInstallLayoutViewColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.FullUnInstallLayoutViewColumn.OptionsFilter.AllowAutoFilter = False
        Me.FullUnInstallLayoutViewColumn.OptionsFilter.AllowFilter = False
        Me.FullUnInstallLayoutViewColumn.UnboundExpression = "'Eliminar'"
        Me.FullUnInstallLayoutViewColumn.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'RepositoryItemHyperLinkEditFullUnInstall
        '
        Me.RepositoryItemHyperLinkEditFullUnInstall.AutoHeight = False
        Me.RepositoryItemHyperLinkEditFullUnInstall.Name = "RepositoryItemHyperLinkEditFullUnInstall"
        '
        'LayoutViewField10
        '
        Me.LayoutViewField10.EditorPreferredWidth = 59
        Me.LayoutViewField10.Location = New System.Drawing.Point(173, 42)
        Me.LayoutViewField10.Name = "LayoutViewField10"
        Me.LayoutViewField10.Size = New System.Drawing.Size(63, 20)
        Me.LayoutViewField10.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutViewField10.TextToControlDistance = 0
        Me.LayoutViewField10.TextVisible = False
        '
        'ExpirationDateLayoutViewColumn
        '
        Me.ExpirationDateLayoutViewColumn.Caption = "Vencimiento"
        Me.ExpirationDateLayoutViewColumn.FieldName = "ExpirationDate"
        Me.ExpirationDateLayoutViewColumn.LayoutViewField = Me.LayoutViewField11
        Me.ExpirationDateLayoutViewColumn.Name = "ExpirationDateLayoutViewColumn"
        Me.ExpirationDateLayoutViewColumn.OptionsColumn.AllowEdit = False
        Me.ExpirationDateLayoutViewColumn.OptionsColumn.AllowFocus = False
        Me.ExpirationDateLayoutViewColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ExpirationDateLayoutViewColumn.OptionsColumn.ReadOnly = True
        Me.ExpirationDateLayoutViewColumn.OptionsFilter.AllowAutoFilter = False
        Me.ExpirationDateLayoutViewColumn.OptionsFilter.AllowFilter = False
        '
        'LayoutViewField11
        '
        Me.LayoutViewField11.EditorPreferredWidth = 232
        Me.LayoutViewField11.Location = New System.Drawing.Point(0, 82)
        Me.LayoutViewField11.Name = "LayoutViewField11"
        Me.LayoutViewField11.Size = New System.Drawing.Size(236, 20)
        Me.LayoutViewField11.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutViewField11.TextToControlDistance = 0
        Me.LayoutViewField11.TextVisible = False
        '
        'LayoutViewCard1
        '
        Me.LayoutViewCard1.CustomizationFormText = "TemplateCard"
        Me.LayoutViewCard1.ExpandButtonLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.LayoutViewCard1.GroupBordersVisible = False
        Me.LayoutViewCard1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutViewField1, Me.LayoutViewField2, Me.LayoutViewField4, Me.LayoutViewField6, Me.LayoutViewField7, Me.LayoutViewField8, Me.LayoutViewField9, Me.LayoutViewField5, Me.LayoutViewField10, Me.LayoutViewField11})
        Me.LayoutViewCard1.Name = "LayoutViewCard1"
        Me.LayoutViewCard1.OptionsItemText.TextToControlDistance = 5
        Me.LayoutViewCard1.Text = "TemplateCard"
        '
        'InstallSatellitesXtraUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GridControl1)
        Me.Name = "InstallSatellitesXtraUserControl"
        Me.Size = New System.Drawing.Size(685, 297)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewField1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewField2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewField3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewField4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHyperLinkEditUnInstall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewField5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHyperLinkEditInstall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewField6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewField7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHyperLinkEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewField8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewField9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHyperLinkEditFullUnInstall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewField10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewField11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents LayoutView1 As DevExpress.XtraGrid.Views.Layout.LayoutView
    Friend WithEvents CodeLayoutViewColumn As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents ProgramNameLayoutViewColumn As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents AssemblyNameLayoutViewColumn As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents FullInstalledLayoutViewColumn As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents RepositoryItemCheckEdit7 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents InstallLayoutViewColumn As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents RepositoryItemHyperLinkEditInstall As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents LogoLayoutViewColumn As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents RepositoryItemPictureEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents WebSiteLayoutViewColumn As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents RepositoryItemHyperLinkEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents SerialKeyLayoutViewColumn As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents ActionLayoutViewColumn As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents RepositoryItemHyperLinkEditUnInstall As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents FullUnInstallLayoutViewColumn As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents RepositoryItemHyperLinkEditFullUnInstall As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents ExpirationDateLayoutViewColumn As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LayoutViewField1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField2 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField3 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField4 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField5 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField6 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField7 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField8 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField9 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField10 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField11 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewCard1 As DevExpress.XtraGrid.Views.Layout.LayoutViewCard
End Class
End Namespace
