Imports DevExpress.XtraEditors
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Controls

Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class xCNC240010
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim CLS_LicenseServiceProxy2 As LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy = New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy()
        Me.btn_valida = New DevExpress.XtraEditors.SimpleButton()
        Me.btn_gravar = New DevExpress.XtraEditors.SimpleButton()
        Me.lblRegistrationCode = New DevExpress.XtraEditors.LabelControl()
        Me.dxValidation = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        Me.lblEstadoRegistro = New DevExpress.XtraEditors.LabelControl()
        Me.ValidateSatelliteSerialKeyXtraUserControl1 = New LORVAVEX.MINETRA.WinForms.Chk_Net.Controls.ValidateSatelliteSerialKeyXtraUserControl()
        CType(Me.dxValidation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_valida
        '
        Me.btn_valida.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_valida.Image = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Icons.ico_Validate_16
        Me.btn_valida.Location = New System.Drawing.Point(151, 78)
        Me.btn_valida.Name = "btn_valida"
        Me.btn_valida.Size = New System.Drawing.Size(75, 23)
        Me.btn_valida.TabIndex = 16
        Me.btn_valida.Text = "&Continuar"
        '
        'btn_gravar
        '
        Me.btn_gravar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_gravar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_gravar.Image = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources.Icons.ico_cancel_16
        Me.btn_gravar.Location = New System.Drawing.Point(232, 78)
        Me.btn_gravar.Name = "btn_gravar"
        Me.btn_gravar.Size = New System.Drawing.Size(75, 23)
        Me.btn_gravar.TabIndex = 17
        Me.btn_gravar.Text = "Sair"
        '
        'lblRegistrationCode
        '
        Me.lblRegistrationCode.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRegistrationCode.Location = New System.Drawing.Point(117, 4)
        Me.lblRegistrationCode.Name = "lblRegistrationCode"
        Me.lblRegistrationCode.Size = New System.Drawing.Size(76, 13)
        Me.lblRegistrationCode.TabIndex = 18
        Me.lblRegistrationCode.Text = "RG 1234-5678"
        '
        'dxValidation
        '
        Me.dxValidation.ContainerControl = Me
        '
        'lblEstadoRegistro
        '
        Me.lblEstadoRegistro.Location = New System.Drawing.Point(13, 4)
        Me.lblEstadoRegistro.Name = "lblEstadoRegistro"
        Me.lblEstadoRegistro.Size = New System.Drawing.Size(100, 13)
        Me.lblEstadoRegistro.TabIndex = 19
        Me.lblEstadoRegistro.Text = "Código de Registro:"
        '
        'ValidateSatelliteSerialKeyXtraUserControl1
        '
        CLS_LicenseServiceProxy2.ActiveService = LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy.eActiveService.CNCLic
        Me.ValidateSatelliteSerialKeyXtraUserControl1.ExpirationDate = New Date(CType(0, Long))
        Me.ValidateSatelliteSerialKeyXtraUserControl1.IsValid = False
        Me.ValidateSatelliteSerialKeyXtraUserControl1.LicenseServiceProxy = CLS_LicenseServiceProxy2
        Me.ValidateSatelliteSerialKeyXtraUserControl1.Location = New System.Drawing.Point(9, 16)
        Me.ValidateSatelliteSerialKeyXtraUserControl1.Name = "ValidateSatelliteSerialKeyXtraUserControl1"
        Me.ValidateSatelliteSerialKeyXtraUserControl1.ProductUrl = Nothing
        Me.ValidateSatelliteSerialKeyXtraUserControl1.ProgramCode = Nothing
        Me.ValidateSatelliteSerialKeyXtraUserControl1.SerialKey = ""
        Me.ValidateSatelliteSerialKeyXtraUserControl1.Size = New System.Drawing.Size(301, 55)
        Me.ValidateSatelliteSerialKeyXtraUserControl1.TabIndex = 20
        '
        'xCNC240010
        '
        Me.AcceptButton = Me.btn_valida
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_gravar
        Me.ClientSize = New System.Drawing.Size(318, 109)
        Me.Controls.Add(Me.ValidateSatelliteSerialKeyXtraUserControl1)
        Me.Controls.Add(Me.btn_gravar)
        Me.Controls.Add(Me.btn_valida)
        Me.Controls.Add(Me.lblEstadoRegistro)
        Me.Controls.Add(Me.lblRegistrationCode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "xCNC240010"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Activação do produto"
        CType(Me.dxValidation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_valida As SimpleButton
    Friend WithEvents btn_gravar As SimpleButton
    Friend WithEvents lblRegistrationCode As LabelControl
    Friend WithEvents dxValidation As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
    Friend WithEvents lblEstadoRegistro As LabelControl
    Friend WithEvents ValidateSatelliteSerialKeyXtraUserControl1 As ValidateSatelliteSerialKeyXtraUserControl
End Class
End Namespace
