' Hosts an embedded user control in a dialog and passes the program code, license proxy, validity
' flag and product URL straight through to it, so that state lives in the control. The program
' code also shows on a label. Clicking the button calls the control's RegisterSerialKey with the
' form's ProjectId, and on success the dialog closes with DialogResult.OK.
Imports DevExpress.XtraVerticalGrid.Rows
Imports System.Drawing.Design
Imports DevExpress.XtraVerticalGrid
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports LORVAVEX.MINETRA.CoreToolset.Chk_Net.Operations
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Controls
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer

Namespace Forms
Public Class xCNC240010

    ''' <summary>
    ''' Setting this updates the label and the embedded control, so both show the same value.
    ''' </summary>
    Public Property ProgramCode() As String
        Get
            Return lblRegistrationCode.Text
        End Get
        Set(ByVal value As String)
            lblRegistrationCode.Text = value
            ValidateSatelliteSerialKeyXtraUserControl1.ProgramCode = value
        End Set
    End Property

    Public Property LicenseServiceProxy As CLS_LicenseServiceProxy
        Get
            Return ValidateSatelliteSerialKeyXtraUserControl1.LicenseServiceProxy
        End Get
        Set(value As CLS_LicenseServiceProxy)
            ValidateSatelliteSerialKeyXtraUserControl1.LicenseServiceProxy = value
        End Set
    End Property

    Public Property IsValid As Boolean
        Get
            Return ValidateSatelliteSerialKeyXtraUserControl1.IsValid
        End Get
        Set(value As Boolean)
            ValidateSatelliteSerialKeyXtraUserControl1.IsValid = value
        End Set
    End Property

    ''' <summary>
    ''' Kept only on the form and passed to RegisterSerialKey on click; it stays 0 if never set.
    ''' </summary>
    Public Property ProjectId As Integer

    Public Property ProductUrl As String
        Get
            Return ValidateSatelliteSerialKeyXtraUserControl1.ProductUrl
        End Get
        Set(value As String)
            ValidateSatelliteSerialKeyXtraUserControl1.ProductUrl = value
        End Set
    End Property

    Private Sub RG_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub btn_gravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_valida.Click


        ' On a False result no DialogResult is set and the dialog stays open, so the user can try
        ' again.
        If ValidateSatelliteSerialKeyXtraUserControl1.RegisterSerialKey(ProjectId) Then

            DialogResult = DialogResult.OK
            Close()

        End If


    End Sub

    Private Sub SetProgramMessage(msg As String)
        ' If no enclosing form of this type is found, the message is silently dropped.
        Dim form As eBookGeneralRibbonForm = TryCast(FindForm(), eBookGeneralRibbonForm)
        If form IsNot Nothing Then form.SetProgramMessage(msg)

    End Sub


End Class
End Namespace
