<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplashForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private _titleLabel As System.Windows.Forms.Label
    Private _messageLabel As System.Windows.Forms.Label
    Private _rootTable As System.Windows.Forms.TableLayoutPanel
    Private _contentTable As System.Windows.Forms.TableLayoutPanel
    Private components As System.ComponentModel.IContainer
    Public WithEvents lblInfo As Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager =
            New System.ComponentModel.ComponentResourceManager(GetType(SplashForm))
        Me.SetRootTable(New System.Windows.Forms.TableLayoutPanel())
        Me.SetContentTable(New System.Windows.Forms.TableLayoutPanel())
        Me.SetMessageLabel(New System.Windows.Forms.Label())
        lblInfo = New System.Windows.Forms.Label()
        Me.SetTitleLabel(New System.Windows.Forms.Label())
        Me.GetRootTable().SuspendLayout()
        Me.GetContentTable().SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.GetRootTable().BackgroundImage = CType(resources.GetObject("TableLayoutPanel1.BackgroundImage"), System.Drawing.Image)
        Me.GetRootTable().BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.GetRootTable().ColumnCount = 2
        Me.GetRootTable().ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 47.0!))
        Me.GetRootTable().ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 296.0!))
        Me.GetRootTable().Controls.Add(Me.GetContentTable(), 1, 1)
        Me.GetRootTable().Controls.Add(Me.GetTitleLabel(), 1, 0)
        Me.GetRootTable().Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetRootTable().Location = New System.Drawing.Point(0, 0)
        Me.GetRootTable().Name = "TableLayoutPanel1"
        Me.GetRootTable().RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 184.0!))
        Me.GetRootTable().RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.GetRootTable().Size = New System.Drawing.Size(496, 303)
        Me.GetRootTable().TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.GetContentTable().Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GetContentTable().BackColor = System.Drawing.Color.Transparent
        Me.GetContentTable().ColumnCount = 1
        Me.GetContentTable().ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 435.0!))
        Me.GetContentTable().ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 142.0!))
        Me.GetContentTable().Controls.Add(Me.GetMessageLabel(), 0, 1)
        Me.GetContentTable().Controls.Add(lblInfo, 0, 0)
        Me.GetContentTable().Location = New System.Drawing.Point(54, 188)
        Me.GetContentTable().Name = "TableLayoutPanel2"
        Me.GetContentTable().RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.GetContentTable().RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.GetContentTable().Size = New System.Drawing.Size(435, 110)
        Me.GetContentTable().TabIndex = 1
        '
        'Label2
        '
        Me.GetMessageLabel().Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GetMessageLabel().BackColor = System.Drawing.Color.Transparent
        Me.GetMessageLabel().Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetMessageLabel().ForeColor = System.Drawing.Color.Black
        Me.GetMessageLabel().Location = New System.Drawing.Point(3, 68)
        Me.GetMessageLabel().Name = "Label2"
        Me.GetMessageLabel().Size = New System.Drawing.Size(429, 29)
        Me.GetMessageLabel().TabIndex = 2
        Me.GetMessageLabel().Text = "Proceso Iniciado. Por favor, tenga paciencia. "
        '
        'lblInfo
        '
        lblInfo.Anchor = System.Windows.Forms.AnchorStyles.None
        lblInfo.BackColor = System.Drawing.Color.Transparent
        lblInfo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblInfo.ForeColor = System.Drawing.Color.Black
        lblInfo.Location = New System.Drawing.Point(52, 17)
        lblInfo.Name = "lblInfo"
        lblInfo.Size = New System.Drawing.Size(330, 20)
        lblInfo.TabIndex = 1
        lblInfo.Text = "Preparando, recolectando datos, por favor, espere..."
        lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.GetTitleLabel().Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GetTitleLabel().BackColor = System.Drawing.Color.Transparent
        Me.GetTitleLabel().Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetTitleLabel().ForeColor = System.Drawing.Color.LightSkyBlue
        Me.GetTitleLabel().Location = New System.Drawing.Point(148, 0)
        Me.GetTitleLabel().Name = "Label1"
        Me.GetTitleLabel().Size = New System.Drawing.Size(247, 184)
        Me.GetTitleLabel().TabIndex = 0
        Me.GetTitleLabel().TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'SP100011
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(496, 303)
        Me.ControlBox = False
        Me.Controls.Add(Me.GetRootTable())
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SP100011"
        Me.Opacity = 0.8R
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GetRootTable().ResumeLayout(False)
        Me.GetContentTable().ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
