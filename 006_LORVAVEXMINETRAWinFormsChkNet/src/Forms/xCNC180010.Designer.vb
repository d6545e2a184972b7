Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class xCNC180010
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(xCNC180010))
        Dim SuperToolTip12 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem29 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem10 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem10 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem30 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip13 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem31 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem11 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem11 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem32 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip14 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem33 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem12 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem12 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem34 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip15 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem35 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem13 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem13 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem36 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip16 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem37 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem14 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem14 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem38 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip17 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem39 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem15 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem15 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem40 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip18 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem41 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem16 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem16 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem42 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip19 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem43 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem17 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem17 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem44 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Me.xCNC180010_fill_Fill_Panel = New DevExpress.XtraGrid.GridControl()
        Me.Vistaminetra1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn36 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.convConfigurationName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.convCreationDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.convVersions = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn44 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.xMinetra_Estr_MainImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.xCNC180010_Ribbon_xCNC180010 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.xCNC180010_Grup_TaskC = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.xCNC180010_Open_Project_BarButtonItem_2 = New DevExpress.XtraBars.BarButtonItem()
        Me.xCNC180010_Edit_Project_BarButtonItem_3 = New DevExpress.XtraBars.BarButtonItem()
        Me.xCNC180010_connect_accessdatabases_xMinetra_BarButtonItem_4 = New DevExpress.XtraBars.BarButtonItem()
        Me.xCNC180010_Delete_Project_BarButtonItem_5 = New DevExpress.XtraBars.BarButtonItem()
        Me.xCNC180010_Rename_Project_BarButtonItem_13 = New DevExpress.XtraBars.BarButtonItem()
        Me.xCNC180010_Actualizar_BarButtonItem_14 = New DevExpress.XtraBars.BarButtonItem()
        Me.xCNC180010_Grup_Extra2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.xCNC180010_Backup_Project_BarButtonItem_7 = New DevExpress.XtraBars.BarButtonItem()
        Me.xCNC180010_Modalidad_Administrador_BarButtonItem_8 = New DevExpress.XtraBars.BarButtonItem()
        Me.xMinetra_Estr_Loading_DefaultLookAndFeel = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xCNC180010_fill_Fill_Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Vistaminetra1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xMinetra_Estr_MainImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ApplicationButtonImageOptions.Image = CType(resources.GetObject("RibbonControl.ApplicationButtonImageOptions.Image"), System.Drawing.Image)
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.xCNC180010_Open_Project_BarButtonItem_2, Me.xCNC180010_Edit_Project_BarButtonItem_3, Me.xCNC180010_connect_accessdatabases_xMinetra_BarButtonItem_4, Me.xCNC180010_Delete_Project_BarButtonItem_5, Me.xCNC180010_Modalidad_Administrador_BarButtonItem_8, Me.xCNC180010_Backup_Project_BarButtonItem_7, Me.xCNC180010_Rename_Project_BarButtonItem_13, Me.xCNC180010_Actualizar_BarButtonItem_14})
        Me.RibbonControl.LargeImages = Me.xMinetra_Estr_MainImageCollection
        Me.RibbonControl.MaxItemId = 15
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.xCNC180010_Ribbon_xCNC180010})
        Me.RibbonControl.SearchEditItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.RibbonControl.SearchEditItem.EditWidth = 150
        Me.RibbonControl.SearchEditItem.Id = -5000
        Me.RibbonControl.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl.Size = New System.Drawing.Size(776, 132)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.xCNC180010_fill_Fill_Panel)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 132)
        Me.ClientPanel.Size = New System.Drawing.Size(776, 420)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "SaveTableSpace.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "SaveDataBase1.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "copyFile.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "BackupDatabases.png")
        '
        'xCNC180010_fill_Fill_Panel
        '
        Me.xCNC180010_fill_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xCNC180010_fill_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.xCNC180010_fill_Fill_Panel.MainView = Me.Vistaminetra1
        Me.xCNC180010_fill_Fill_Panel.MenuManager = Me.RibbonControl
        Me.xCNC180010_fill_Fill_Panel.Name = "xCNC180010_fill_Fill_Panel"
        Me.xCNC180010_fill_Fill_Panel.Size = New System.Drawing.Size(776, 420)
        Me.xCNC180010_fill_Fill_Panel.TabIndex = 0
        Me.xCNC180010_fill_Fill_Panel.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.Vistaminetra1})
        '
        'Vistaminetra1
        '
        Me.Vistaminetra1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn36, Me.convConfigurationName, Me.convCreationDate, Me.convVersions, Me.GridColumn44})
        Me.Vistaminetra1.GridControl = Me.xCNC180010_fill_Fill_Panel
        Me.Vistaminetra1.GroupPanelText = "xCNC180010_Fill_by_that_column (Arrastre una columna para agruparla por ella.)"
        Me.Vistaminetra1.GroupSummary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Count, "CreationDate", Me.convCreationDate, "Cantidad: {0}")})
        Me.Vistaminetra1.Name = "Vistaminetra1"
        Me.Vistaminetra1.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.Vistaminetra1.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.Vistaminetra1.OptionsBehavior.Editable = False
        Me.Vistaminetra1.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.Vistaminetra1.OptionsView.ShowFooter = True
        Me.Vistaminetra1.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.convCreationDate, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'GridColumn36
        '
        Me.GridColumn36.Caption = "ID"
        Me.GridColumn36.FieldName = "ID"
        Me.GridColumn36.Name = "GridColumn36"
        Me.GridColumn36.ToolTip = "Este campo hace referencia al sistema de claves agrupadas, por lo tanto es un cam" & _
    "po numérico delimitado por el homólogo de la clave a la cual es adscrita la inve" & _
    "stigación."
        Me.GridColumn36.Visible = True
        Me.GridColumn36.VisibleIndex = 0
        '
        'convConfigurationName
        '
        Me.convConfigurationName.Caption = "Configuration Name"
        Me.convConfigurationName.FieldName = "ConfigurationName"
        Me.convConfigurationName.Name = "convConfigurationName"
        Me.convConfigurationName.ToolTip = "Nombre que se le dio al proyecto."
        Me.convConfigurationName.Visible = True
        Me.convConfigurationName.VisibleIndex = 1
        '
        'convCreationDate
        '
        Me.convCreationDate.Caption = "CreationDate"
        Me.convCreationDate.FieldName = "CreationDate"
        Me.convCreationDate.Name = "convCreationDate"
        Me.convCreationDate.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Count, "CreationDate", "Cantidad: {0}")})
        Me.convCreationDate.ToolTip = "Fecha en la cual el proyecto fue creado por primera vez."
        Me.convCreationDate.Visible = True
        Me.convCreationDate.VisibleIndex = 2
        '
        'convVersions
        '
        Me.convVersions.Caption = "Version"
        Me.convVersions.FieldName = "Versions"
        Me.convVersions.Name = "convVersions"
        Me.convVersions.ToolTip = "Versión del proyecto."
        Me.convVersions.Visible = True
        Me.convVersions.VisibleIndex = 3
        '
        'GridColumn44
        '
        Me.GridColumn44.Caption = "Version"
        Me.GridColumn44.FieldName = "Versions"
        Me.GridColumn44.Name = "GridColumn44"
        Me.GridColumn44.ToolTip = "Este campo hace referencia a la versión de los recursos contenidos y pertenecient" & _
    "es al proyecto."
        Me.GridColumn44.Visible = True
        Me.GridColumn44.VisibleIndex = 4
        '
        'xMinetra_Estr_MainImageCollection
        '
        Me.xMinetra_Estr_MainImageCollection.ImageSize = New System.Drawing.Size(32, 32)
        Me.xMinetra_Estr_MainImageCollection.ImageStream = CType(resources.GetObject("xMinetra_Estr_MainImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.xMinetra_Estr_MainImageCollection.Images.SetKeyName(0, "iCNC250010_Add_Equipo_BarItem.png")
        Me.xMinetra_Estr_MainImageCollection.Images.SetKeyName(1, "Local_BackupDatabases.png")
        Me.xMinetra_Estr_MainImageCollection.Images.SetKeyName(2, "Add_Backup_BarItem.png")
        Me.xMinetra_Estr_MainImageCollection.Images.SetKeyName(3, "Local_ReusedDatabase.png")
        Me.xMinetra_Estr_MainImageCollection.Images.SetKeyName(4, "Error.png")
        Me.xMinetra_Estr_MainImageCollection.Images.SetKeyName(5, "Localbusiness_32x32.png")
        Me.xMinetra_Estr_MainImageCollection.Images.SetKeyName(6, "ok.png")
        '
        'xCNC180010_Ribbon_xCNC180010
        '
        Me.xCNC180010_Ribbon_xCNC180010.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.xCNC180010_Grup_TaskC, Me.xCNC180010_Grup_Extra2})
        Me.xCNC180010_Ribbon_xCNC180010.Name = "xCNC180010_Ribbon_xCNC180010"
        Me.xCNC180010_Ribbon_xCNC180010.Text = "Projects"
        '
        'xCNC180010_Grup_TaskC
        '
        Me.xCNC180010_Grup_TaskC.ItemLinks.Add(Me.xCNC180010_Open_Project_BarButtonItem_2)
        Me.xCNC180010_Grup_TaskC.ItemLinks.Add(Me.xCNC180010_Edit_Project_BarButtonItem_3)
        Me.xCNC180010_Grup_TaskC.ItemLinks.Add(Me.xCNC180010_connect_accessdatabases_xMinetra_BarButtonItem_4)
        Me.xCNC180010_Grup_TaskC.ItemLinks.Add(Me.xCNC180010_Delete_Project_BarButtonItem_5)
        Me.xCNC180010_Grup_TaskC.ItemLinks.Add(Me.xCNC180010_Rename_Project_BarButtonItem_13)
        Me.xCNC180010_Grup_TaskC.ItemLinks.Add(Me.xCNC180010_Actualizar_BarButtonItem_14)
        Me.xCNC180010_Grup_TaskC.Name = "xCNC180010_Grup_TaskC"
        Me.xCNC180010_Grup_TaskC.Text = "xCNC180010_Grup_TaskC"
        '
        'xCNC180010_Open_Project_BarButtonItem_2
        '
        Me.xCNC180010_Open_Project_BarButtonItem_2.Caption = "Open Configuration"
        Me.xCNC180010_Open_Project_BarButtonItem_2.Id = 7
        Me.xCNC180010_Open_Project_BarButtonItem_2.ImageOptions.LargeImageIndex = 1
        Me.xCNC180010_Open_Project_BarButtonItem_2.Name = "xCNC180010_Open_Project_BarButtonItem_2"
        ToolTipTitleItem29.Text = "Open Configuration"
        ToolTipItem10.LeftIndent = 6
        ToolTipItem10.Text = "Abre la configuración seleccionada y verifica sus bases de datos."
        ToolTipTitleItem30.LeftIndent = 6
        ToolTipTitleItem30.Text = "En la barra de herramientas de la parte superior encontrará el ícono Conectar; al" & _
    " utilizarlo podrá crear la base de datos en MS SQL Server por primera vez, necesa" & _
    "ria en gran medida para la creación de un proyecto en Scirum."
        SuperToolTip12.Items.Add(ToolTipTitleItem29)
        SuperToolTip12.Items.Add(ToolTipItem10)
        SuperToolTip12.Items.Add(ToolTipSeparatorItem10)
        SuperToolTip12.Items.Add(ToolTipTitleItem30)
        Me.xCNC180010_Open_Project_BarButtonItem_2.SuperTip = SuperToolTip12
        '
        'xCNC180010_Edit_Project_BarButtonItem_3
        '
        Me.xCNC180010_Edit_Project_BarButtonItem_3.Caption = "Edit Project"
        Me.xCNC180010_Edit_Project_BarButtonItem_3.Id = 8
        Me.xCNC180010_Edit_Project_BarButtonItem_3.ImageOptions.LargeImageIndex = 3
        Me.xCNC180010_Edit_Project_BarButtonItem_3.Name = "xCNC180010_Edit_Project_BarButtonItem_3"
        ToolTipTitleItem31.Text = "Edit Project"
        ToolTipItem11.LeftIndent = 6
        ToolTipItem11.Text = "Muestra la información del proyecto seleccionado."
        ToolTipTitleItem32.LeftIndent = 6
        ToolTipTitleItem32.Text = "En la barra de herramientas de la parte superior encontrará el ícono Conectar; al" & _
    " utilizarlo podrá crear la base de datos en MS SQL Server por primera vez, necesa" & _
    "ria en gran medida para la creación de un proyecto en Scirum."
        SuperToolTip13.Items.Add(ToolTipTitleItem31)
        SuperToolTip13.Items.Add(ToolTipItem11)
        SuperToolTip13.Items.Add(ToolTipSeparatorItem11)
        SuperToolTip13.Items.Add(ToolTipTitleItem32)
        Me.xCNC180010_Edit_Project_BarButtonItem_3.SuperTip = SuperToolTip13
        '
        'xCNC180010_connect_accessdatabases_xMinetra_BarButtonItem_4
        '
        Me.xCNC180010_connect_accessdatabases_xMinetra_BarButtonItem_4.Caption = "Create or Repair Project"
        Me.xCNC180010_connect_accessdatabases_xMinetra_BarButtonItem_4.Id = 9
        Me.xCNC180010_connect_accessdatabases_xMinetra_BarButtonItem_4.ImageOptions.LargeImageIndex = 0
        Me.xCNC180010_connect_accessdatabases_xMinetra_BarButtonItem_4.Name = "xCNC180010_connect_accessdatabases_xMinetra_BarButtonItem_4"
        ToolTipTitleItem33.Text = "Create or Repair Project"
        ToolTipItem12.LeftIndent = 6
        ToolTipItem12.Text = "Crea un proyecto nuevo si la licencia lo permite."
        ToolTipTitleItem34.LeftIndent = 6
        ToolTipTitleItem34.Text = "En la barra de herramientas de la parte superior encontrará el ícono Conectar; al" & _
    " utilizarlo podrá crear la base de datos en MS SQL Server por primera vez, necesa" & _
    "ria en gran medida para la creación de un proyecto en Scirum."
        SuperToolTip14.Items.Add(ToolTipTitleItem33)
        SuperToolTip14.Items.Add(ToolTipItem12)
        SuperToolTip14.Items.Add(ToolTipSeparatorItem12)
        SuperToolTip14.Items.Add(ToolTipTitleItem34)
        Me.xCNC180010_connect_accessdatabases_xMinetra_BarButtonItem_4.SuperTip = SuperToolTip14
        '
        'xCNC180010_Delete_Project_BarButtonItem_5
        '
        Me.xCNC180010_Delete_Project_BarButtonItem_5.Caption = "Delete Project"
        Me.xCNC180010_Delete_Project_BarButtonItem_5.Id = 10
        Me.xCNC180010_Delete_Project_BarButtonItem_5.ImageOptions.LargeImageIndex = 2
        Me.xCNC180010_Delete_Project_BarButtonItem_5.Name = "xCNC180010_Delete_Project_BarButtonItem_5"
        ToolTipTitleItem35.Text = "Delete Project"
        ToolTipItem13.LeftIndent = 6
        ToolTipItem13.Text = "Elimina el proyecto seleccionado."
        ToolTipTitleItem36.LeftIndent = 6
        ToolTipTitleItem36.Text = "En la barra de herramientas de la parte superior encontrará el ícono Conectar; al" & _
    " utilizarlo podrá crear la base de datos en MS SQL Server por primera vez, necesa" & _
    "ria en gran medida para la creación de un proyecto en Scirum."
        SuperToolTip15.Items.Add(ToolTipTitleItem35)
        SuperToolTip15.Items.Add(ToolTipItem13)
        SuperToolTip15.Items.Add(ToolTipSeparatorItem13)
        SuperToolTip15.Items.Add(ToolTipTitleItem36)
        Me.xCNC180010_Delete_Project_BarButtonItem_5.SuperTip = SuperToolTip15
        '
        'xCNC180010_Rename_Project_BarButtonItem_13
        '
        Me.xCNC180010_Rename_Project_BarButtonItem_13.Caption = "Update Project"
        Me.xCNC180010_Rename_Project_BarButtonItem_13.Id = 13
        Me.xCNC180010_Rename_Project_BarButtonItem_13.ImageOptions.LargeImageIndex = 6
        Me.xCNC180010_Rename_Project_BarButtonItem_13.Name = "xCNC180010_Rename_Project_BarButtonItem_13"
        ToolTipTitleItem37.Text = "Update Project"
        ToolTipItem14.LeftIndent = 6
        ToolTipItem14.Text = "Actualiza el proyecto seleccionado."
        ToolTipTitleItem38.LeftIndent = 6
        ToolTipTitleItem38.Text = "En la barra de herramientas de la parte superior encontrará el ícono Conectar; al" & _
    " utilizarlo podrá crear la base de datos en MS SQL Server por primera vez, necesa" & _
    "ria en gran medida para la creación de un proyecto en Scirum."
        SuperToolTip16.Items.Add(ToolTipTitleItem37)
        SuperToolTip16.Items.Add(ToolTipItem14)
        SuperToolTip16.Items.Add(ToolTipSeparatorItem14)
        SuperToolTip16.Items.Add(ToolTipTitleItem38)
        Me.xCNC180010_Rename_Project_BarButtonItem_13.SuperTip = SuperToolTip16
        '
        'xCNC180010_Actualizar_BarButtonItem_14
        '
        Me.xCNC180010_Actualizar_BarButtonItem_14.Caption = "Repair Project"
        Me.xCNC180010_Actualizar_BarButtonItem_14.Id = 14
        Me.xCNC180010_Actualizar_BarButtonItem_14.ImageOptions.LargeImageIndex = 6
        Me.xCNC180010_Actualizar_BarButtonItem_14.Name = "xCNC180010_Actualizar_BarButtonItem_14"
        ToolTipTitleItem39.Text = "Repair Project"
        ToolTipItem15.LeftIndent = 6
        ToolTipItem15.Text = "Repara el proyecto seleccionado."
        ToolTipTitleItem40.LeftIndent = 6
        ToolTipTitleItem40.Text = "En la barra de herramientas de la parte superior encontrará el ícono Conectar; al" & _
    " utilizarlo podrá crear la base de datos en MS SQL Server por primera vez, necesa" & _
    "ria en gran medida para la creación de un proyecto en Scirum."
        SuperToolTip17.Items.Add(ToolTipTitleItem39)
        SuperToolTip17.Items.Add(ToolTipItem15)
        SuperToolTip17.Items.Add(ToolTipSeparatorItem15)
        SuperToolTip17.Items.Add(ToolTipTitleItem40)
        Me.xCNC180010_Actualizar_BarButtonItem_14.SuperTip = SuperToolTip17
        '
        'xCNC180010_Grup_Extra2
        '
        Me.xCNC180010_Grup_Extra2.ItemLinks.Add(Me.xCNC180010_Backup_Project_BarButtonItem_7)
        Me.xCNC180010_Grup_Extra2.ItemLinks.Add(Me.xCNC180010_Modalidad_Administrador_BarButtonItem_8)
        Me.xCNC180010_Grup_Extra2.Name = "xCNC180010_Grup_Extra2"
        Me.xCNC180010_Grup_Extra2.Text = "Optional"
        '
        'xCNC180010_Backup_Project_BarButtonItem_7
        '
        Me.xCNC180010_Backup_Project_BarButtonItem_7.Caption = "Backup Project"
        Me.xCNC180010_Backup_Project_BarButtonItem_7.Id = 12
        Me.xCNC180010_Backup_Project_BarButtonItem_7.ImageOptions.LargeImageIndex = 5
        Me.xCNC180010_Backup_Project_BarButtonItem_7.Name = "xCNC180010_Backup_Project_BarButtonItem_7"
        ToolTipTitleItem41.Text = "Project Backup"
        ToolTipItem16.LeftIndent = 6
        ToolTipItem16.Text = "Realiza una copia de seguridad de los objetos del proyecto."
        ToolTipTitleItem42.LeftIndent = 6
        ToolTipTitleItem42.Text = "En la barra de herramientas de la parte superior encontrará el ícono Conectar; al" & _
    " utilizarlo podrá crear la base de datos en MS SQL Server por primera vez, necesa" & _
    "ria en gran medida para la creación de un proyecto en Scirum."
        SuperToolTip18.Items.Add(ToolTipTitleItem41)
        SuperToolTip18.Items.Add(ToolTipItem16)
        SuperToolTip18.Items.Add(ToolTipSeparatorItem16)
        SuperToolTip18.Items.Add(ToolTipTitleItem42)
        Me.xCNC180010_Backup_Project_BarButtonItem_7.SuperTip = SuperToolTip18
        '
        'xCNC180010_Modalidad_Administrador_BarButtonItem_8
        '
        Me.xCNC180010_Modalidad_Administrador_BarButtonItem_8.Caption = "xCNC180010_Modalidad_Administrador_BarButtonItem_8"
        Me.xCNC180010_Modalidad_Administrador_BarButtonItem_8.Id = 11
        Me.xCNC180010_Modalidad_Administrador_BarButtonItem_8.ImageOptions.LargeImageIndex = 4
        Me.xCNC180010_Modalidad_Administrador_BarButtonItem_8.Name = "xCNC180010_Modalidad_Administrador_BarButtonItem_8"
        ToolTipTitleItem43.Text = "xCNC180010_Modalidad_Administrador_BarButtonItem_8"
        ToolTipItem17.LeftIndent = 6
        ToolTipItem17.Text = "Repara la estructura de la base de datos del proyecto."
        ToolTipTitleItem44.LeftIndent = 6
        ToolTipTitleItem44.Text = "En la barra de herramientas de la parte superior encontrará el ícono Conectar; al" & _
    " utilizarlo podrá crear la base de datos en MS SQL Server por primera vez, necesa" & _
    "ria en gran medida para la creación de un proyecto en Scirum."
        SuperToolTip19.Items.Add(ToolTipTitleItem43)
        SuperToolTip19.Items.Add(ToolTipItem17)
        SuperToolTip19.Items.Add(ToolTipSeparatorItem17)
        SuperToolTip19.Items.Add(ToolTipTitleItem44)
        Me.xCNC180010_Modalidad_Administrador_BarButtonItem_8.SuperTip = SuperToolTip19
        '
        'xMinetra_Estr_Loading_DefaultLookAndFeel
        '
        Me.xMinetra_Estr_Loading_DefaultLookAndFeel.LookAndFeel.SkinName = "Office 2010 Blue"
        '
        'xCNC180010
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(776, 579)
        Me.IconOptions.Icon = CType(resources.GetObject("xCNC180010.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "xCNC180010"
        Me.Text = "[Projects Management]"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xCNC180010_fill_Fill_Panel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Vistaminetra1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xMinetra_Estr_MainImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents xCNC180010_fill_Fill_Panel As DevExpress.XtraGrid.GridControl
    Friend WithEvents Vistaminetra1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn36 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents convConfigurationName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents convCreationDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents convVersions As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn44 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents xMinetra_Estr_MainImageCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents xCNC180010_Ribbon_xCNC180010 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents xCNC180010_Grup_TaskC As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents xCNC180010_Open_Project_BarButtonItem_2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents xCNC180010_Edit_Project_BarButtonItem_3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents xCNC180010_connect_accessdatabases_xMinetra_BarButtonItem_4 As Global.DevExpress.XtraBars.BarButtonItem
    Friend WithEvents xCNC180010_Delete_Project_BarButtonItem_5 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents xCNC180010_Rename_Project_BarButtonItem_13 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents xCNC180010_Grup_Extra2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents xCNC180010_Backup_Project_BarButtonItem_7 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents xMinetra_Estr_Loading_DefaultLookAndFeel As Global.DevExpress.LookAndFeel.DefaultLookAndFeel
    Friend WithEvents xCNC180010_Modalidad_Administrador_BarButtonItem_8 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents xCNC180010_Actualizar_BarButtonItem_14 As DevExpress.XtraBars.BarButtonItem

End Class
End Namespace
