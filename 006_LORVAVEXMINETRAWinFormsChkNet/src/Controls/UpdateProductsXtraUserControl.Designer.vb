Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateProductsXtraUserControl
    Inherits DevExpress.XtraEditors.XtraUserControl

    'Descartar reemplazos de UserControl para limpiar la lista de componentes.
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
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpdateProductsXtraUserControl))
        Me.GridView_ProductsWithLicense = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn6 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn7 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn8 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn10 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn9 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn_StatusLicense = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridControl_Main = New DevExpress.XtraGrid.GridControl()
        Me.GridView_Projects = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn_StatusProject = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn_StatusProductInProject = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemImageComboBox_StatusLicense = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.RepositoryItemImageComboBox_StatusProductInProject = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        CType(Me.GridView_ProductsWithLicense, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView_Projects, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageComboBox_StatusLicense, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageComboBox_StatusProductInProject, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridView_ProductsWithLicense
        '
        Me.GridView_ProductsWithLicense.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1, Me.GridColumn6, Me.GridColumn7, Me.GridColumn8, Me.GridColumn10, Me.GridColumn9, Me.GridColumn_StatusLicense})
        Me.GridView_ProductsWithLicense.GridControl = Me.GridControl_Main
        Me.GridView_ProductsWithLicense.Name = "GridView_ProductsWithLicense"
        Me.GridView_ProductsWithLicense.OptionsBehavior.AutoExpandAllGroups = True
        Me.GridView_ProductsWithLicense.OptionsView.ShowGroupPanel = False
        Me.GridView_ProductsWithLicense.OptionsView.ShowIndicator = False
        '
        'GridColumn1
        '
        Me.GridColumn1.Caption = "Proyecto"
        Me.GridColumn1.FieldName = "GridColumn_ProjectName"
        Me.GridColumn1.Name = "GridColumn1"
        '
        'GridColumn6
        '
        Me.GridColumn6.Caption = "Producto"
        Me.GridColumn6.FieldName = "Name"
        Me.GridColumn6.Name = "GridColumn6"
        Me.GridColumn6.Visible = True
        Me.GridColumn6.VisibleIndex = 0
        Me.GridColumn6.Width = 107
        '
        'GridColumn7
        '
        Me.GridColumn7.Caption = "Estado"
        Me.GridColumn7.FieldName = "GridColumn_StatusProduct"
        Me.GridColumn7.Name = "GridColumn7"
        '
        'GridColumn8
        '
        Me.GridColumn8.Caption = "Fecha Modificación"
        Me.GridColumn8.FieldName = "ExpirationDate"
        Me.GridColumn8.Name = "GridColumn8"
        Me.GridColumn8.Visible = True
        Me.GridColumn8.VisibleIndex = 1
        Me.GridColumn8.Width = 60
        '
        'GridColumn10
        '
        Me.GridColumn10.Caption = "Versión"
        Me.GridColumn10.FieldName = "Version"
        Me.GridColumn10.Name = "GridColumn10"
        Me.GridColumn10.Visible = True
        Me.GridColumn10.VisibleIndex = 2
        Me.GridColumn10.Width = 60
        '
        'GridColumn9
        '
        Me.GridColumn9.Caption = "Editado"
        Me.GridColumn9.FieldName = "GridColumn_ModifiedVersion"
        Me.GridColumn9.Name = "GridColumn9"
        Me.GridColumn9.Visible = True
        Me.GridColumn9.VisibleIndex = 3
        Me.GridColumn9.Width = 125
        '
        'GridColumn_StatusLicense
        '
        Me.GridColumn_StatusLicense.Caption = "Lic. Producto"
        Me.GridColumn_StatusLicense.FieldName = "GridColumn_StatusProductLicense"
        Me.GridColumn_StatusLicense.Name = "GridColumn_StatusLicense"
        Me.GridColumn_StatusLicense.Visible = True
        Me.GridColumn_StatusLicense.VisibleIndex = 4
        Me.GridColumn_StatusLicense.Width = 130
        '
        'GridControl_Main
        '
        Me.GridControl_Main.Dock = System.Windows.Forms.DockStyle.Fill
        GridLevelNode1.LevelTemplate = Me.GridView_ProductsWithLicense
        GridLevelNode1.RelationName = "Level_ProductsWithLicense"
        Me.GridControl_Main.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.GridControl_Main.Location = New System.Drawing.Point(0, 0)
        Me.GridControl_Main.MainView = Me.GridView_Projects
        Me.GridControl_Main.Name = "GridControl_Main"
        Me.GridControl_Main.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemImageComboBox_StatusLicense, Me.RepositoryItemImageComboBox_StatusProductInProject})
        Me.GridControl_Main.ShowOnlyPredefinedDetails = True
        Me.GridControl_Main.Size = New System.Drawing.Size(472, 281)
        Me.GridControl_Main.TabIndex = 0
        Me.GridControl_Main.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView_Projects, Me.GridView_ProductsWithLicense})
        '
        'GridView_Projects
        '
        Me.GridView_Projects.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn2, Me.GridColumn3, Me.GridColumn4, Me.GridColumn5, Me.GridColumn_StatusProject, Me.GridColumn_StatusProductInProject})
        Me.GridView_Projects.GridControl = Me.GridControl_Main
        Me.GridView_Projects.GroupCount = 1
        Me.GridView_Projects.Name = "GridView_Projects"
        Me.GridView_Projects.OptionsBehavior.AutoExpandAllGroups = True
        Me.GridView_Projects.OptionsDetail.ShowDetailTabs = False
        Me.GridView_Projects.OptionsSelection.MultiSelect = True
        Me.GridView_Projects.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.GridView_Projects.OptionsView.ShowGroupPanel = False
        Me.GridView_Projects.OptionsView.ShowIndicator = False
        Me.GridView_Projects.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn4, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'GridColumn2
        '
        Me.GridColumn2.Caption = "Proyecto"
        Me.GridColumn2.FieldName = "Nombre"
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.Visible = True
        Me.GridColumn2.VisibleIndex = 0
        '
        'GridColumn3
        '
        Me.GridColumn3.Caption = "Estado"
        Me.GridColumn3.FieldName = "GridColumn_ProductInProject"
        Me.GridColumn3.Name = "GridColumn3"
        Me.GridColumn3.Visible = True
        Me.GridColumn3.VisibleIndex = 1
        Me.GridColumn3.Width = 100
        '
        'GridColumn4
        '
        Me.GridColumn4.Caption = "Serial"
        Me.GridColumn4.FieldName = "LicenseSerial"
        Me.GridColumn4.Name = "GridColumn4"
        Me.GridColumn4.Visible = True
        Me.GridColumn4.VisibleIndex = 2
        '
        'GridColumn5
        '
        Me.GridColumn5.Caption = "Máquina"
        Me.GridColumn5.FieldName = "EstuderServer"
        Me.GridColumn5.Name = "GridColumn5"
        Me.GridColumn5.Visible = True
        Me.GridColumn5.VisibleIndex = 2
        Me.GridColumn5.Width = 80
        '
        'GridColumn_StatusProject
        '
        Me.GridColumn_StatusProject.Caption = "Estado Proyecto"
        Me.GridColumn_StatusProject.FieldName = "GridColumn_StatusProjectInProject"
        Me.GridColumn_StatusProject.Name = "GridColumn_StatusProject"
        Me.GridColumn_StatusProject.Visible = True
        Me.GridColumn_StatusProject.VisibleIndex = 3
        Me.GridColumn_StatusProject.Width = 110
        '
        'GridColumn_StatusProductInProject
        '
        Me.GridColumn_StatusProductInProject.Caption = "Productos En Proyecto"
        Me.GridColumn_StatusProductInProject.FieldName = "GridColumn_ProductInProject"
        Me.GridColumn_StatusProductInProject.Name = "GridColumn_StatusProductInProject"
        Me.GridColumn_StatusProductInProject.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
        Me.GridColumn_StatusProductInProject.Visible = True
        Me.GridColumn_StatusProductInProject.VisibleIndex = 4
        Me.GridColumn_StatusProductInProject.Width = 105
        '
        'RepositoryItemImageComboBox_StatusLicense
        '
        Me.RepositoryItemImageComboBox_StatusLicense.AutoHeight = False
        Me.RepositoryItemImageComboBox_StatusLicense.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox_StatusLicense.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.RepositoryItemImageComboBox_StatusLicense.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 0, 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 1, 1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 2, 2), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 3, 3), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 4, 4)})
        Me.RepositoryItemImageComboBox_StatusLicense.LargeImages = Me.ImageCollection1
        Me.RepositoryItemImageComboBox_StatusLicense.Name = "RepositoryItemImageComboBox_StatusLicense"
        Me.RepositoryItemImageComboBox_StatusLicense.SmallImages = Me.ImageCollection1
        '
        'ImageCollection1
        '
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection1.Images.SetKeyName(0, "ee.png")
        Me.ImageCollection1.InsertImage(Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources.aa, "aa", GetType(Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources), 1)
        Me.ImageCollection1.Images.SetKeyName(1, "aa")
        Me.ImageCollection1.InsertImage(Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources.cc, "cc", GetType(Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources), 2)
        Me.ImageCollection1.Images.SetKeyName(2, "cc")
        Me.ImageCollection1.InsertImage(Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources.dd, "dd", GetType(Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources), 3)
        Me.ImageCollection1.Images.SetKeyName(3, "dd")
        Me.ImageCollection1.InsertImage(Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources.be, "be", GetType(Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Resources), 4)
        Me.ImageCollection1.Images.SetKeyName(4, "be")
        '
        'RepositoryItemImageComboBox_StatusProductInProject
        '
        Me.RepositoryItemImageComboBox_StatusProductInProject.AutoHeight = False
        Me.RepositoryItemImageComboBox_StatusProductInProject.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox_StatusProductInProject.Name = "RepositoryItemImageComboBox_StatusProductInProject"
        '
        'UpdateProductsXtraUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GridControl_Main)
        Me.Name = "UpdateProductsXtraUserControl"
        Me.Size = New System.Drawing.Size(472, 281)
        CType(Me.GridView_ProductsWithLicense, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl_Main, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView_Projects, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageComboBox_StatusLicense, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageComboBox_StatusProductInProject, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GridControl_Main As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView_Projects As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridView_ProductsWithLicense As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn6 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn7 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn8 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn10 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn9 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn_StatusProject As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemImageComboBox_StatusLicense As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Private WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents GridColumn_StatusLicense As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemImageComboBox_StatusProductInProject As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents GridColumn_StatusProductInProject As DevExpress.XtraGrid.Columns.GridColumn
End Class
End Namespace
