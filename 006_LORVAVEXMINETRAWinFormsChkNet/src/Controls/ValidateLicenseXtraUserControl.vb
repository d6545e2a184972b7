' Checks a license key typed into a WinForms user control against a license service. On load,
' LoadControl creates a CLS_LicenseServiceProxy if the host did not assign one, hands it any
' WebProxy set beforehand, and reports in a label which service answered. Each key change is
' checked by length, then looked up and validated. Success sets IsValid, shows PictureEdit1 and
' raises LicenseValidated. Failures go through SetMsgError, which clears IsValid and hides the
' picture.
Imports System.Net
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects

Namespace Controls
Public Class ValidateLicenseXtraUserControl
    Private License As CLS_License

    Public Event LicenseValidated(Sender As Object, e As EventArgs)

    Public Property LicenseInfo As CLS_LicenseInfo
    Public Property IsValid As Boolean
    Public Property ErrorMessage As String = "Licença Invalida."
    Public Property LicenseServiceProxy As CLS_LicenseServiceProxy
    Public Property Proxy As WebProxy


    Private Sub ValidateLicenseXtraUserControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            FindForm.Cursor = Cursors.WaitCursor
            Call LoadControl()
        Catch ex As Exception
            MessageBox.Show(String.Format("Não foi possivel carrega o controlo de validação de Licença. Erro:{0}", ex.Message))
        Finally
            Call SetMsgInfo(String.Empty)
            FindForm.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub LicenseKeyTextEdit_TextChanged(sender As Object, e As EventArgs) Handles LicenseKeyTextEdit.TextChanged
        Try

            ' Only text of exactly 19 characters, counted before trimming, triggers a lookup; any
            ' other length resets IsValid.
            If LicenseKeyTextEdit.Text.Length = 19 Then
                FindForm.Cursor = Cursors.WaitCursor
                Call SetMsgInfo("A validar Licença...")
                LicenseInfo = LicenseServiceProxy.GetLicense(LicenseKeyTextEdit.Text.Trim())

                If LicenseInfo IsNot Nothing Then
                    Try
                        ' Only a True result marks the license valid; an exception from validation
                        ' is shown in red through SetMsgError.
                        If LicenseServiceProxy.ValidateLicense(LicenseInfo) Then
                            Me.IsValid = True
                            Call SetMsgInfo("Licença Válida.")
                            PictureEdit1.Visible = True
                            RaiseEvent LicenseValidated(Me, New EventArgs)
                        End If
                    Catch ex As Exception
                        Call SetMsgError(ex.Message)
                    End Try
                Else
                    Call SetMsgError("Não foi possivel validar a Licença, Verifique se está correto...")
                End If
            Else
                Call SetMsgError("Digite uma Licença Válida para poder continuar...")
                LicenseStatusLabel.Text = String.Empty
                Me.IsValid = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            FindForm.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Always returns True; connection failures are reported through the status label and a message
    ''' box instead of the return value.
    ''' </summary>
    Public Function LoadControl() As Boolean

        If LicenseServiceProxy Is Nothing Then
            LicenseServiceProxy = New CLS_LicenseServiceProxy()
        End If

        ' The service proxy's own proxy setting is replaced only when the host supplied one.
        If Me.Proxy IsNot Nothing Then
            LicenseServiceProxy.Proxy = Me.Proxy
        End If

        Call SetMsgInfo("Testando ligação ao servidor de Licenças...")

        Try
            Dim svcActive As CLS_LicenseServiceProxy.eActiveService = LicenseServiceProxy.LicenseServiceActive()
            LicenseStatusLbl.Text = String.Format("Serviço de Licenças - {0}", svcActive.ToString)
        Catch ex As Exception
            LicenseStatusLbl.Text = "Não foi possivel ligar ao Servidor de Licenças."
            MessageBox.Show("Não foi possível ligar ao servidor de licenças." + vbCrLf + _
                            "Verifica a ligação á internete ou contacta a LORVAVEX para " + vbCrLf + "resolução do problema.", "Conexão Falhou", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Call SetMsgInfo(String.Empty)
        End Try


        Return True
    End Function


    ''' <summary>
    ''' Changes only the label's colour and text; unlike SetMsgError it leaves IsValid and the
    ''' picture as they are.
    ''' </summary>
    Private Sub SetMsgInfo(ByVal Message As String)
        LicenseStatusLabel.ForeColor = Drawing.Color.Black
        LicenseStatusLabel.Text = Message
    End Sub

    ''' <summary>
    ''' Every error path ends here, so besides showing red text it stores the message in
    ''' ErrorMessage, clears IsValid and hides PictureEdit1.
    ''' </summary>
    Private Sub SetMsgError(ByVal Message As String)
        LicenseStatusLabel.ForeColor = Drawing.Color.Red
        Me.ErrorMessage = Message
        LicenseStatusLabel.Text = Message
        Me.IsValid = False
        PictureEdit1.Visible = False
    End Sub

End Class
End Namespace
