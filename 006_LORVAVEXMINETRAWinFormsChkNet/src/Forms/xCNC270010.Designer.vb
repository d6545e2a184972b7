Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class xCNC270010
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(xCNC270010))
        Me.wbkMain = New DevExpress.XtraWizard.WizardControl
        Me.wbpWelcome = New DevExpress.XtraWizard.WelcomeWizardPage
        Me.chk_BackupEbookDB = New DevExpress.XtraEditors.CheckEdit
        Me.lblCaptionUpdateWelcome = New DevExpress.XtraEditors.LabelControl
        Me.wpgUpdateVerification = New DevExpress.XtraWizard.WizardPage
        Me.pbTasksToUpdate = New DevExpress.XtraGrid.GridControl
        Me.gdvCheckMain = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.gdcIdProcess = New DevExpress.XtraGrid.Columns.GridColumn
        Me.gdcName = New DevExpress.XtraGrid.Columns.GridColumn
        Me.gdcStatus = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
        Me.gdcProgress = New DevExpress.XtraGrid.Columns.GridColumn
        Me.rpbProgress = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
        Me.gdcDescription = New DevExpress.XtraGrid.Columns.GridColumn
        Me.cpgVerificationComplete = New DevExpress.XtraWizard.CompletionWizardPage
        Me.xspPreciousUpdate = New DevExpress.XtraEditors.XtraScrollableControl
        Me.lblCaptionVerificacionRequerimientos = New DevExpress.XtraEditors.LabelControl
        Me.wpgLog = New DevExpress.XtraWizard.WizardPage
        Me.bbn_QuitarLicencia = New DevExpress.XtraEditors.SimpleButton
        Me.gctLogTextBox = New DevExpress.XtraGrid.GridControl
        Me.gdvLog = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.gdcIdProcess1 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.gdcName1 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.gdcStatus1 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RepositoryItemPictureEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
        Me.gdcDescription1 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.gstStatuscollection = New DevExpress.Utils.ImageCollection(Me.components)
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wbkMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wbkMain.SuspendLayout()
        Me.wbpWelcome.SuspendLayout()
        CType(Me.chk_BackupEbookDB.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wpgUpdateVerification.SuspendLayout()
        CType(Me.pbTasksToUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gdvCheckMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rpbProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cpgVerificationComplete.SuspendLayout()
        Me.xspPreciousUpdate.SuspendLayout()
        Me.wpgLog.SuspendLayout()
        CType(Me.gctLogTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gdvLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gstStatuscollection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ApplicationButtonImageOptions.Image = CType(resources.GetObject("RibbonControl.ApplicationButtonImageOptions.Image"), System.Drawing.Image)
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.SearchEditItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        CType(Me.RibbonControl.SearchEditItem, DevExpress.XtraBars.BarEditItem).EditWidth = 150
        Me.RibbonControl.SearchEditItem.Id = -5000
        Me.RibbonControl.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.True
        Me.RibbonControl.Size = New System.Drawing.Size(634, 58)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.wbkMain)
        Me.ClientPanel.Size = New System.Drawing.Size(634, 397)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "Chk_warning.gif")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "Chk_Question.gif")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "Chk_Info.gif")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "Chk_error.gif")
        Me.GeneralSmallImageCollection.Images.SetKeyName(4, "Wait.gif")
        '
        'wbkMain
        '
        Me.wbkMain.Controls.Add(Me.wbpWelcome)
        Me.wbkMain.Controls.Add(Me.wpgUpdateVerification)
        Me.wbkMain.Controls.Add(Me.cpgVerificationComplete)
        Me.wbkMain.Controls.Add(Me.wpgLog)
        Me.wbkMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbkMain.Name = "wbkMain"
        Me.wbkMain.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.wbpWelcome, Me.wpgLog, Me.wpgUpdateVerification, Me.cpgVerificationComplete})
        Me.wbkMain.Size = New System.Drawing.Size(634, 397)
        Me.wbkMain.Text = "Actualización de Programa"
        Me.wbkMain.UseCancelButton = False
        Me.wbkMain.WizardStyle = DevExpress.XtraWizard.WizardStyle.WizardAero
        '
        'wbpWelcome
        '
        Me.wbpWelcome.Controls.Add(Me.chk_BackupEbookDB)
        Me.wbpWelcome.Controls.Add(Me.lblCaptionUpdateWelcome)
        Me.wbpWelcome.Name = "wbpWelcome"
        Me.wbpWelcome.Size = New System.Drawing.Size(574, 230)
        Me.wbpWelcome.Text = "Bienvenido"
        '
        'chk_BackupEbookDB
        '
        Me.chk_BackupEbookDB.Location = New System.Drawing.Point(3, 207)
        Me.chk_BackupEbookDB.MenuManager = Me.RibbonControl
        Me.chk_BackupEbookDB.Name = "chk_BackupEbookDB"
        Me.chk_BackupEbookDB.Properties.Caption = "Realizar BackUp de la base de datos Ebook"
        Me.chk_BackupEbookDB.Size = New System.Drawing.Size(255, 20)
        Me.chk_BackupEbookDB.TabIndex = 4
        '
        'lblCaptionUpdateWelcome
        '
        Me.lblCaptionUpdateWelcome.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblCaptionUpdateWelcome.LineLocation = DevExpress.XtraEditors.LineLocation.Bottom
        Me.lblCaptionUpdateWelcome.LineStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me.lblCaptionUpdateWelcome.LineVisible = True
        Me.lblCaptionUpdateWelcome.Location = New System.Drawing.Point(0, 3)
        Me.lblCaptionUpdateWelcome.Name = "lblCaptionUpdateWelcome"
        Me.lblCaptionUpdateWelcome.Size = New System.Drawing.Size(489, 26)
        Me.lblCaptionUpdateWelcome.TabIndex = 0
        Me.lblCaptionUpdateWelcome.Text = "Bienvenido al Programa de instalación y actualizacion del Satelite {0}"
        '
        'wpgUpdateVerification
        '
        Me.wpgUpdateVerification.AllowBack = False
        Me.wpgUpdateVerification.Controls.Add(Me.pbTasksToUpdate)
        Me.wpgUpdateVerification.Name = "wpgUpdateVerification"
        Me.wpgUpdateVerification.Size = New System.Drawing.Size(574, 230)
        Me.wpgUpdateVerification.Text = "Verificación de Actualización"
        '
        'pbTasksToUpdate
        '
        Me.pbTasksToUpdate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbTasksToUpdate.Location = New System.Drawing.Point(0, 0)
        Me.pbTasksToUpdate.MainView = Me.gdvCheckMain
        Me.pbTasksToUpdate.MenuManager = Me.RibbonControl
        Me.pbTasksToUpdate.Name = "pbTasksToUpdate"
        Me.pbTasksToUpdate.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemPictureEdit1, Me.rpbProgress})
        Me.pbTasksToUpdate.Size = New System.Drawing.Size(574, 230)
        Me.pbTasksToUpdate.TabIndex = 0
        Me.pbTasksToUpdate.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gdvCheckMain})
        '
        'gdvCheckMain
        '
        Me.gdvCheckMain.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gdcIdProcess, Me.gdcName, Me.gdcStatus, Me.gdcProgress, Me.gdcDescription})
        Me.gdvCheckMain.GridControl = Me.pbTasksToUpdate
        Me.gdvCheckMain.Name = "gdvCheckMain"
        Me.gdvCheckMain.OptionsView.ShowGroupPanel = False
        '
        'gdcIdProcess
        '
        Me.gdcIdProcess.Caption = "Estado"
        Me.gdcIdProcess.FieldName = "Tarea"
        Me.gdcIdProcess.Name = "gdcIdProcess"
        Me.gdcIdProcess.OptionsColumn.AllowEdit = False
        Me.gdcIdProcess.OptionsColumn.ReadOnly = True
        Me.gdcIdProcess.Visible = True
        Me.gdcIdProcess.VisibleIndex = 0
        Me.gdcIdProcess.Width = 62
        '
        'gdcName
        '
        Me.gdcName.Caption = "Mensage"
        Me.gdcName.FieldName = "Proceso"
        Me.gdcName.Name = "gdcName"
        Me.gdcName.OptionsColumn.AllowEdit = False
        Me.gdcName.OptionsColumn.ReadOnly = True
        Me.gdcName.Visible = True
        Me.gdcName.VisibleIndex = 1
        Me.gdcName.Width = 183
        '
        'gdcStatus
        '
        Me.gdcStatus.Caption = "Status"
        Me.gdcStatus.ColumnEdit = Me.RepositoryItemPictureEdit1
        Me.gdcStatus.FieldName = "Estatus"
        Me.gdcStatus.Name = "gdcStatus"
        Me.gdcStatus.OptionsColumn.AllowEdit = False
        Me.gdcStatus.OptionsColumn.ReadOnly = True
        Me.gdcStatus.Visible = True
        Me.gdcStatus.VisibleIndex = 2
        Me.gdcStatus.Width = 183
        '
        'RepositoryItemPictureEdit1
        '
        Me.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        '
        'gdcProgress
        '
        Me.gdcProgress.Caption = "Progress"
        Me.gdcProgress.ColumnEdit = Me.rpbProgress
        Me.gdcProgress.FieldName = "ContadorMsg"
        Me.gdcProgress.Name = "gdcProgress"
        Me.gdcProgress.OptionsColumn.AllowEdit = False
        Me.gdcProgress.OptionsColumn.ReadOnly = True
        Me.gdcProgress.Visible = True
        Me.gdcProgress.VisibleIndex = 3
        Me.gdcProgress.Width = 183
        '
        'rpbProgress
        '
        Me.rpbProgress.Name = "rpbProgress"
        Me.rpbProgress.ProgressViewStyle = DevExpress.XtraEditors.Controls.ProgressViewStyle.Solid
        Me.rpbProgress.ShowTitle = True
        '
        'gdcDescription
        '
        Me.gdcDescription.Caption = "De_cripcion"
        Me.gdcDescription.FieldName = "Mensaje"
        Me.gdcDescription.Name = "gdcDescription"
        Me.gdcDescription.OptionsColumn.AllowEdit = False
        Me.gdcDescription.OptionsColumn.ReadOnly = True
        Me.gdcDescription.Visible = True
        Me.gdcDescription.VisibleIndex = 4
        Me.gdcDescription.Width = 184
        '
        'cpgVerificationComplete
        '
        Me.cpgVerificationComplete.AllowBack = False
        Me.cpgVerificationComplete.Controls.Add(Me.xspPreciousUpdate)
        Me.cpgVerificationComplete.Name = "cpgVerificationComplete"
        Me.cpgVerificationComplete.Size = New System.Drawing.Size(574, 230)
        Me.cpgVerificationComplete.Text = "Verificación Completada"
        '
        'xspPreciousUpdate
        '
        Me.xspPreciousUpdate.Controls.Add(Me.lblCaptionVerificacionRequerimientos)
        Me.xspPreciousUpdate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xspPreciousUpdate.Location = New System.Drawing.Point(0, 0)
        Me.xspPreciousUpdate.Name = "xspPreciousUpdate"
        Me.xspPreciousUpdate.Size = New System.Drawing.Size(574, 230)
        Me.xspPreciousUpdate.TabIndex = 1
        '
        'lblCaptionVerificacionRequerimientos
        '
        Me.lblCaptionVerificacionRequerimientos.AllowHtmlString = True
        Me.lblCaptionVerificacionRequerimientos.Appearance.Options.UseTextOptions = True
        Me.lblCaptionVerificacionRequerimientos.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.lblCaptionVerificacionRequerimientos.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblCaptionVerificacionRequerimientos.LineLocation = DevExpress.XtraEditors.LineLocation.Bottom
        Me.lblCaptionVerificacionRequerimientos.LineStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me.lblCaptionVerificacionRequerimientos.LineVisible = True
        Me.lblCaptionVerificacionRequerimientos.Location = New System.Drawing.Point(0, 3)
        Me.lblCaptionVerificacionRequerimientos.Name = "lblCaptionVerificacionRequerimientos"
        Me.lblCaptionVerificacionRequerimientos.Size = New System.Drawing.Size(511, 72)
        Me.lblCaptionVerificacionRequerimientos.TabIndex = 0
        Me.lblCaptionVerificacionRequerimientos.Text = resources.GetString("lblCaptionVerificacionRequerimientos.Text")
        '
        'wpgLog
        '
        Me.wpgLog.Controls.Add(Me.bbn_QuitarLicencia)
        Me.wpgLog.Controls.Add(Me.gctLogTextBox)
        Me.wpgLog.Name = "wpgLog"
        Me.wpgLog.Size = New System.Drawing.Size(574, 230)
        Me.wpgLog.Text = "Resultado"
        '
        'bbn_QuitarLicencia
        '
        Me.bbn_QuitarLicencia.Appearance.Image = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Chk_BackLogin1
        Me.bbn_QuitarLicencia.Appearance.Options.UseImage = True
        Me.bbn_QuitarLicencia.ImageOptions.Image = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Chk_BackLogin1
        Me.bbn_QuitarLicencia.Location = New System.Drawing.Point(493, 196)
        Me.bbn_QuitarLicencia.Name = "bbn_QuitarLicencia"
        Me.bbn_QuitarLicencia.Size = New System.Drawing.Size(69, 23)
        Me.bbn_QuitarLicencia.TabIndex = 1
        Me.bbn_QuitarLicencia.Text = "Continuar"
        '
        'gctLogTextBox
        '
        Me.gctLogTextBox.Location = New System.Drawing.Point(3, 3)
        Me.gctLogTextBox.MainView = Me.gdvLog
        Me.gctLogTextBox.MenuManager = Me.RibbonControl
        Me.gctLogTextBox.Name = "gctLogTextBox"
        Me.gctLogTextBox.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemPictureEdit2})
        Me.gctLogTextBox.Size = New System.Drawing.Size(560, 188)
        Me.gctLogTextBox.TabIndex = 0
        Me.gctLogTextBox.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gdvLog})
        '
        'gdvLog
        '
        Me.gdvLog.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gdcIdProcess1, Me.gdcName1, Me.gdcStatus1, Me.gdcDescription1})
        Me.gdvLog.GridControl = Me.gctLogTextBox
        Me.gdvLog.Name = "gdvLog"
        Me.gdvLog.OptionsView.ShowGroupPanel = False
        '
        'gdcIdProcess1
        '
        Me.gdcIdProcess1.Caption = "Estado"
        Me.gdcIdProcess1.FieldName = "Tarea"
        Me.gdcIdProcess1.Name = "gdcIdProcess1"
        Me.gdcIdProcess1.OptionsColumn.AllowEdit = False
        Me.gdcIdProcess1.OptionsColumn.ReadOnly = True
        Me.gdcIdProcess1.Visible = True
        Me.gdcIdProcess1.VisibleIndex = 0
        Me.gdcIdProcess1.Width = 73
        '
        'gdcName1
        '
        Me.gdcName1.Caption = "Nombre"
        Me.gdcName1.FieldName = "Proceso"
        Me.gdcName1.Name = "gdcName1"
        Me.gdcName1.OptionsColumn.AllowEdit = False
        Me.gdcName1.OptionsColumn.ReadOnly = True
        Me.gdcName1.Visible = True
        Me.gdcName1.VisibleIndex = 1
        Me.gdcName1.Width = 152
        '
        'gdcStatus1
        '
        Me.gdcStatus1.Caption = "Tarea"
        Me.gdcStatus1.ColumnEdit = Me.RepositoryItemPictureEdit2
        Me.gdcStatus1.FieldName = "Estatus"
        Me.gdcStatus1.Name = "gdcStatus1"
        Me.gdcStatus1.OptionsColumn.AllowEdit = False
        Me.gdcStatus1.OptionsColumn.ReadOnly = True
        Me.gdcStatus1.Visible = True
        Me.gdcStatus1.VisibleIndex = 2
        Me.gdcStatus1.Width = 67
        '
        'RepositoryItemPictureEdit2
        '
        Me.RepositoryItemPictureEdit2.Name = "RepositoryItemPictureEdit2"
        '
        'gdcDescription1
        '
        Me.gdcDescription1.Caption = "Descripcion"
        Me.gdcDescription1.FieldName = "Mensaje"
        Me.gdcDescription1.Name = "gdcDescription1"
        Me.gdcDescription1.OptionsColumn.AllowEdit = False
        Me.gdcDescription1.OptionsColumn.ReadOnly = True
        Me.gdcDescription1.Visible = True
        Me.gdcDescription1.VisibleIndex = 3
        Me.gdcDescription1.Width = 400
        '
        'gstStatuscollection
        '
        Me.gstStatuscollection.ImageStream = CType(resources.GetObject("gstStatuscollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.gstStatuscollection.Images.SetKeyName(0, "_user.ico")
        Me.gstStatuscollection.Images.SetKeyName(1, "Chk_Info.gif")
        Me.gstStatuscollection.Images.SetKeyName(2, "Chk_ok.gif")
        Me.gstStatuscollection.Images.SetKeyName(3, "Chk_error.gif")
        '
        'xCNC270010
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(634, 479)
        Me.ControlBox = False
        Me.IconOptions.Icon = CType(resources.GetObject("xCNC270010.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "xCNC270010"
        Me.Text = "Actualización de {0} Chk_Net"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wbkMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wbkMain.ResumeLayout(False)
        Me.wbpWelcome.ResumeLayout(False)
        CType(Me.chk_BackupEbookDB.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wpgUpdateVerification.ResumeLayout(False)
        CType(Me.pbTasksToUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gdvCheckMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rpbProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cpgVerificationComplete.ResumeLayout(False)
        Me.xspPreciousUpdate.ResumeLayout(False)
        Me.wpgLog.ResumeLayout(False)
        CType(Me.gctLogTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gdvLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gstStatuscollection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents wbkMain As DevExpress.XtraWizard.WizardControl
    Friend WithEvents wbpWelcome As DevExpress.XtraWizard.WelcomeWizardPage
    Friend WithEvents wpgUpdateVerification As DevExpress.XtraWizard.WizardPage
    Friend WithEvents pbTasksToUpdate As DevExpress.XtraGrid.GridControl
    Friend WithEvents gdvCheckMain As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cpgVerificationComplete As DevExpress.XtraWizard.CompletionWizardPage
    Friend WithEvents gdcIdProcess As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gdcName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gdcDescription As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gdcStatus As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gdcProgress As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemPictureEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents rpbProgress As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
    Private WithEvents gstStatuscollection As DevExpress.Utils.ImageCollection
    Friend WithEvents lblCaptionVerificacionRequerimientos As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCaptionUpdateWelcome As DevExpress.XtraEditors.LabelControl
    Friend WithEvents wpgLog As DevExpress.XtraWizard.WizardPage
    Friend WithEvents gctLogTextBox As DevExpress.XtraGrid.GridControl
    Friend WithEvents gdvLog As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents bbn_QuitarLicencia As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents gdcIdProcess1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gdcName1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gdcStatus1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemPictureEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents gdcDescription1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents xspPreciousUpdate As DevExpress.XtraEditors.XtraScrollableControl
    Friend WithEvents chk_BackupEbookDB As DevExpress.XtraEditors.CheckEdit
End Class
End Namespace
