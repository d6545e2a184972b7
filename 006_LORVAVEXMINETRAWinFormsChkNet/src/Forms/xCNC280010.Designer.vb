Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class xCNC280010
    Inherits eBookGeneralRibbonForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(xCNC280010))
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem3 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip4 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem7 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem4 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem4 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem8 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Me.WizardControl1 = New DevExpress.XtraWizard.WizardControl()
        Me.WelcomeWizardPage1 = New DevExpress.XtraWizard.WelcomeWizardPage()
        Me.CheckEdit1 = New DevExpress.XtraEditors.CheckEdit()
        Me.AllowNextBtn = New DevExpress.XtraEditors.SimpleButton()
        Me.BtnUn = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.InstallWizardPage = New DevExpress.XtraWizard.WizardPage()
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.NumeroPasos = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NombrePaso = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Estado = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.Progress = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemProgressBar2 = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar()
        Me.Mensaje = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CompletionWizardPage1 = New DevExpress.XtraWizard.CompletionWizardPage()
        Me.XtraScrollableControl1 = New DevExpress.XtraEditors.XtraScrollableControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.VerifyWizardPage = New DevExpress.XtraWizard.WizardPage()
        Me.MatryoshkaBtn = New DevExpress.XtraEditors.SimpleButton()
        Me.DetailsInstallGridControl = New DevExpress.XtraGrid.GridControl()
        Me.DetailsInstallGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.NumeroPasosDetailsInstallGridView = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NombrePasoDetailsInstallGridView = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.EstadoImagenDetailsInstallGridView = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemPictureEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.MensajeDetailsInstallGridView = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.BehaviorManager1 = New DevExpress.Utils.Behaviors.BehaviorManager(Me.components)
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardControl1.SuspendLayout()
        Me.WelcomeWizardPage1.SuspendLayout()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InstallWizardPage.SuspendLayout()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CompletionWizardPage1.SuspendLayout()
        Me.XtraScrollableControl1.SuspendLayout()
        Me.VerifyWizardPage.SuspendLayout()
        CType(Me.DetailsInstallGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DetailsInstallGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ApplicationButtonImageOptions.Image = CType(resources.GetObject("RibbonControl.ApplicationButtonImageOptions.Image"), System.Drawing.Image)
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.SearchEditItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.RibbonControl.SearchEditItem.EditWidth = 150
        Me.RibbonControl.SearchEditItem.Id = -5000
        Me.RibbonControl.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl.Size = New System.Drawing.Size(790, 58)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.WizardControl1)
        Me.ClientPanel.Size = New System.Drawing.Size(790, 517)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "Search_16x16.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "Window_16x16.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "Save_16x16.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "Undo_16x16.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(4, "Предпоказ2.png")
        '
        'WizardControl1
        '
        Me.WizardControl1.Controls.Add(Me.WelcomeWizardPage1)
        Me.WizardControl1.Controls.Add(Me.InstallWizardPage)
        Me.WizardControl1.Controls.Add(Me.CompletionWizardPage1)
        Me.WizardControl1.Controls.Add(Me.VerifyWizardPage)
        Me.WizardControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WizardControl1.Name = "WizardControl1"
        Me.WizardControl1.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.WelcomeWizardPage1, Me.VerifyWizardPage, Me.InstallWizardPage, Me.CompletionWizardPage1})
        Me.WizardControl1.Size = New System.Drawing.Size(790, 517)
        Me.WizardControl1.Text = "ReadyToInstallWizardControl"
        Me.WizardControl1.UseCancelButton = False
        Me.WizardControl1.WizardStyle = DevExpress.XtraWizard.WizardStyle.WizardAero
        '
        'WelcomeWizardPage1
        '
        Me.WelcomeWizardPage1.Controls.Add(Me.CheckEdit1)
        Me.WelcomeWizardPage1.Controls.Add(Me.AllowNextBtn)
        Me.WelcomeWizardPage1.Controls.Add(Me.BtnUn)
        Me.WelcomeWizardPage1.Controls.Add(Me.LabelControl3)
        Me.WelcomeWizardPage1.Name = "WelcomeWizardPage1"
        Me.WelcomeWizardPage1.Size = New System.Drawing.Size(730, 350)
        Me.WelcomeWizardPage1.Text = "Bienvenido..."
        '
        'CheckEdit1
        '
        Me.CheckEdit1.Location = New System.Drawing.Point(13, 253)
        Me.CheckEdit1.MenuManager = Me.RibbonControl
        Me.CheckEdit1.Name = "CheckEdit1"
        Me.CheckEdit1.Properties.Caption = "Instalar las dependencias de forma Automática"
        Me.CheckEdit1.Size = New System.Drawing.Size(255, 20)
        Me.CheckEdit1.TabIndex = 3
        '
        'AllowNextBtn
        '
        Me.AllowNextBtn.ImageOptions.Image = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources.SetupOK
        Me.AllowNextBtn.Location = New System.Drawing.Point(13, 298)
        Me.AllowNextBtn.Name = "AllowNextBtn"
        Me.AllowNextBtn.Size = New System.Drawing.Size(144, 40)
        ToolTipTitleItem5.Text = "Actualizar"
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = "Actualizar era realizada de forma normal, se buscan los cambios acorde a la últim" & _
    "a vez que se actualizó y se aplicaban cambios de ser necesarios"
        ToolTipTitleItem6.LeftIndent = 6
        ToolTipTitleItem6.Text = "Para cancelar la operación, presione el botón cancelar"
        SuperToolTip3.Items.Add(ToolTipTitleItem5)
        SuperToolTip3.Items.Add(ToolTipItem3)
        SuperToolTip3.Items.Add(ToolTipSeparatorItem3)
        SuperToolTip3.Items.Add(ToolTipTitleItem6)
        Me.AllowNextBtn.SuperTip = SuperToolTip3
        Me.AllowNextBtn.TabIndex = 2
        Me.AllowNextBtn.Text = "Actualizar"
        '
        'BtnUn
        '
        Me.BtnUn.ImageOptions.Image = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources._Continue
        Me.BtnUn.Location = New System.Drawing.Point(627, 296)
        Me.BtnUn.Name = "BtnUn"
        Me.BtnUn.Size = New System.Drawing.Size(90, 43)
        ToolTipTitleItem7.Text = "Reinstalar"
        ToolTipItem4.LeftIndent = 6
        ToolTipItem4.Text = "Reinstalar copia todos los archivos del proyecto, esta opcion recomiendala en ca" & _
    "so de algun problema con sus archivos del proyecto"
        ToolTipTitleItem8.LeftIndent = 6
        ToolTipTitleItem8.Text = "Para cancelar la operación, presione el botón cancelar"
        SuperToolTip4.Items.Add(ToolTipTitleItem7)
        SuperToolTip4.Items.Add(ToolTipItem4)
        SuperToolTip4.Items.Add(ToolTipSeparatorItem4)
        SuperToolTip4.Items.Add(ToolTipTitleItem8)
        Me.BtnUn.SuperTip = SuperToolTip4
        Me.BtnUn.TabIndex = 1
        Me.BtnUn.Text = "Reinstalar"
        Me.BtnUn.Visible = False
        '
        'LabelControl3
        '
        Me.LabelControl3.AllowHtmlString = True
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Verdana", 8.5!)
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.Appearance.Options.UseTextOptions = True
        Me.LabelControl3.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LabelControl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl3.LineLocation = DevExpress.XtraEditors.LineLocation.Bottom
        Me.LabelControl3.LineStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me.LabelControl3.LineVisible = True
        Me.LabelControl3.Location = New System.Drawing.Point(0, 3)
        Me.LabelControl3.Name = "labelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(585, 77)
        Me.LabelControl3.TabIndex = 0
        Me.LabelControl3.Text = resources.GetString("labelControl3.Text")
        '
        'InstallWizardPage
        '
        Me.InstallWizardPage.AllowBack = False
        Me.InstallWizardPage.Controls.Add(Me.GridControl2)
        Me.InstallWizardPage.Name = "InstallWizardPage"
        Me.InstallWizardPage.Size = New System.Drawing.Size(730, 350)
        Me.InstallWizardPage.Text = "Instalando..."
        '
        'GridControl2
        '
        Me.GridControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl2.Location = New System.Drawing.Point(0, 0)
        Me.GridControl2.MainView = Me.GridView1
        Me.GridControl2.MenuManager = Me.RibbonControl
        Me.GridControl2.Name = "gridControl2"
        Me.GridControl2.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemPictureEdit1, Me.RepositoryItemProgressBar2})
        Me.GridControl2.Size = New System.Drawing.Size(730, 350)
        Me.GridControl2.TabIndex = 0
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.NumeroPasos, Me.NombrePaso, Me.Estado, Me.Progress, Me.Mensaje})
        Me.GridView1.GridControl = Me.GridControl2
        Me.GridView1.Name = "gridView1"
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'NumeroPasos
        '
        Me.NumeroPasos.Caption = "#Paso"
        Me.NumeroPasos.FieldName = "Tarea"
        Me.NumeroPasos.Name = "NumeroPasos"
        Me.NumeroPasos.OptionsColumn.AllowEdit = False
        Me.NumeroPasos.OptionsColumn.ReadOnly = True
        Me.NumeroPasos.Visible = True
        Me.NumeroPasos.VisibleIndex = 0
        Me.NumeroPasos.Width = 62
        '
        'NombrePaso
        '
        Me.NombrePaso.Caption = "Nombre Paso"
        Me.NombrePaso.FieldName = "Proceso"
        Me.NombrePaso.Name = "NombrePaso"
        Me.NombrePaso.OptionsColumn.AllowEdit = False
        Me.NombrePaso.OptionsColumn.ReadOnly = True
        Me.NombrePaso.Visible = True
        Me.NombrePaso.VisibleIndex = 1
        Me.NombrePaso.Width = 183
        '
        'Estado
        '
        Me.Estado.Caption = "Estado"
        Me.Estado.ColumnEdit = Me.RepositoryItemPictureEdit1
        Me.Estado.FieldName = "Estatus"
        Me.Estado.Name = "Estado"
        Me.Estado.OptionsColumn.AllowEdit = False
        Me.Estado.OptionsColumn.ReadOnly = True
        Me.Estado.Visible = True
        Me.Estado.VisibleIndex = 2
        Me.Estado.Width = 183
        '
        'RepositoryItemPictureEdit1
        '
        Me.RepositoryItemPictureEdit1.Name = "repositoryItemPictureEdit1"
        '
        'Progress
        '
        Me.Progress.Caption = "Progreso"
        Me.Progress.ColumnEdit = Me.RepositoryItemProgressBar2
        Me.Progress.FieldName = "ContadorMsg"
        Me.Progress.Name = "Progress"
        Me.Progress.OptionsColumn.AllowEdit = False
        Me.Progress.OptionsColumn.ReadOnly = True
        Me.Progress.Visible = True
        Me.Progress.VisibleIndex = 3
        Me.Progress.Width = 183
        '
        'RepositoryItemProgressBar2
        '
        Me.RepositoryItemProgressBar2.Name = "repositoryItemProgressBar1"
        Me.RepositoryItemProgressBar2.ProgressViewStyle = DevExpress.XtraEditors.Controls.ProgressViewStyle.Solid
        Me.RepositoryItemProgressBar2.ShowTitle = True
        '
        'Mensaje
        '
        Me.Mensaje.Caption = "Mensaje"
        Me.Mensaje.FieldName = "Mensaje"
        Me.Mensaje.Name = "Mensaje"
        Me.Mensaje.OptionsColumn.AllowEdit = False
        Me.Mensaje.OptionsColumn.ReadOnly = True
        Me.Mensaje.Visible = True
        Me.Mensaje.VisibleIndex = 4
        Me.Mensaje.Width = 184
        '
        'CompletionWizardPage1
        '
        Me.CompletionWizardPage1.AllowBack = False
        Me.CompletionWizardPage1.Controls.Add(Me.XtraScrollableControl1)
        Me.CompletionWizardPage1.Name = "completionWizardPage1"
        Me.CompletionWizardPage1.Size = New System.Drawing.Size(730, 350)
        Me.CompletionWizardPage1.Text = "¡Finalizado!"
        '
        'XtraScrollableControl1
        '
        Me.XtraScrollableControl1.Controls.Add(Me.LabelControl1)
        Me.XtraScrollableControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraScrollableControl1.Location = New System.Drawing.Point(0, 0)
        Me.XtraScrollableControl1.Name = "xtraScrollableControl1"
        Me.XtraScrollableControl1.Size = New System.Drawing.Size(730, 350)
        Me.XtraScrollableControl1.TabIndex = 1
        '
        'LabelControl1
        '
        Me.LabelControl1.AllowHtmlString = True
        Me.LabelControl1.Appearance.Options.UseTextOptions = True
        Me.LabelControl1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl1.LineLocation = DevExpress.XtraEditors.LineLocation.Bottom
        Me.LabelControl1.LineStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me.LabelControl1.LineVisible = True
        Me.LabelControl1.Location = New System.Drawing.Point(3, 20)
        Me.LabelControl1.Name = "labelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(617, 74)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = resources.GetString("labelControl1.Text")
        '
        'VerifyWizardPage
        '
        Me.VerifyWizardPage.Controls.Add(Me.MatryoshkaBtn)
        Me.VerifyWizardPage.Controls.Add(Me.DetailsInstallGridControl)
        Me.VerifyWizardPage.Name = "completionWizardPage"
        Me.VerifyWizardPage.Size = New System.Drawing.Size(730, 350)
        Me.VerifyWizardPage.Text = "completionWizardPage"
        '
        'MatryoshkaBtn
        '
        Me.MatryoshkaBtn.Appearance.Image = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources.panel_bottom_16x16
        Me.MatryoshkaBtn.Appearance.Options.UseImage = True
        Me.MatryoshkaBtn.ImageOptions.Image = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources.panel_bottom_16x16
        Me.MatryoshkaBtn.Location = New System.Drawing.Point(641, 310)
        Me.MatryoshkaBtn.Name = "matryoshkaBtn"
        Me.MatryoshkaBtn.Size = New System.Drawing.Size(69, 23)
        Me.MatryoshkaBtn.TabIndex = 2
        Me.MatryoshkaBtn.Text = "Más..."
        '
        'DetailsInstallGridControl
        '
        Me.DetailsInstallGridControl.Location = New System.Drawing.Point(3, 3)
        Me.DetailsInstallGridControl.MainView = Me.DetailsInstallGridView
        Me.DetailsInstallGridControl.MenuManager = Me.RibbonControl
        Me.DetailsInstallGridControl.Name = "DetailsInstallGridControl"
        Me.DetailsInstallGridControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemPictureEdit2})
        Me.DetailsInstallGridControl.Size = New System.Drawing.Size(724, 285)
        Me.DetailsInstallGridControl.TabIndex = 1
        Me.DetailsInstallGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.DetailsInstallGridView})
        '
        'DetailsInstallGridView
        '
        Me.DetailsInstallGridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.NumeroPasosDetailsInstallGridView, Me.NombrePasoDetailsInstallGridView, Me.EstadoImagenDetailsInstallGridView, Me.MensajeDetailsInstallGridView})
        Me.DetailsInstallGridView.GridControl = Me.DetailsInstallGridControl
        Me.DetailsInstallGridView.Name = "DetailsInstallGridView"
        Me.DetailsInstallGridView.OptionsView.ShowGroupPanel = False
        '
        'NumeroPasosDetailsInstallGridView
        '
        Me.NumeroPasosDetailsInstallGridView.Caption = "#Paso"
        Me.NumeroPasosDetailsInstallGridView.FieldName = "Tarea"
        Me.NumeroPasosDetailsInstallGridView.Name = "NumeroPasosDetailsInstallGridView"
        Me.NumeroPasosDetailsInstallGridView.OptionsColumn.AllowEdit = False
        Me.NumeroPasosDetailsInstallGridView.OptionsColumn.ReadOnly = True
        Me.NumeroPasosDetailsInstallGridView.Visible = True
        Me.NumeroPasosDetailsInstallGridView.VisibleIndex = 0
        Me.NumeroPasosDetailsInstallGridView.Width = 73
        '
        'NombrePasoDetailsInstallGridView
        '
        Me.NombrePasoDetailsInstallGridView.Caption = "Nombre Paso"
        Me.NombrePasoDetailsInstallGridView.FieldName = "Proceso"
        Me.NombrePasoDetailsInstallGridView.Name = "NombrePasoDetailsInstallGridView"
        Me.NombrePasoDetailsInstallGridView.OptionsColumn.AllowEdit = False
        Me.NombrePasoDetailsInstallGridView.OptionsColumn.ReadOnly = True
        Me.NombrePasoDetailsInstallGridView.Visible = True
        Me.NombrePasoDetailsInstallGridView.VisibleIndex = 1
        Me.NombrePasoDetailsInstallGridView.Width = 152
        '
        'EstadoImagenDetailsInstallGridView
        '
        Me.EstadoImagenDetailsInstallGridView.Caption = "Estado Imagen"
        Me.EstadoImagenDetailsInstallGridView.ColumnEdit = Me.RepositoryItemPictureEdit2
        Me.EstadoImagenDetailsInstallGridView.FieldName = "Estatus"
        Me.EstadoImagenDetailsInstallGridView.Name = "EstadoImagenDetailsInstallGridView"
        Me.EstadoImagenDetailsInstallGridView.OptionsColumn.AllowEdit = False
        Me.EstadoImagenDetailsInstallGridView.OptionsColumn.ReadOnly = True
        Me.EstadoImagenDetailsInstallGridView.Visible = True
        Me.EstadoImagenDetailsInstallGridView.VisibleIndex = 2
        Me.EstadoImagenDetailsInstallGridView.Width = 67
        '
        'RepositoryItemPictureEdit2
        '
        Me.RepositoryItemPictureEdit2.Name = "repositoryItemPictureEdit2"
        '
        'MensajeDetailsInstallGridView
        '
        Me.MensajeDetailsInstallGridView.Caption = "Mensaje Detalle"
        Me.MensajeDetailsInstallGridView.FieldName = "Mensaje"
        Me.MensajeDetailsInstallGridView.Name = "MensajeDetailsInstallGridView"
        Me.MensajeDetailsInstallGridView.OptionsColumn.AllowEdit = False
        Me.MensajeDetailsInstallGridView.OptionsColumn.ReadOnly = True
        Me.MensajeDetailsInstallGridView.Visible = True
        Me.MensajeDetailsInstallGridView.VisibleIndex = 3
        Me.MensajeDetailsInstallGridView.Width = 400
        '
        'ImageCollection1
        '
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection1.Images.SetKeyName(0, "DashboardSetup_32x32.png")
        Me.ImageCollection1.Images.SetKeyName(1, "Add_32x32.png")
        Me.ImageCollection1.Images.SetKeyName(2, "Edit_32x32.png")
        Me.ImageCollection1.Images.SetKeyName(3, "Delete_32x32.png")
        '
        'xCNC280010
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(790, 599)
        Me.ControlBox = False
        Me.FechaCreacionFormulario = New Date(2019, 11, 1, 0, 0, 0, 0)
        Me.FechaModificacionFormulario = New Date(2019, 12, 2, 0, 0, 0, 0)
        Me.IconOptions.Icon = CType(resources.GetObject("$this.IconOptions.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "xCNC280010"
        Me.ProgramadorAutor = "JTorres"
        Me.ProgramadorUltimaModificación = "JTorres"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "ChkNet v1.0 - Actualización - Telvavio"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardControl1.ResumeLayout(False)
        Me.WelcomeWizardPage1.ResumeLayout(False)
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InstallWizardPage.ResumeLayout(False)
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CompletionWizardPage1.ResumeLayout(False)
        Me.XtraScrollableControl1.ResumeLayout(False)
        Me.VerifyWizardPage.ResumeLayout(False)
        CType(Me.DetailsInstallGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DetailsInstallGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WizardControl1 As DevExpress.XtraWizard.WizardControl
    Friend WithEvents WelcomeWizardPage1 As DevExpress.XtraWizard.WelcomeWizardPage
    Friend WithEvents InstallWizardPage As DevExpress.XtraWizard.WizardPage
    Friend WithEvents GridControl2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents CompletionWizardPage1 As DevExpress.XtraWizard.CompletionWizardPage
    Friend WithEvents NumeroPasos As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NombrePaso As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Estado As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Progress As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Mensaje As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemPictureEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents RepositoryItemProgressBar2 As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
    Private WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BtnUn As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BehaviorManager1 As DevExpress.Utils.Behaviors.BehaviorManager
    Friend WithEvents AllowNextBtn As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents VerifyWizardPage As DevExpress.XtraWizard.WizardPage
    Friend WithEvents DetailsInstallGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents DetailsInstallGridView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents NumeroPasosDetailsInstallGridView As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NombrePasoDetailsInstallGridView As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents EstadoImagenDetailsInstallGridView As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemPictureEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents MensajeDetailsInstallGridView As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents MatryoshkaBtn As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents XtraScrollableControl1 As DevExpress.XtraEditors.XtraScrollableControl
    Friend WithEvents CheckEdit1 As DevExpress.XtraEditors.CheckEdit

End Class
End Namespace
