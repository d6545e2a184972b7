' Collects a license through an embedded validation control and returns it to the caller as a
' dialog result. The caller-facing properties pass straight through to child controls: the login
' goes into a label, and the license service proxy goes to the validation control. Every handler
' checks the inherited bEnableEvents flag to ignore re-entrant events, and restores that flag, the
' cursor and the status message in a Finally block. The proxy button can install a web proxy and
' reload the validation control before OK asks it whether the license is valid.
Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.MINETRA.WinForms.Common.Forms
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.My.Resources
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Controls
Imports System.Windows.Forms
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy

Namespace Forms
Partial Public Class xCNC140010
    Inherits eBookGeneralRibbonForm

#Region "Properties"

    ''' <summary>
    ''' Set only by a successful OK, so callers should read it only after ShowDialog returns
    ''' DialogResult.OK.
    ''' </summary>
    Public Property LicenseInfo() As LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_LicenseInfo

    ''' <summary>
    ''' The label text is the only storage, so reading it returns whatever the label currently
    ''' shows.
    ''' </summary>
    Public Property UserLogin() As String
        Get
            Return Me.lblUserName.Text
        End Get
        Set(ByVal value As String)
            Me.lblUserName.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The form keeps no copy; the validation control holds the proxy it uses for checking.
    ''' </summary>
    Public Property LicenseServiceProxy() As CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy
        Get
            Return Me.ValidateLicenseXtraUserControl1.LicenseServiceProxy
        End Get
        Set(ByVal value As CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy)
            Me.ValidateLicenseXtraUserControl1.LicenseServiceProxy = value
        End Set
    End Property

    Private Sub xCNC140010_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Clearing bStart makes this setup run on the first Load only.
        If Me.bStart Then
            Me.bStart = False
            If Me.bEnableEvents Then
                Me.bEnableEvents = False

                Me.Cursor = Cursors.WaitCursor

                Me.FormNameBarStaticItem.Caption = Me.Name
                Me.UserNameBarStaticItem.Caption = String.Empty
                ' Showing the form first makes it visible while the wait cursor is active.
                Me.Show()

                Try

                Finally

                    Me.SetProgramMessage(String.Empty)
                    Me.bEnableEvents = True
                    Me.Cursor = Cursors.Default
                End Try
            End If
        End If
    End Sub

    Private Sub bOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOK.Click
        If Me.bEnableEvents Then
            Me.bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor

            Try
                ' LicenseInfo is copied from the control only when the control reports valid;
                ' otherwise the property keeps its earlier value.
                If (Me.ValidateLicenseXtraUserControl1.IsValid) Then
                    Me.LicenseInfo = Me.ValidateLicenseXtraUserControl1.LicenseInfo
                    Me.DialogResult = DialogResult.OK

                    ' DialogResult is set before Close, so a modal ShowDialog caller receives OK.
                    Me.Close()
                Else
                    MessageBox.Show(String.Format(Res.msgErrorLicenseInfo, Me.ValidateLicenseXtraUserControl1.ErrorMessage), Res.msgAlertAttention, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' Exit Sub inside Try still runs the Finally block, which re-enables events so
                    ' the user can correct the input and retry.
                    Exit Sub

                End If
            Catch ex As Exception
                MessageBox.Show(String.Format(Res.msgErrorVerifingLicense, ex.Message))

            Finally
                Me.SetProgramMessage(String.Empty)
                Me.bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub linkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkLabel1.LinkClicked
        ' Opens a fixed web address with the system's default handler.
        System.Diagnostics.Process.Start("http://go.microsoft.com/fwlink/?LinkId=49979")
    End Sub

#End Region

    Private Sub bHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bHelp.Click
        If Me.bEnableEvents Then
            Me.bEnableEvents = False
            Try
                Me.SetProgramMessage(Res.msgStartHelp)

                ' When no documentation address is set, the handler does nothing beyond the status
                ' message.
                If Not String.IsNullOrEmpty(Me.UrlDocumentation) Then
                    System.Diagnostics.Process.Start(Me.UrlDocumentation)

                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message)

            Finally

                Me.SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                Me.bEnableEvents = True
            End Try
        End If
    End Sub

    Private Sub bProxy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bProxy.Click
        If Me.bEnableEvents Then

            Me.bEnableEvents = False
            Try
                Me.SetProgramMessage(Res.msgLoadProxy)
                Dim ProxyConfig As New xProxyConfig

                ' Cancelling the dialog leaves any previously set proxy in place.
                If ProxyConfig.ShowDialog = DialogResult.OK Then
                    Dim credentialProxy As New System.Net.NetworkCredential(ProxyConfig.ProxyConfigurationXtraUserControl1.ProxyUserName,
                                                                            ProxyConfig.ProxyConfigurationXtraUserControl1.ProxyPass,
                                                                            ProxyConfig.ProxyConfigurationXtraUserControl1.ProxyDomain)

                    ' The WebProxy is built from host and port; the credentials from the same
                    ' dialog are attached on the next line.
                    Me.ValidateLicenseXtraUserControl1.Proxy = New System.Net.WebProxy(ProxyConfig.ProxyConfigurationXtraUserControl1.ProxyServer, ProxyConfig.ProxyConfigurationXtraUserControl1.ProxyPort)
                    Me.ValidateLicenseXtraUserControl1.Proxy.Credentials = credentialProxy
                End If

                ' Runs whether or not the dialog was accepted, so the control reloads with
                ' whichever proxy is current.
                Me.ValidateLicenseXtraUserControl1.LoadControl()

            Catch ex As Exception
                MessageBox.Show(ex.Message)

            Finally

                Me.SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                Me.bEnableEvents = True
            End Try
        End If
    End Sub

End Class
End Namespace
