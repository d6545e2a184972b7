' A dialog in which a radio group chooses between two options, where only the second option
' enables an embedded serial-key validation control. The proxy and serial key properties pass
' straight through to that control. LimitarDemo, read once at load, can lock the dialog into the
' second option. Accepting closes with OK only after validation passes.
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy.eActiveService

Namespace Forms
Public Class xCNC250010

#Region "Constructor"
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
    End Sub
#End Region

#Region "Propiedades"
    ''' <summary>
    ''' No value is stored in the form itself, so reads return whatever the embedded control
    ''' currently holds.
    ''' </summary>
    Public Property LicenseServiceProxy() As CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy
        Get
            Return ValidateSatelliteSerialKeyXtraUserControl1.LicenseServiceProxy
        End Get
        Set(ByVal Value As CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy)
            ValidateSatelliteSerialKeyXtraUserControl1.LicenseServiceProxy = Value
        End Set
    End Property
    Public Property SerialKey() As String
        Get
            Return ValidateSatelliteSerialKeyXtraUserControl1.SerialKey
        End Get
        Set(ByVal Value As String)
            ValidateSatelliteSerialKeyXtraUserControl1.SerialKey = Value
        End Set
    End Property
    ''' <summary>
    ''' This is read only in the Load handler, so it must be set before the form is shown.
    ''' </summary>
    Public Property LimitarDemo As Boolean
#End Region

#Region "Metodos"
    ''' <summary>
    ''' Any other index, such as -1 when nothing is selected, leaves the control's Enabled state
    ''' unchanged.
    ''' </summary>
    Private Sub RadioGroup1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioGroup1.SelectedIndexChanged
        Select Case RadioGroup1.SelectedIndex
            Case 0
                ValidateSatelliteSerialKeyXtraUserControl1.Enabled = False
            Case 1
                ValidateSatelliteSerialKeyXtraUserControl1.Enabled = True
        End Select

    End Sub
    Private Sub AcceptSimpleButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcceptSimpleButton.Click
        ' The flag acts as a reentrancy guard that ignores clicks while one is being handled, and
        ' Finally restores it even after an exception.
        If bEnableEvents Then
            bEnableEvents = False
            Try

                SetProgramMessage("Samos...")
                ' An invalid key throws instead of returning False, so the Catch shows the message
                ' and the dialog stays open.
                If ValidarControles() Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If

            Catch ex As Exception : MessageBox.Show(ex.Message)
            Finally
                SetProgramMessage(String.Empty)
                Cursor = System.Windows.Forms.Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub

    Private Sub xCNC250010_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' bStart makes this setup run once even if Load is raised again.
        If bStart Then
            bStart = False
            Cursor = System.Windows.Forms.Cursors.WaitCursor
            FormNameBarStaticItem.Caption = Me.Name
            If bEnableEvents Then
                bEnableEvents = False
                Try
                    If LimitarDemo Then
                        RadioGroup1.Properties.Items(0).Enabled = False
                        ' This raises SelectedIndexChanged, whose handler does not check
                        ' bEnableEvents, so the key control becomes enabled.
                        RadioGroup1.SelectedIndex = 1
                    End If
                    SetProgramMessage("Samos...")

                Catch ex As Exception : MessageBox.Show(ex.Message)
                Finally
                    SetProgramMessage(String.Empty)
                    Cursor = System.Windows.Forms.Cursors.Default
                    bEnableEvents = True
                End Try
            End If
        End If
    End Sub

    Private Function ValidarControles() As Boolean
        ' Index 0, or any index other than 1, returns True without any check.
        Select Case RadioGroup1.SelectedIndex
            Case 0

            Case 1
                If Not ValidateSatelliteSerialKeyXtraUserControl1.IsValid Then Throw New Exception("La llave ingresada es inválida")
        End Select
        Return True
    End Function
#End Region

End Class
End Namespace
