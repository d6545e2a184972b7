Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class xCNC290010
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'Required by the Windows Form Designer
    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer
    Friend WithEvents VGC_VentanaRevision As DevExpress.XtraVerticalGrid.VGridControl
    Friend WithEvents BBI_btnVerCambios As DevExpress.XtraBars.BarButtonItem

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(xCNC290010))
        Me.VGC_VentanaRevision = New DevExpress.XtraVerticalGrid.VGridControl()
        Me.BBI_btnVerCambios = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VGC_VentanaRevision, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBI_btnVerCambios})
        Me.RibbonControl.MaxItemId = 10
        Me.RibbonControl.Size = New System.Drawing.Size(780, 49)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.VGC_VentanaRevision)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 49)
        Me.ClientPanel.Size = New System.Drawing.Size(780, 502)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "delete_16x16.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "debug_report_16x16.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "sortidatransparente5.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "viewcontent_16x16.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(4, "elzip.gif")
        '
        'VGC_VentanaRevision
        '
        Me.VGC_VentanaRevision.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VGC_VentanaRevision.Location = New System.Drawing.Point(0, 0)
        Me.VGC_VentanaRevision.Name = "VGC_VentanaRevision"
        Me.VGC_VentanaRevision.Size = New System.Drawing.Size(780, 502)
        Me.VGC_VentanaRevision.TabIndex = 0
        '
        'BBI_btnVerCambios
        '
        Me.BBI_btnVerCambios.Id = 9
        Me.BBI_btnVerCambios.Name = "BBI_btnVerCambios"
        '
        'xCNC290010
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(780, 582)
        Me.FechaCreacionFormulario = New Date(2019, 12, 2, 13, 50, 57, 0)
        Me.FechaModificacionFormulario = New Date(2019, 12, 2, 13, 51, 2, 0)
        Me.KeyPreview = True
        Me.Name = "xCNC290010"
        Me.ProgramadorAutor = "Autor Ejemplo"
        Me.ProgramadorUltimaModificación = "Autor Ejemplo"
        Me.Text = "Cambios en Versiones"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VGC_VentanaRevision, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
