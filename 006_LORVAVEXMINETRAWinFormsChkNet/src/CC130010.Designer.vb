<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CC130010
  Inherits MinetraGeneralXtraForm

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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CC130010))
    Me.WizardMinetra = New DevExpress.XtraWizard.WizardControl()
    Me.wpnDatosEsenciales = New DevExpress.XtraWizard.WelcomeWizardPage()
    Me.wpnBibliotecas = New DevExpress.XtraWizard.WizardPage()
    Me.LayoutControl6 = New DevExpress.XtraLayout.LayoutControl()
    Me.lblDescripcionCategoriasBibliotecas = New DevExpress.XtraEditors.LabelControl()
    Me.listBoxCategoriasIndustriales = New DevExpress.XtraEditors.ListBoxControl()
    Me.LCGRootGroup = New DevExpress.XtraLayout.LayoutControlGroup()
    Me.LCI_listBoxCategoriasIndustriales = New DevExpress.XtraLayout.LayoutControlItem()
    Me.LCIlblDescripcionCategoriasIndustriales = New DevExpress.XtraLayout.LayoutControlItem()
    Me.wpnDatosEspecificos = New DevExpress.XtraWizard.CompletionWizardPage()
    Me.wpnProyectos = New DevExpress.XtraWizard.WizardPage()
    Me.LayoutControl4 = New DevExpress.XtraLayout.LayoutControl()
    Me.lblDescripcionProyectos = New DevExpress.XtraEditors.LabelControl()
    Me.listBoxProyectos = New DevExpress.XtraEditors.ListBoxControl()
    Me.LCGProyectos = New DevExpress.XtraLayout.LayoutControlGroup()
    Me.LCIlistBoxProyectos = New DevExpress.XtraLayout.LayoutControlItem()
    Me.LCIlblDescripcionProyectos = New DevExpress.XtraLayout.LayoutControlItem()
    Me.wpnAseguramientoCalidad = New DevExpress.XtraWizard.WizardPage()
    Me.LayoutControl5 = New DevExpress.XtraLayout.LayoutControl()
    Me.grdLibrerias = New DevExpress.XtraGrid.GridControl()
    Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
    Me.GridColumn22 = New DevExpress.XtraGrid.Columns.GridColumn()
    Me.GridColumn23 = New DevExpress.XtraGrid.Columns.GridColumn()
    Me.GridColumn28 = New DevExpress.XtraGrid.Columns.GridColumn()
    Me.GridColumn42 = New DevExpress.XtraGrid.Columns.GridColumn()
    Me.GridView9 = New DevExpress.XtraGrid.Views.Grid.GridView()
    Me.LCGAseguramientoCalidad = New DevExpress.XtraLayout.LayoutControlGroup()
    Me.LCIgrdLibrerias = New DevExpress.XtraLayout.LayoutControlItem()
    Me.wpnCrearProyectos = New DevExpress.XtraWizard.WizardPage()
    Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
    Me.CreateProjectXtraUserControl1 = New LORVAVEX.MINETRA.WinForms.Chk_Net.Controls.CreateProjectXtraUserControl()
    Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
    Me.lci_CreateProjectXtraUserControl1 = New DevExpress.XtraLayout.LayoutControlItem()
    Me.wpnAsignarLicencias = New DevExpress.XtraWizard.WizardPage()
    Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
    Me.BtnImportarBibliotecas = New DevExpress.XtraEditors.SimpleButton()
    Me.grdImportaBiblioteSeleccionada = New DevExpress.XtraGrid.GridControl()
    Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
    Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
    Me.GridColumn7 = New DevExpress.XtraGrid.Columns.GridColumn()
    Me.GridColumn9 = New DevExpress.XtraGrid.Columns.GridColumn()
    Me.GridColumn13 = New DevExpress.XtraGrid.Columns.GridColumn()
    Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
    Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
    Me.lciGrdImportarLibrerias = New DevExpress.XtraLayout.LayoutControlItem()
    Me.lciImportarBibliotecas = New DevExpress.XtraLayout.LayoutControlItem()
    Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
    CType(Me.WizardMinetra, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.WizardMinetra.SuspendLayout()
    Me.wpnBibliotecas.SuspendLayout()
    CType(Me.LayoutControl6, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.LayoutControl6.SuspendLayout()
    CType(Me.listBoxCategoriasIndustriales, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LCGRootGroup, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LCI_listBoxCategoriasIndustriales, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LCIlblDescripcionCategoriasIndustriales, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.wpnProyectos.SuspendLayout()
    CType(Me.LayoutControl4, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.LayoutControl4.SuspendLayout()
    CType(Me.listBoxProyectos, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LCGProyectos, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LCIlistBoxProyectos, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LCIlblDescripcionProyectos, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.wpnAseguramientoCalidad.SuspendLayout()
    CType(Me.LayoutControl5, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.LayoutControl5.SuspendLayout()
    CType(Me.grdLibrerias, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.GridView9, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LCGAseguramientoCalidad, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LCIgrdLibrerias, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.wpnCrearProyectos.SuspendLayout()
    CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.LayoutControl2.SuspendLayout()
    CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lci_CreateProjectXtraUserControl1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.wpnAsignarLicencias.SuspendLayout()
    CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.LayoutControl1.SuspendLayout()
    CType(Me.grdImportaBiblioteSeleccionada, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lciGrdImportarLibrerias, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lciImportarBibliotecas, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'StatusMinetraXtraStatusBar
    '
    Me.StatusMinetraXtraStatusBar.Version = "v5.2.1.0"
    '
    'WizardMinetra
    '
    Me.WizardMinetra.CancelText = "C&ancelar"
    Me.WizardMinetra.Controls.Add(Me.wpnDatosEsenciales)
    Me.WizardMinetra.Controls.Add(Me.wpnBibliotecas)
    Me.WizardMinetra.Controls.Add(Me.wpnDatosEspecificos)
    Me.WizardMinetra.Controls.Add(Me.wpnProyectos)
    Me.WizardMinetra.Controls.Add(Me.wpnAseguramientoCalidad)
    Me.WizardMinetra.Controls.Add(Me.wpnCrearProyectos)
    Me.WizardMinetra.Controls.Add(Me.wpnAsignarLicencias)
    Me.WizardMinetra.Dock = System.Windows.Forms.DockStyle.Fill
    Me.WizardMinetra.FinishText = "&Finalizar"
    Me.WizardMinetra.HeaderImage = CType(resources.GetObject("WizardMinetra.HeaderImage"), System.Drawing.Image)
    Me.WizardMinetra.HelpText = "A&yuda"
    Me.WizardMinetra.Image = CType(resources.GetObject("WizardMinetra.Image"), System.Drawing.Image)
    Me.WizardMinetra.ImageLayout = System.Windows.Forms.ImageLayout.Zoom
    Me.WizardMinetra.Location = New System.Drawing.Point(0, 0)
    Me.WizardMinetra.Name = "WizardMinetra"
    Me.WizardMinetra.NextText = "Si&guiente >"
    Me.WizardMinetra.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.wpnDatosEsenciales, Me.wpnBibliotecas, Me.wpnProyectos, Me.wpnAseguramientoCalidad, Me.wpnCrearProyectos, Me.wpnAsignarLicencias, Me.wpnDatosEspecificos})
    Me.WizardMinetra.PreviousText = "< &Anterior"
    Me.WizardMinetra.Size = New System.Drawing.Size(774, 517)
    Me.WizardMinetra.Text = "Asistentes de Minetra"
    Me.WizardMinetra.TitleImage = CType(resources.GetObject("WizardMinetra.TitleImage"), System.Drawing.Image)
    '
    'wpnDatosEsenciales
    '
    Me.wpnDatosEsenciales.IntroductionText = resources.GetString("wpnDatosEsenciales.IntroductionText")
    Me.wpnDatosEsenciales.Name = "wpnDatosEsenciales"
    Me.wpnDatosEsenciales.ProceedText = "&Continuar con la asignación de licencias."
    Me.wpnDatosEsenciales.Size = New System.Drawing.Size(557, 384)
    Me.wpnDatosEsenciales.Text = "Asignación de todas las licencias necesarias."
    '
    'wpnBibliotecas
    '
    Me.wpnBibliotecas.Controls.Add(Me.LayoutControl6)
    Me.wpnBibliotecas.DescriptionText = "De acuerdo a la categoría ya seleccionada, se seleccionan las bibliotecas en que" &
    " se va trabajar. Se asocia esta licencia del proyecto."
    Me.wpnBibliotecas.Name = "wpnBibliotecas"
    Me.wpnBibliotecas.Size = New System.Drawing.Size(742, 372)
    Me.wpnBibliotecas.Text = "Selección de la categoría de bibliotecas"
    '
    'LayoutControl6
    '
    Me.LayoutControl6.Controls.Add(Me.lblDescripcionCategoriasBibliotecas)
    Me.LayoutControl6.Controls.Add(Me.listBoxCategoriasIndustriales)
    Me.LayoutControl6.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LayoutControl6.Location = New System.Drawing.Point(0, 0)
    Me.LayoutControl6.Name = "LayoutControl6"
    Me.LayoutControl6.Root = Me.LCGRootGroup
    Me.LayoutControl6.Size = New System.Drawing.Size(742, 372)
    Me.LayoutControl6.TabIndex = 0
    Me.LayoutControl6.Text = "LayoutControl1"
    '
    'lblDescripcionCategoriasBibliotecas
    '
    Me.lblDescripcionCategoriasBibliotecas.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
    Me.lblDescripcionCategoriasBibliotecas.Location = New System.Drawing.Point(12, 347)
    Me.lblDescripcionCategoriasBibliotecas.Name = "lblDescripcionCategoriasBibliotecas"
    Me.lblDescripcionCategoriasBibliotecas.Size = New System.Drawing.Size(718, 13)
    Me.lblDescripcionCategoriasBibliotecas.StyleController = Me.LayoutControl6
    Me.lblDescripcionCategoriasBibliotecas.TabIndex = 5
    '
    'listBoxCategoriasIndustriales
    '
    Me.listBoxCategoriasIndustriales.Location = New System.Drawing.Point(12, 12)
    Me.listBoxCategoriasIndustriales.Name = "listBoxCategoriasIndustriales"
    Me.listBoxCategoriasIndustriales.Size = New System.Drawing.Size(718, 331)
    Me.listBoxCategoriasIndustriales.StyleController = Me.LayoutControl6
    Me.listBoxCategoriasIndustriales.TabIndex = 4
    '
    'LCGRootGroup
    '
    Me.LCGRootGroup.CustomizationFormText = "LCGRootGroup"
    Me.LCGRootGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
    Me.LCGRootGroup.GroupBordersVisible = False
    Me.LCGRootGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LCI_listBoxCategoriasIndustriales, Me.LCIlblDescripcionCategoriasIndustriales})
    Me.LCGRootGroup.Location = New System.Drawing.Point(0, 0)
    Me.LCGRootGroup.Name = "LCGRootGroup"
    Me.LCGRootGroup.Size = New System.Drawing.Size(742, 372)
    Me.LCGRootGroup.Text = "LCGRootGroup"
    Me.LCGRootGroup.TextVisible = False
    '
    'LCI_listBoxCategoriasIndustriales
    '
    Me.LCI_listBoxCategoriasIndustriales.Control = Me.listBoxCategoriasIndustriales
    Me.LCI_listBoxCategoriasIndustriales.CustomizationFormText = "LCI_listBoxCategoriasIndustriales"
    Me.LCI_listBoxCategoriasIndustriales.Location = New System.Drawing.Point(0, 0)
    Me.LCI_listBoxCategoriasIndustriales.Name = "LCI_listBoxCategoriasIndustriales"
    Me.LCI_listBoxCategoriasIndustriales.Size = New System.Drawing.Size(722, 335)
    Me.LCI_listBoxCategoriasIndustriales.Text = "LCI_listBoxCategoriasIndustriales"
    Me.LCI_listBoxCategoriasIndustriales.TextSize = New System.Drawing.Size(0, 0)
    Me.LCI_listBoxCategoriasIndustriales.TextToControlDistance = 0
    Me.LCI_listBoxCategoriasIndustriales.TextVisible = False
    '
    'LCIlblDescripcionCategoriasIndustriales
    '
    Me.LCIlblDescripcionCategoriasIndustriales.Control = Me.lblDescripcionCategoriasBibliotecas
    Me.LCIlblDescripcionCategoriasIndustriales.CustomizationFormText = "LCIlblDescripcionCategoriasIndustriales"
    Me.LCIlblDescripcionCategoriasIndustriales.Location = New System.Drawing.Point(0, 335)
    Me.LCIlblDescripcionCategoriasIndustriales.Name = "LCIlblDescripcionCategoriasIndustriales"
    Me.LCIlblDescripcionCategoriasIndustriales.Size = New System.Drawing.Size(722, 17)
    Me.LCIlblDescripcionCategoriasIndustriales.Text = "LCIlblDescripcionCategoriasIndustriales"
    Me.LCIlblDescripcionCategoriasIndustriales.TextSize = New System.Drawing.Size(0, 0)
    Me.LCIlblDescripcionCategoriasIndustriales.TextToControlDistance = 0
    Me.LCIlblDescripcionCategoriasIndustriales.TextVisible = False
    '
    'wpnDatosEspecificos
    '
    Me.wpnDatosEspecificos.FinishText = "&Iniciar con asignación de licencias de proyectos."
    Me.wpnDatosEspecificos.Name = "wpnDatosEspecificos"
    Me.wpnDatosEspecificos.ProceedText = "&Continuar con la selección de bibliotecas"
    Me.wpnDatosEspecificos.Size = New System.Drawing.Size(557, 384)
    Me.wpnDatosEspecificos.Text = "Asignación de todas las licencias especificas para el proyecto."
    '
    'wpnProyectos
    '
    Me.wpnProyectos.Controls.Add(Me.LayoutControl4)
    Me.wpnProyectos.DescriptionText = "Se seleccionan los proyectos de las herramientas instaladas para poder trabajar " &
    "en ellas y se asignan las licencias correspondientes a cada uno."
    Me.wpnProyectos.Name = "wpnProyectos"
    Me.wpnProyectos.Size = New System.Drawing.Size(742, 372)
    Me.wpnProyectos.Text = "Asignación de proyectos de las herramientas instaladas y sus licencias"
    '
    'LayoutControl4
    '
    Me.LayoutControl4.Controls.Add(Me.lblDescripcionProyectos)
    Me.LayoutControl4.Controls.Add(Me.listBoxProyectos)
    Me.LayoutControl4.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LayoutControl4.Location = New System.Drawing.Point(0, 0)
    Me.LayoutControl4.Name = "LayoutControl4"
    Me.LayoutControl4.Root = Me.LCGProyectos
    Me.LayoutControl4.Size = New System.Drawing.Size(742, 372)
    Me.LayoutControl4.TabIndex = 0
    Me.LayoutControl4.Text = "LayoutControl1"
    '
    'lblDescripcionProyectos
    '
    Me.lblDescripcionProyectos.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
    Me.lblDescripcionProyectos.Location = New System.Drawing.Point(12, 347)
    Me.lblDescripcionProyectos.Name = "lblDescripcionProyectos"
    Me.lblDescripcionProyectos.Size = New System.Drawing.Size(718, 13)
    Me.lblDescripcionProyectos.StyleController = Me.LayoutControl4
    Me.lblDescripcionProyectos.TabIndex = 5
    '
    'listBoxProyectos
    '
    Me.listBoxProyectos.Location = New System.Drawing.Point(12, 12)
    Me.listBoxProyectos.Name = "listBoxProyectos"
    Me.listBoxProyectos.Size = New System.Drawing.Size(718, 331)
    Me.listBoxProyectos.StyleController = Me.LayoutControl4
    Me.listBoxProyectos.TabIndex = 4
    '
    'LCGProyectos
    '
    Me.LCGProyectos.CustomizationFormText = "LCGProyectos"
    Me.LCGProyectos.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
    Me.LCGProyectos.GroupBordersVisible = False
    Me.LCGProyectos.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LCIlistBoxProyectos, Me.LCIlblDescripcionProyectos})
    Me.LCGProyectos.Location = New System.Drawing.Point(0, 0)
    Me.LCGProyectos.Name = "LCGProyectos"
    Me.LCGProyectos.Size = New System.Drawing.Size(742, 372)
    Me.LCGProyectos.Text = "LCGProyectos"
    Me.LCGProyectos.TextVisible = False
    '
    'LCIlistBoxProyectos
    '
    Me.LCIlistBoxProyectos.Control = Me.listBoxProyectos
    Me.LCIlistBoxProyectos.CustomizationFormText = "LCIlistBoxProyectos"
    Me.LCIlistBoxProyectos.Location = New System.Drawing.Point(0, 0)
    Me.LCIlistBoxProyectos.Name = "LCIlistBoxProyectos"
    Me.LCIlistBoxProyectos.Size = New System.Drawing.Size(722, 335)
    Me.LCIlistBoxProyectos.Text = "LCIlistBoxProyectos"
    Me.LCIlistBoxProyectos.TextSize = New System.Drawing.Size(0, 0)
    Me.LCIlistBoxProyectos.TextToControlDistance = 0
    Me.LCIlistBoxProyectos.TextVisible = False
    '
    'LCIlblDescripcionProyectos
    '
    Me.LCIlblDescripcionProyectos.Control = Me.lblDescripcionProyectos
    Me.LCIlblDescripcionProyectos.CustomizationFormText = "LCIlblDescripcionProyectos"
    Me.LCIlblDescripcionProyectos.Location = New System.Drawing.Point(0, 335)
    Me.LCIlblDescripcionProyectos.Name = "LCIlblDescripcionProyectos"
    Me.LCIlblDescripcionProyectos.Size = New System.Drawing.Size(722, 17)
    Me.LCIlblDescripcionProyectos.Text = "LCIlblDescripcionProyectos"
    Me.LCIlblDescripcionProyectos.TextSize = New System.Drawing.Size(0, 0)
    Me.LCIlblDescripcionProyectos.TextToControlDistance = 0
    Me.LCIlblDescripcionProyectos.TextVisible = False
    '
    'wpnAseguramientoCalidad
    '
    Me.wpnAseguramientoCalidad.Controls.Add(Me.LayoutControl5)
    Me.wpnAseguramientoCalidad.DescriptionText = "Para poder trabajar en El proyecto se requiere una licencia de aseguramiento de " &
    "calidad."
    Me.wpnAseguramientoCalidad.Name = "wpnAseguramientoCalidad"
    Me.wpnAseguramientoCalidad.Size = New System.Drawing.Size(742, 372)
    Me.wpnAseguramientoCalidad.Text = "Asignación de proyectos de las herramientas instaladas y sus licencias"
    '
    'LayoutControl5
    '
    Me.LayoutControl5.Controls.Add(Me.grdLibrerias)
    Me.LayoutControl5.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LayoutControl5.Location = New System.Drawing.Point(0, 0)
    Me.LayoutControl5.Name = "LayoutControl5"
    Me.LayoutControl5.Root = Me.LCGAseguramientoCalidad
    Me.LayoutControl5.Size = New System.Drawing.Size(742, 372)
    Me.LayoutControl5.TabIndex = 0
    Me.LayoutControl5.Text = "LayoutControl1"
    '
    'grdLibrerias
    '
    Me.grdLibrerias.Location = New System.Drawing.Point(12, 12)
    Me.grdLibrerias.MainView = Me.GridView3
    Me.grdLibrerias.Name = "grdLibrerias"
    Me.grdLibrerias.Size = New System.Drawing.Size(718, 348)
    Me.grdLibrerias.TabIndex = 4
    Me.grdLibrerias.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView3, Me.GridView9})
    '
    'GridView3
    '
    Me.GridView3.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn22, Me.GridColumn23, Me.GridColumn28, Me.GridColumn42})
    Me.GridView3.GridControl = Me.grdLibrerias
    Me.GridView3.Name = "GridView3"
    Me.GridView3.OptionsBehavior.Editable = False
    Me.GridView3.OptionsSelection.EnableAppearanceFocusedCell = False
    Me.GridView3.OptionsView.ShowGroupPanel = False
    '
    'GridColumn22
    '
    Me.GridColumn22.Caption = "Codigo"
    Me.GridColumn22.FieldName = "Codigo"
    Me.GridColumn22.Name = "GridColumn22"
    Me.GridColumn22.OptionsColumn.AllowEdit = False
    Me.GridColumn22.OptionsColumn.AllowFocus = False
    Me.GridColumn22.OptionsColumn.ReadOnly = True
    Me.GridColumn22.Visible = True
    Me.GridColumn22.VisibleIndex = 0
    '
    'GridColumn23
    '
    Me.GridColumn23.Caption = "Nombre"
    Me.GridColumn23.FieldName = "Name"
    Me.GridColumn23.Name = "GridColumn23"
    Me.GridColumn23.OptionsColumn.AllowEdit = False
    Me.GridColumn23.OptionsColumn.AllowFocus = False
    Me.GridColumn23.OptionsColumn.ReadOnly = True
    Me.GridColumn23.Visible = True
    Me.GridColumn23.VisibleIndex = 1
    '
    'GridColumn28
    '
    Me.GridColumn28.Caption = "Importado"
    Me.GridColumn28.DisplayFormat.FormatString = "Si;No"
    Me.GridColumn28.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
    Me.GridColumn28.FieldName = "Importado"
    Me.GridColumn28.Name = "GridColumn28"
    Me.GridColumn28.OptionsColumn.AllowEdit = False
    Me.GridColumn28.OptionsColumn.AllowFocus = False
    Me.GridColumn28.OptionsColumn.ReadOnly = True
    Me.GridColumn28.Visible = True
    Me.GridColumn28.VisibleIndex = 2
    '
    'GridColumn42
    '
    Me.GridColumn42.Caption = "En Proceso"
    Me.GridColumn42.FieldName = "Iniciado"
    Me.GridColumn42.Name = "GridColumn42"
    Me.GridColumn42.OptionsColumn.AllowEdit = False
    Me.GridColumn42.OptionsColumn.AllowFocus = False
    Me.GridColumn42.OptionsColumn.ReadOnly = True
    Me.GridColumn42.Visible = True
    Me.GridColumn42.VisibleIndex = 3
    '
    'GridView9
    '
    Me.GridView9.GridControl = Me.grdLibrerias
    Me.GridView9.Name = "GridView9"
    '
    'LCGAseguramientoCalidad
    '
    Me.LCGAseguramientoCalidad.CustomizationFormText = "LCGAseguramientoCalidad"
    Me.LCGAseguramientoCalidad.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
    Me.LCGAseguramientoCalidad.GroupBordersVisible = False
    Me.LCGAseguramientoCalidad.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LCIgrdLibrerias})
    Me.LCGAseguramientoCalidad.Location = New System.Drawing.Point(0, 0)
    Me.LCGAseguramientoCalidad.Name = "LCGAseguramientoCalidad"
    Me.LCGAseguramientoCalidad.Size = New System.Drawing.Size(742, 372)
    Me.LCGAseguramientoCalidad.Text = "LCGAseguramientoCalidad"
    Me.LCGAseguramientoCalidad.TextVisible = False
    '
    'LCIgrdLibrerias
    '
    Me.LCIgrdLibrerias.Control = Me.grdLibrerias
    Me.LCIgrdLibrerias.CustomizationFormText = "lci_CreateProjectXtraUserControl1"
    Me.LCIgrdLibrerias.Location = New System.Drawing.Point(0, 0)
    Me.LCIgrdLibrerias.Name = "LCIgrdLibrerias"
    Me.LCIgrdLibrerias.Size = New System.Drawing.Size(722, 352)
    Me.LCIgrdLibrerias.Text = "LCIgrdLibrerias"
    Me.LCIgrdLibrerias.TextSize = New System.Drawing.Size(0, 0)
    Me.LCIgrdLibrerias.TextToControlDistance = 0
    Me.LCIgrdLibrerias.TextVisible = False
    '
    'wpnCrearProyectos
    '
    Me.wpnCrearProyectos.Controls.Add(Me.LayoutControl2)
    Me.wpnCrearProyectos.DescriptionText = "Se definen los parámetros para crear el proyecto."
    Me.wpnCrearProyectos.Name = "wpnCrearProyectos"
    Me.wpnCrearProyectos.Size = New System.Drawing.Size(742, 372)
    Me.wpnCrearProyectos.Text = "Creación de proyectos"
    '
    'LayoutControl2
    '
    Me.LayoutControl2.Controls.Add(Me.CreateProjectXtraUserControl1)
    Me.LayoutControl2.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LayoutControl2.Location = New System.Drawing.Point(0, 0)
    Me.LayoutControl2.Name = "LayoutControl2"
    Me.LayoutControl2.Root = Me.LayoutControlGroup1
    Me.LayoutControl2.Size = New System.Drawing.Size(742, 372)
    Me.LayoutControl2.TabIndex = 0
    Me.LayoutControl2.Text = "LayoutControl1"
    '
    'CreateProjectXtraUserControl1
    '
    Me.CreateProjectXtraUserControl1.AllowSelectDatabaseCreation = False
    Me.CreateProjectXtraUserControl1.CreateDatabases = True
    Me.CreateProjectXtraUserControl1.LicenseInfo = Nothing
    Me.CreateProjectXtraUserControl1.LicenseServiceProxy = Nothing
    Me.CreateProjectXtraUserControl1.Location = New System.Drawing.Point(12, 12)
    Me.CreateProjectXtraUserControl1.Name = "CreateProjectXtraUserControl1"
    Me.CreateProjectXtraUserControl1.ProjectInfo = Nothing
    Me.CreateProjectXtraUserControl1.ReadOnly = True
    Me.CreateProjectXtraUserControl1.ShowProjectInfo = True
    Me.CreateProjectXtraUserControl1.Size = New System.Drawing.Size(718, 348)
    Me.CreateProjectXtraUserControl1.TabIndex = 4
    '
    'LayoutControlGroup1
    '
    Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
    Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
    Me.LayoutControlGroup1.GroupBordersVisible = False
    Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lci_CreateProjectXtraUserControl1})
    Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
    Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
    Me.LayoutControlGroup1.Size = New System.Drawing.Size(742, 372)
    Me.LayoutControlGroup1.Text = "LayoutControlGroup1"
    Me.LayoutControlGroup1.TextVisible = False
    '
    'lci_CreateProjectXtraUserControl1
    '
    Me.lci_CreateProjectXtraUserControl1.Control = Me.CreateProjectXtraUserControl1
    Me.lci_CreateProjectXtraUserControl1.CustomizationFormText = "lci_CreateProjectXtraUserControl1"
    Me.lci_CreateProjectXtraUserControl1.Location = New System.Drawing.Point(0, 0)
    Me.lci_CreateProjectXtraUserControl1.Name = "lci_CreateProjectXtraUserControl1"
    Me.lci_CreateProjectXtraUserControl1.Size = New System.Drawing.Size(722, 352)
    Me.lci_CreateProjectXtraUserControl1.Text = "lci_CreateProjectXtraUserControl1"
    Me.lci_CreateProjectXtraUserControl1.TextSize = New System.Drawing.Size(0, 0)
    Me.lci_CreateProjectXtraUserControl1.TextToControlDistance = 0
    Me.lci_CreateProjectXtraUserControl1.TextVisible = False
    '
    'wpnAsignarLicencias
    '
    Me.wpnAsignarLicencias.Controls.Add(Me.LayoutControl1)
    Me.wpnAsignarLicencias.DescriptionText = "Se seleccionan las bibliotecas que se van a importar."
    Me.wpnAsignarLicencias.Name = "wpnAsignarLicencias"
    Me.wpnAsignarLicencias.Size = New System.Drawing.Size(742, 372)
    Me.wpnAsignarLicencias.Text = "Selección de bibliotecas a Importar"
    '
    'LayoutControl1
    '
    Me.LayoutControl1.Controls.Add(Me.BtnImportarBibliotecas)
    Me.LayoutControl1.Controls.Add(Me.grdImportaBiblioteSeleccionada)
    Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
    Me.LayoutControl1.Name = "LayoutControl1"
    Me.LayoutControl1.Root = Me.LayoutControlGroup2
    Me.LayoutControl1.Size = New System.Drawing.Size(742, 372)
    Me.LayoutControl1.TabIndex = 0
    Me.LayoutControl1.Text = "LayoutControl1"
    '
    'BtnImportarBibliotecas
    '
    Me.BtnImportarBibliotecas.Location = New System.Drawing.Point(616, 338)
    Me.BtnImportarBibliotecas.Name = "BtnImportarBibliotecas"
    Me.BtnImportarBibliotecas.Size = New System.Drawing.Size(114, 22)
    Me.BtnImportarBibliotecas.StyleController = Me.LayoutControl1
    Me.BtnImportarBibliotecas.TabIndex = 5
    Me.BtnImportarBibliotecas.Text = "SimpleButton1"
    '
    'grdImportaBiblioteSeleccionada
    '
    Me.grdImportaBiblioteSeleccionada.Location = New System.Drawing.Point(12, 12)
    Me.grdImportaBiblioteSeleccionada.MainView = Me.GridView1
    Me.grdImportaBiblioteSeleccionada.Name = "grdImportaBiblioteSeleccionada"
    Me.grdImportaBiblioteSeleccionada.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1})
    Me.grdImportaBiblioteSeleccionada.Size = New System.Drawing.Size(718, 322)
    Me.grdImportaBiblioteSeleccionada.TabIndex = 4
    Me.grdImportaBiblioteSeleccionada.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
    '
    'GridView1
    '
    Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1, Me.GridColumn7, Me.GridColumn9, Me.GridColumn13})
    Me.GridView1.GridControl = Me.grdImportaBiblioteSeleccionada
    Me.GridView1.Name = "GridView1"
    Me.GridView1.OptionsView.ShowGroupPanel = False
    '
    'GridColumn1
    '
    Me.GridColumn1.Caption = "Codigo"
    Me.GridColumn1.FieldName = "Codigo"
    Me.GridColumn1.Name = "GridColumn1"
    Me.GridColumn1.OptionsColumn.AllowEdit = False
    Me.GridColumn1.OptionsColumn.AllowFocus = False
    Me.GridColumn1.OptionsColumn.ReadOnly = True
    Me.GridColumn1.Visible = True
    Me.GridColumn1.VisibleIndex = 0
    '
    'GridColumn7
    '
    Me.GridColumn7.Caption = "Nombre"
    Me.GridColumn7.FieldName = "Nombre"
    Me.GridColumn7.Name = "GridColumn7"
    Me.GridColumn7.OptionsColumn.AllowEdit = False
    Me.GridColumn7.OptionsColumn.AllowFocus = False
    Me.GridColumn7.OptionsColumn.ReadOnly = True
    Me.GridColumn7.Visible = True
    Me.GridColumn7.VisibleIndex = 1
    '
    'GridColumn9
    '
    Me.GridColumn9.Caption = "Código Estándar"
    Me.GridColumn9.FieldName = "CodigoEstandar"
    Me.GridColumn9.Name = "GridColumn9"
    Me.GridColumn9.OptionsColumn.AllowEdit = False
    Me.GridColumn9.OptionsColumn.AllowFocus = False
    Me.GridColumn9.OptionsColumn.ReadOnly = True
    Me.GridColumn9.Visible = True
    Me.GridColumn9.VisibleIndex = 2
    '
    'GridColumn13
    '
    Me.GridColumn13.Caption = "Importar"
    Me.GridColumn13.ColumnEdit = Me.RepositoryItemCheckEdit1
    Me.GridColumn13.FieldName = "Importar"
    Me.GridColumn13.Name = "GridColumn13"
    Me.GridColumn13.OptionsColumn.AllowEdit = False
    Me.GridColumn13.OptionsColumn.AllowFocus = False
    Me.GridColumn13.OptionsColumn.ReadOnly = True
    Me.GridColumn13.Visible = True
    Me.GridColumn13.VisibleIndex = 3
    '
    'RepositoryItemCheckEdit1
    '
    Me.RepositoryItemCheckEdit1.AutoHeight = False
    Me.RepositoryItemCheckEdit1.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style14
    Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
    Me.RepositoryItemCheckEdit1.PictureChecked = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources.ok1
    Me.RepositoryItemCheckEdit1.PictureGrayed = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources.refresh1
    Me.RepositoryItemCheckEdit1.PictureUnchecked = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources.Delete1
    '
    'LayoutControlGroup2
    '
    Me.LayoutControlGroup2.CustomizationFormText = "LayoutControlGroup2"
    Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
    Me.LayoutControlGroup2.GroupBordersVisible = False
    Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciGrdImportarLibrerias, Me.lciImportarBibliotecas, Me.EmptySpaceItem4})
    Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
    Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
    Me.LayoutControlGroup2.Size = New System.Drawing.Size(742, 372)
    Me.LayoutControlGroup2.Text = "LayoutControlGroup2"
    Me.LayoutControlGroup2.TextVisible = False
    '
    'lciGrdImportarLibrerias
    '
    Me.lciGrdImportarLibrerias.Control = Me.grdImportaBiblioteSeleccionada
    Me.lciGrdImportarLibrerias.CustomizationFormText = "lciGrdImportarLibrerias"
    Me.lciGrdImportarLibrerias.Location = New System.Drawing.Point(0, 0)
    Me.lciGrdImportarLibrerias.Name = "lciGrdImportarLibrerias"
    Me.lciGrdImportarLibrerias.Size = New System.Drawing.Size(722, 326)
    Me.lciGrdImportarLibrerias.Text = "lciGrdImportarLibrerias"
    Me.lciGrdImportarLibrerias.TextSize = New System.Drawing.Size(0, 0)
    Me.lciGrdImportarLibrerias.TextToControlDistance = 0
    Me.lciGrdImportarLibrerias.TextVisible = False
    '
    'lciImportarBibliotecas
    '
    Me.lciImportarBibliotecas.Control = Me.BtnImportarBibliotecas
    Me.lciImportarBibliotecas.CustomizationFormText = "lciImportarBibliotecas"
    Me.lciImportarBibliotecas.Location = New System.Drawing.Point(604, 326)
    Me.lciImportarBibliotecas.Name = "lciImportarBibliotecas"
    Me.lciImportarBibliotecas.Size = New System.Drawing.Size(118, 26)
    Me.lciImportarBibliotecas.Text = "lciImportarBibliotecas"
    Me.lciImportarBibliotecas.TextSize = New System.Drawing.Size(0, 0)
    Me.lciImportarBibliotecas.TextToControlDistance = 0
    Me.lciImportarBibliotecas.TextVisible = False
    '
    'EmptySpaceItem4
    '
    Me.EmptySpaceItem4.AllowHotTrack = False
    Me.EmptySpaceItem4.CustomizationFormText = "EmptySpaceItem4"
    Me.EmptySpaceItem4.Location = New System.Drawing.Point(0, 326)
    Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
    Me.EmptySpaceItem4.Size = New System.Drawing.Size(604, 26)
    Me.EmptySpaceItem4.Text = "EmptySpaceItem4"
    Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
    '
    'CC130010
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.ClientSize = New System.Drawing.Size(774, 544)
    Me.Controls.Add(Me.WizardMinetra)
    Me.Name = "CC130010"
    Me.Text = "Asistente para la asignación de licencias de proyectos"
    Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
    Me.Controls.SetChildIndex(Me.StatusMinetraXtraStatusBar, 0)
    Me.Controls.SetChildIndex(Me.WizardMinetra, 0)
    CType(Me.WizardMinetra, System.ComponentModel.ISupportInitialize).EndInit()
    Me.WizardMinetra.ResumeLayout(False)
    Me.wpnBibliotecas.ResumeLayout(False)
    CType(Me.LayoutControl6, System.ComponentModel.ISupportInitialize).EndInit()
    Me.LayoutControl6.ResumeLayout(False)
    CType(Me.listBoxCategoriasIndustriales, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LCGRootGroup, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LCI_listBoxCategoriasIndustriales, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LCIlblDescripcionCategoriasIndustriales, System.ComponentModel.ISupportInitialize).EndInit()
    Me.wpnProyectos.ResumeLayout(False)
    CType(Me.LayoutControl4, System.ComponentModel.ISupportInitialize).EndInit()
    Me.LayoutControl4.ResumeLayout(False)
    CType(Me.listBoxProyectos, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LCGProyectos, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LCIlistBoxProyectos, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LCIlblDescripcionProyectos, System.ComponentModel.ISupportInitialize).EndInit()
    Me.wpnAseguramientoCalidad.ResumeLayout(False)
    CType(Me.LayoutControl5, System.ComponentModel.ISupportInitialize).EndInit()
    Me.LayoutControl5.ResumeLayout(False)
    CType(Me.grdLibrerias, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.GridView9, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LCGAseguramientoCalidad, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LCIgrdLibrerias, System.ComponentModel.ISupportInitialize).EndInit()
    Me.wpnCrearProyectos.ResumeLayout(False)
    CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
    Me.LayoutControl2.ResumeLayout(False)
    CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lci_CreateProjectXtraUserControl1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.wpnAsignarLicencias.ResumeLayout(False)
    CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.LayoutControl1.ResumeLayout(False)
    CType(Me.grdImportaBiblioteSeleccionada, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lciGrdImportarLibrerias, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lciImportarBibliotecas, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents WizardMinetra As DevExpress.XtraWizard.WizardControl
  Friend WithEvents wpnDatosEsenciales As DevExpress.XtraWizard.WelcomeWizardPage
  Friend WithEvents wpnBibliotecas As DevExpress.XtraWizard.WizardPage
  Friend WithEvents wpnDatosEspecificos As DevExpress.XtraWizard.CompletionWizardPage
  Friend WithEvents LayoutControl6 As DevExpress.XtraLayout.LayoutControl
  Friend WithEvents LCGRootGroup As DevExpress.XtraLayout.LayoutControlGroup
  Friend WithEvents listBoxCategoriasIndustriales As DevExpress.XtraEditors.ListBoxControl
  Friend WithEvents LCI_listBoxCategoriasIndustriales As DevExpress.XtraLayout.LayoutControlItem
  Friend WithEvents lblDescripcionCategoriasBibliotecas As DevExpress.XtraEditors.LabelControl
  Friend WithEvents LCIlblDescripcionCategoriasIndustriales As DevExpress.XtraLayout.LayoutControlItem
  Friend WithEvents wpnProyectos As DevExpress.XtraWizard.WizardPage
  Friend WithEvents wpnAseguramientoCalidad As DevExpress.XtraWizard.WizardPage
  Friend WithEvents LayoutControl4 As DevExpress.XtraLayout.LayoutControl
  Friend WithEvents LCGProyectos As DevExpress.XtraLayout.LayoutControlGroup
  Friend WithEvents listBoxProyectos As DevExpress.XtraEditors.ListBoxControl
  Friend WithEvents LCIlistBoxProyectos As DevExpress.XtraLayout.LayoutControlItem
  Friend WithEvents lblDescripcionProyectos As DevExpress.XtraEditors.LabelControl
  Friend WithEvents LCIlblDescripcionProyectos As DevExpress.XtraLayout.LayoutControlItem
  Friend WithEvents LayoutControl5 As DevExpress.XtraLayout.LayoutControl
  Friend WithEvents LCGAseguramientoCalidad As DevExpress.XtraLayout.LayoutControlGroup
  Friend WithEvents grdLibrerias As DevExpress.XtraGrid.GridControl
  Friend WithEvents GridView3 As DevExpress.XtraGrid.Views.Grid.GridView
  Friend WithEvents GridView9 As DevExpress.XtraGrid.Views.Grid.GridView
  Friend WithEvents LCIgrdLibrerias As DevExpress.XtraLayout.LayoutControlItem
  Friend WithEvents GridColumn22 As DevExpress.XtraGrid.Columns.GridColumn
  Friend WithEvents GridColumn23 As DevExpress.XtraGrid.Columns.GridColumn
  Friend WithEvents GridColumn28 As DevExpress.XtraGrid.Columns.GridColumn
  Friend WithEvents GridColumn42 As DevExpress.XtraGrid.Columns.GridColumn
  Friend WithEvents wpnCrearProyectos As DevExpress.XtraWizard.WizardPage
  Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
  Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
  Friend WithEvents CreateProjectXtraUserControl1 As Global.LORVAVEX.MINETRA.WinForms.Chk_Net.Controls.CreateProjectXtraUserControl
  Friend WithEvents lci_CreateProjectXtraUserControl1 As DevExpress.XtraLayout.LayoutControlItem
  Friend WithEvents wpnAsignarLicencias As DevExpress.XtraWizard.WizardPage
  Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
  Friend WithEvents grdImportaBiblioteSeleccionada As DevExpress.XtraGrid.GridControl
  Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
  Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
  Friend WithEvents lciGrdImportarLibrerias As DevExpress.XtraLayout.LayoutControlItem
  Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
  Friend WithEvents GridColumn7 As DevExpress.XtraGrid.Columns.GridColumn
  Friend WithEvents GridColumn9 As DevExpress.XtraGrid.Columns.GridColumn
  Friend WithEvents GridColumn13 As DevExpress.XtraGrid.Columns.GridColumn
  Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
  Friend WithEvents BtnImportarBibliotecas As DevExpress.XtraEditors.SimpleButton
  Friend WithEvents lciImportarBibliotecas As DevExpress.XtraLayout.LayoutControlItem
  Friend WithEvents EmptySpaceItem4 As DevExpress.XtraLayout.EmptySpaceItem
End Class
