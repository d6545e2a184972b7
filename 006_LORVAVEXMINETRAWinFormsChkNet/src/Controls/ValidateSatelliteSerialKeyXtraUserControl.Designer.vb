Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ValidateSatelliteSerialKeyXtraUserControl
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.Ln_Instructions = New System.Windows.Forms.LinkLabel()
        Me.lbl_InvalidSatelliteSerialKeyMessage = New DevExpress.XtraEditors.LabelControl()
        Me.txt_Key = New DevExpress.XtraEditors.TextEdit()
        Me.pic_Error = New DevExpress.XtraEditors.PictureEdit()
        Me.validationProvider = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider()
        CType(Me.txt_Key.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_Error.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.validationProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Ln_Instructions
        '
        Me.Ln_Instructions.AutoSize = True
        Me.Ln_Instructions.Location = New System.Drawing.Point(21, 33)
        Me.Ln_Instructions.Name = "Ln_Instructions"
        Me.Ln_Instructions.Size = New System.Drawing.Size(189, 13)
        Me.Ln_Instructions.TabIndex = 30
        Me.Ln_Instructions.TabStop = True
        Me.Ln_Instructions.Text = "How to use this feature click on this link"
        '
        'lbl_InvalidSatelliteSerialKeyMessage
        '
        Me.lbl_InvalidSatelliteSerialKeyMessage.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_InvalidSatelliteSerialKeyMessage.Appearance.ForeColor = System.Drawing.Color.Red
        Me.lbl_InvalidSatelliteSerialKeyMessage.Location = New System.Drawing.Point(12, 13)
        Me.lbl_InvalidSatelliteSerialKeyMessage.Name = "lbl_InvalidSatelliteSerialKeyMessage"
        Me.lbl_InvalidSatelliteSerialKeyMessage.Size = New System.Drawing.Size(59, 13)
        Me.lbl_InvalidSatelliteSerialKeyMessage.TabIndex = 29
        Me.lbl_InvalidSatelliteSerialKeyMessage.Text = "Serial Key"
        '
        'txt_Key
        '
        Me.txt_Key.Location = New System.Drawing.Point(77, 10)
        Me.txt_Key.Name = "txt_Key"
        Me.txt_Key.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_Key.Properties.Mask.EditMask = "AAAA-AAAA-AAAA-AAAA"
        Me.txt_Key.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.txt_Key.Properties.MaxLength = 19
        Me.txt_Key.Size = New System.Drawing.Size(183, 20)
        Me.txt_Key.TabIndex = 27
        Me.txt_Key.EditValue = Global.m.q()
        '
        'pic_Error
        '
        Me.pic_Error.Location = New System.Drawing.Point(266, 7)
        Me.pic_Error.Name = "pic_Error"
        Me.pic_Error.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pic_Error.Properties.Appearance.Options.UseBackColor = True
        Me.pic_Error.Size = New System.Drawing.Size(26, 23)
        Me.pic_Error.TabIndex = 28
        Me.pic_Error.Visible = False
        '
        'validationProvider
        '
        Me.validationProvider.ContainerControl = Me
        '
        'ValidateSatelliteSerialKeyXtraUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Ln_Instructions)
        Me.Controls.Add(Me.lbl_InvalidSatelliteSerialKeyMessage)
        Me.Controls.Add(Me.txt_Key)
        Me.Controls.Add(Me.pic_Error)
        Me.Name = "ValidateSatelliteSerialKeyXtraUserControl"
        Me.Size = New System.Drawing.Size(301, 55)
        CType(Me.txt_Key.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_Error.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.validationProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Ln_Instructions As LinkLabel
    Friend WithEvents lbl_InvalidSatelliteSerialKeyMessage As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txt_Key As DevExpress.XtraEditors.TextEdit
    Friend WithEvents pic_Error As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents validationProvider As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider

End Class
End Namespace
