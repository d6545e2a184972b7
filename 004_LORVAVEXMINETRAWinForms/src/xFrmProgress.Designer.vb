Imports LORVAVEX.EVRERA.Data
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class xFrmProgress
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ProgressBarControl1 = New DevExpress.XtraEditors.ProgressBarControl()
        Me.LblTitulo = New DevExpress.XtraEditors.LabelControl()
        Me.LblEstado = New DevExpress.XtraEditors.LabelControl()
        Me.LblPorcentaje = New DevExpress.XtraEditors.LabelControl()
        CType(Me.ProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProgressBarControl1
        '
        Me.ProgressBarControl1.Location = New System.Drawing.Point(12, 27)
        Me.ProgressBarControl1.Name = "ProgressBarControl1"
        Me.ProgressBarControl1.Size = New System.Drawing.Size(434, 18)
        Me.ProgressBarControl1.TabIndex = 0
        '
        'LblTitulo
        '
        Me.LblTitulo.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitulo.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LblTitulo.Appearance.Options.UseFont = True
        Me.LblTitulo.Appearance.Options.UseForeColor = True
        Me.LblTitulo.Appearance.Options.UseTextOptions = True
        Me.LblTitulo.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LblTitulo.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.LblTitulo.Location = New System.Drawing.Point(12, 51)
        Me.LblTitulo.Name = "LblTitulo"
        Me.LblTitulo.Size = New System.Drawing.Size(434, 17)
        Me.LblTitulo.TabIndex = 1
        '
        'LblEstado
        '
        Me.LblEstado.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblEstado.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LblEstado.Appearance.Options.UseFont = True
        Me.LblEstado.Appearance.Options.UseForeColor = True
        Me.LblEstado.Location = New System.Drawing.Point(12, 8)
        Me.LblEstado.Name = "LblEstado"
        Me.LblEstado.Size = New System.Drawing.Size(17, 13)
        Me.LblEstado.TabIndex = 2
        Me.LblEstado.Text = "..."
        '
        'LblPorcentaje
        '
        Me.LblPorcentaje.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPorcentaje.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.LblPorcentaje.Appearance.Options.UseFont = True
        Me.LblPorcentaje.Appearance.Options.UseForeColor = True
        Me.LblPorcentaje.Location = New System.Drawing.Point(417, 8)
        Me.LblPorcentaje.Name = "LblPorcentaje"
        Me.LblPorcentaje.Size = New System.Drawing.Size(29, 13)
        Me.LblPorcentaje.TabIndex = 3
        Me.LblPorcentaje.Text = "100%"
        '
        'xFrmProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(462, 74)
        Me.ControlBox = False
        Me.Controls.Add(Me.LblPorcentaje)
        Me.Controls.Add(Me.LblEstado)
        Me.Controls.Add(Me.LblTitulo)
        Me.Controls.Add(Me.ProgressBarControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "xFrmProgress"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Progreso"
        CType(Me.ProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblTitulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblEstado As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblPorcentaje As DevExpress.XtraEditors.LabelControl
    Public WithEvents ProgressBarControl1 As DevExpress.XtraEditors.ProgressBarControl
End Class
