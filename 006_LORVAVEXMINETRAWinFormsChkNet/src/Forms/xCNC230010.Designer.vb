Imports DevExpress.Utils
Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class xCNC230010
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
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipSeparatorItem1 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem2 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(xCNC230010))
        Me.WizardControl = New DevExpress.XtraWizard.WizardControl()
        Me.WelcomeWizardPage = New DevExpress.XtraWizard.WelcomeWizardPage()
        Me.WizardPage1 = New DevExpress.XtraWizard.WizardPage()
        Me.LayoutControl = New DevExpress.XtraLayout.LayoutControl()
        Me.ProjectCodeTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ProjectNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.BaseGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.NameLayoutItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CodeLayoutItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CompletionWizardPage1 = New DevExpress.XtraWizard.CompletionWizardPage()
        Me.WizardPage2 = New DevExpress.XtraWizard.WizardPage()
        Me.SimpleButton = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.CreateProjectXtraUserControl = New LORVAVEX.MINETRA.WinForms.Chk_Net.Controls.CreateProjectXtraUserControl()
        Me.WizardPage5 = New DevExpress.XtraWizard.WizardPage()
        Me.DownloadSatellitesXtraUserControl1 = New LORVAVEX.MINETRA.WinForms.Chk_Net.Controls.DownloadSatellitesXtraUserControl()
        Me.xtraWizardpageBasicCreateAdminUserUserControl = New DevExpress.XtraWizard.WizardPage()
        Me.BasicCreateAdminUserUserControl1 = New LORVAVEX.MINETRA.WinForms.DORVOVIK.Controls.BasicCreateAdminUserUserControl()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WizardControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardControl.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        CType(Me.LayoutControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl.SuspendLayout()
        CType(Me.ProjectCodeTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BaseGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NameLayoutItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CodeLayoutItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPage2.SuspendLayout()
        Me.WizardPage5.SuspendLayout()
        Me.xtraWizardpageBasicCreateAdminUserUserControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Size = New System.Drawing.Size(782, 49)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.WizardControl)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 49)
        Me.ClientPanel.Size = New System.Drawing.Size(782, 499)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "Actions-help-hint-icon.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "Actions-help-about-icon.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "Actions-view-restore-icon.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "link-document-icon.png")
        '
        'WizardControl
        '
        Me.WizardControl.Controls.Add(Me.WelcomeWizardPage)
        Me.WizardControl.Controls.Add(Me.WizardPage1)
        Me.WizardControl.Controls.Add(Me.CompletionWizardPage1)
        Me.WizardControl.Controls.Add(Me.WizardPage2)
        Me.WizardControl.Controls.Add(Me.WizardPage5)
        Me.WizardControl.Controls.Add(Me.xtraWizardpageBasicCreateAdminUserUserControl)
        Me.WizardControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WizardControl.FinishText = "Creando el proyecto"
        Me.WizardControl.HeaderImage = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources.wizard_32
        Me.WizardControl.HelpText = "Por favor siiga cuidadosamente los diferentes pasos para crear el proyecto."
        Me.WizardControl.Image = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources.Chk_Logo_Smal
        Me.WizardControl.ImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.WizardControl.Location = New System.Drawing.Point(0, 0)
        Me.WizardControl.Name = "WizardControl"
        Me.WizardControl.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.WelcomeWizardPage, Me.WizardPage1, Me.WizardPage2, Me.xtraWizardpageBasicCreateAdminUserUserControl, Me.WizardPage5, Me.CompletionWizardPage1})
        Me.WizardControl.PreviousText = "Regresar"
        Me.WizardControl.ShowHeaderImage = True
        Me.WizardControl.Size = New System.Drawing.Size(782, 499)
        Me.WizardControl.Text = "Crear un Nuevo Proyecto"
        Me.WizardControl.TitleImage = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources.wizard_32
        '
        'WelcomeWizardPage
        '
        Me.WelcomeWizardPage.IntroductionText = resources.GetString("WelcomeWizardPage.IntroductionText")
        Me.WelcomeWizardPage.Name = "WelcomeWizardPage"
        Me.WelcomeWizardPage.ProceedText = "Presione el botón continuar para empezar o el botón cancelar para salir"
        Me.WelcomeWizardPage.Size = New System.Drawing.Size(565, 366)
        Me.WelcomeWizardPage.Text = "CREAR NUEVO PROYECTO"
        '
        'WizardPage1
        '
        Me.WizardPage1.Controls.Add(Me.LayoutControl)
        Me.WizardPage1.DescriptionText = "Introduzca el con identificador del proyecto a crear. El identificador es un te" & _
    "xto corto que lo identifica. Sólo admite letras y se convertirá siempre a mayúsc" & _
    "ulas" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.Size = New System.Drawing.Size(750, 354)
        Me.WizardPage1.Text = "Identificador del Proyecto"
        '
        'LayoutControl
        '
        Me.LayoutControl.Controls.Add(Me.ProjectCodeTextEdit)
        Me.LayoutControl.Controls.Add(Me.ProjectNameTextEdit)
        Me.LayoutControl.Location = New System.Drawing.Point(129, 34)
        Me.LayoutControl.Name = "LayoutControl"
        Me.LayoutControl.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl.Root = Me.Root
        Me.LayoutControl.Size = New System.Drawing.Size(467, 123)
        Me.LayoutControl.TabIndex = 1
        Me.LayoutControl.Text = "LayoutControl1"
        '
        'ProjectCodeTextEdit
        '
        Me.ProjectCodeTextEdit.Location = New System.Drawing.Point(147, 66)
        Me.ProjectCodeTextEdit.Name = "ProjectCodeTextEdit"
        Me.ProjectCodeTextEdit.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ProjectCodeTextEdit.Properties.MaxLength = 4
        Me.ProjectCodeTextEdit.Size = New System.Drawing.Size(296, 20)
        Me.ProjectCodeTextEdit.StyleController = Me.LayoutControl
        ToolTipTitleItem1.Text = "NOMBRE DEL PROYECTO"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Nombre del proyecto. El nombre del proyecto es un texto que define y encabeza el" & _
    " proyecto"
        ToolTipTitleItem2.LeftIndent = 6
        ToolTipTitleItem2.Text = "CÓDIGO DEL PROYECTO"
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipSeparatorItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem2)
        Me.ProjectCodeTextEdit.SuperTip = SuperToolTip1
        Me.ProjectCodeTextEdit.TabIndex = 5
        '
        'ProjectNameTextEdit
        '
        Me.ProjectNameTextEdit.Location = New System.Drawing.Point(147, 42)
        Me.ProjectNameTextEdit.Name = "ProjectNameTextEdit"
        Me.ProjectNameTextEdit.Properties.MaxLength = 50
        Me.ProjectNameTextEdit.Size = New System.Drawing.Size(296, 20)
        Me.ProjectNameTextEdit.StyleController = Me.LayoutControl
        ToolTipTitleItem3.Text = "Identificador del Proyecto"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Nombre del proyecto. El nombre del proyecto es un texto que define y encabeza el" & _
    " proyecto"
        ToolTipTitleItem4.LeftIndent = 6
        ToolTipTitleItem4.Text = "CÓDIGO DEL PROYECTO"
        SuperToolTip2.Items.Add(ToolTipTitleItem3)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.Items.Add(ToolTipSeparatorItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem4)
        Me.ProjectNameTextEdit.SuperTip = SuperToolTip2
        Me.ProjectNameTextEdit.TabIndex = 4
        '
        'Root
        '
        Me.Root.CustomizationFormText = "Root"
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.BaseGroup})
        Me.Root.Name = "Root"
        Me.Root.OptionsItemText.TextToControlDistance = 2
        Me.Root.Size = New System.Drawing.Size(467, 123)
        Me.Root.TextVisible = False
        '
        'BaseGroup
        '
        Me.BaseGroup.CustomizationFormText = "Identificador del proyecto"
        Me.BaseGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.NameLayoutItem, Me.CodeLayoutItem})
        Me.BaseGroup.Location = New System.Drawing.Point(0, 0)
        Me.BaseGroup.Name = "BaseGroup"
        Me.BaseGroup.OptionsItemText.TextToControlDistance = 2
        Me.BaseGroup.Size = New System.Drawing.Size(447, 103)
        Me.BaseGroup.Text = "Identificador del proyecto"
        '
        'NameLayoutItem
        '
        Me.NameLayoutItem.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameLayoutItem.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.NameLayoutItem.AppearanceItemCaption.Options.UseFont = True
        Me.NameLayoutItem.AppearanceItemCaption.Options.UseForeColor = True
        Me.NameLayoutItem.Control = Me.ProjectNameTextEdit
        Me.NameLayoutItem.CustomizationFormText = "Nombre "
        Me.NameLayoutItem.Location = New System.Drawing.Point(0, 0)
        Me.NameLayoutItem.Name = "NameLayoutItem"
        Me.NameLayoutItem.Size = New System.Drawing.Size(423, 24)
        Me.NameLayoutItem.Text = "Nombre "
        Me.NameLayoutItem.TextSize = New System.Drawing.Size(121, 13)
        '
        'CodeLayoutItem
        '
        Me.CodeLayoutItem.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CodeLayoutItem.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.CodeLayoutItem.AppearanceItemCaption.Options.UseFont = True
        Me.CodeLayoutItem.AppearanceItemCaption.Options.UseForeColor = True
        Me.CodeLayoutItem.Control = Me.ProjectCodeTextEdit
        Me.CodeLayoutItem.CustomizationFormText = "Código"
        Me.CodeLayoutItem.Location = New System.Drawing.Point(0, 24)
        Me.CodeLayoutItem.Name = "CodeLayoutItem"
        Me.CodeLayoutItem.Size = New System.Drawing.Size(423, 37)
        Me.CodeLayoutItem.Text = "Código"
        Me.CodeLayoutItem.TextSize = New System.Drawing.Size(121, 13)
        '
        'CompletionWizardPage1
        '
        Me.CompletionWizardPage1.AllowCancel = False
        Me.CompletionWizardPage1.FinishText = resources.GetString("CompletionWizardPage1.FinishText")
        Me.CompletionWizardPage1.Name = "CompletionWizardPage1"
        Me.CompletionWizardPage1.ProceedText = "Presione el botón cerrar para finalizar"
        Me.CompletionWizardPage1.Size = New System.Drawing.Size(565, 366)
        Me.CompletionWizardPage1.Text = "Proceso Terminado"
        '
        'WizardPage2
        '
        Me.WizardPage2.Controls.Add(Me.SimpleButton)
        Me.WizardPage2.Controls.Add(Me.SimpleButton1)
        Me.WizardPage2.Controls.Add(Me.SimpleButton2)
        Me.WizardPage2.Controls.Add(Me.CreateProjectXtraUserControl)
        Me.WizardPage2.DescriptionText = "Introduzca los datos necesarios para crear la base de datos central."
        Me.WizardPage2.Name = "WizardPage2"
        Me.WizardPage2.Size = New System.Drawing.Size(750, 354)
        Me.WizardPage2.Text = "Verificación y Vinculación de Bases de Datos"
        '
        'SimpleButton
        '
        Me.SimpleButton.Location = New System.Drawing.Point(484, 0)
        Me.SimpleButton.Name = "SimpleButton"
        Me.SimpleButton.Size = New System.Drawing.Size(138, 23)
        Me.SimpleButton.TabIndex = 3
        Me.SimpleButton.Text = "Bajar DLL de satelites"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(384, 0)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(94, 23)
        Me.SimpleButton1.TabIndex = 2
        Me.SimpleButton1.Text = "Desconectar"
        Me.SimpleButton1.Visible = False
        '
        'SimpleButton2
        '
        Me.SimpleButton2.ImageOptions.Image = CType(resources.GetObject("SimpleButton2.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton2.Location = New System.Drawing.Point(628, 2)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(24, 20)
        Me.SimpleButton2.TabIndex = 1
        '
        'CreateProjectXtraUserControl
        '
        Me.CreateProjectXtraUserControl.AllowSelectDatabaseCreation = True
        Me.CreateProjectXtraUserControl.CreateDatabases = False
        Me.CreateProjectXtraUserControl.LicenseInfo = Nothing
        Me.CreateProjectXtraUserControl.LicenseServiceProxy = Nothing
        Me.CreateProjectXtraUserControl.Location = New System.Drawing.Point(150, 32)
        Me.CreateProjectXtraUserControl.Name = "CreateProjectXtraUserControl"
        Me.CreateProjectXtraUserControl.ProjectInfo = Nothing
        Me.CreateProjectXtraUserControl.ReadOnly = True
        Me.CreateProjectXtraUserControl.ShowProjectInfo = True
        Me.CreateProjectXtraUserControl.Size = New System.Drawing.Size(472, 292)
        Me.CreateProjectXtraUserControl.TabIndex = 0
        '
        'WizardPage5
        '
        Me.WizardPage5.AllowBack = False
        Me.WizardPage5.Controls.Add(Me.DownloadSatellitesXtraUserControl1)
        Me.WizardPage5.DescriptionText = "BAJAR DLL DE SATELITES"
        Me.WizardPage5.Name = "WizardPage5"
        Me.WizardPage5.Size = New System.Drawing.Size(750, 354)
        Me.WizardPage5.Text = "Descarga de las DLL"
        '
        'DownloadSatellitesXtraUserControl1
        '
        Me.DownloadSatellitesXtraUserControl1.Cursor = System.Windows.Forms.Cursors.Default
        Me.DownloadSatellitesXtraUserControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DownloadSatellitesXtraUserControl1.LicenseServiceProxy = Nothing
        Me.DownloadSatellitesXtraUserControl1.Location = New System.Drawing.Point(0, 0)
        Me.DownloadSatellitesXtraUserControl1.Name = "DownloadSatellitesXtraUserControl1"
        Me.DownloadSatellitesXtraUserControl1.Project = Nothing
        Me.DownloadSatellitesXtraUserControl1.Size = New System.Drawing.Size(750, 354)
        Me.DownloadSatellitesXtraUserControl1.TabIndex = 0
        '
        'xtraWizardpageBasicCreateAdminUserUserControl
        '
        Me.xtraWizardpageBasicCreateAdminUserUserControl.AllowBack = False
        Me.xtraWizardpageBasicCreateAdminUserUserControl.AllowCancel = False
        Me.xtraWizardpageBasicCreateAdminUserUserControl.Controls.Add(Me.BasicCreateAdminUserUserControl1)
        Me.xtraWizardpageBasicCreateAdminUserUserControl.DescriptionText = "Cree al menos un usuario administrador para el acceso al sistema."
        Me.xtraWizardpageBasicCreateAdminUserUserControl.Name = "xtraWizardpageBasicCreateAdminUserUserControl"
        Me.xtraWizardpageBasicCreateAdminUserUserControl.Size = New System.Drawing.Size(750, 354)
        Me.xtraWizardpageBasicCreateAdminUserUserControl.Text = "Creación del Usuario Administrador Inicial"
        '
        'BasicCreateAdminUserUserControl1
        '
        Me.BasicCreateAdminUserUserControl1.Location = New System.Drawing.Point(185, 33)
        Me.BasicCreateAdminUserUserControl1.Name = "BasicCreateAdminUserUserControl1"
        Me.BasicCreateAdminUserUserControl1.Size = New System.Drawing.Size(348, 207)
        Me.BasicCreateAdminUserUserControl1.TabIndex = 0
        '
        'xCNC230010
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(782, 579)
        Me.Name = "xCNC230010"
        Me.Text = "Creación de Nuevo Proyecto"
        Me.UrlDocumentation = "DocPro/DocPro.chm"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WizardControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardControl.ResumeLayout(False)
        Me.WizardPage1.ResumeLayout(False)
        CType(Me.LayoutControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl.ResumeLayout(False)
        CType(Me.ProjectCodeTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BaseGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NameLayoutItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CodeLayoutItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPage2.ResumeLayout(False)
        Me.WizardPage5.ResumeLayout(False)
        Me.xtraWizardpageBasicCreateAdminUserUserControl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WizardControl As DevExpress.XtraWizard.WizardControl
    Friend WithEvents WelcomeWizardPage As DevExpress.XtraWizard.WelcomeWizardPage
    Friend WithEvents WizardPage1 As DevExpress.XtraWizard.WizardPage
    Friend WithEvents CompletionWizardPage1 As DevExpress.XtraWizard.CompletionWizardPage
    Friend WithEvents WizardPage2 As DevExpress.XtraWizard.WizardPage
    Friend WithEvents LayoutControl As DevExpress.XtraLayout.LayoutControl
    Public WithEvents ProjectCodeTextEdit As DevExpress.XtraEditors.TextEdit
    Public WithEvents ProjectNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BaseGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents NameLayoutItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CodeLayoutItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CreateProjectXtraUserControl As LORVAVEX.MINETRA.WinForms.Chk_Net.Controls.CreateProjectXtraUserControl
    Friend WithEvents SimpleButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents WizardPage5 As DevExpress.XtraWizard.WizardPage
    Friend WithEvents DownloadSatellitesXtraUserControl1 As LORVAVEX.MINETRA.WinForms.Chk_Net.Controls.DownloadSatellitesXtraUserControl
    Friend WithEvents xtraWizardpageBasicCreateAdminUserUserControl As DevExpress.XtraWizard.WizardPage
    Friend WithEvents BasicCreateAdminUserUserControl1 As LORVAVEX.MINETRA.WinForms.DORVOVIK.Controls.BasicCreateAdminUserUserControl
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
End Class
End Namespace
