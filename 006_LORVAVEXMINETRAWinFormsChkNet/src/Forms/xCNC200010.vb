Imports LORVAVEX.MINETRA.CoreFoundation
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer

Namespace Forms
''' <summary>
''' Class that implements the user screen to enter the data access security code
''' </summary>
Public Class xCNC200010

    Private LicenseInfoLoc As CLS_LicenseInfo

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf xCNC200010_Load
    End Sub

#Region " Common methods and procedures "

#Region " Form properties "

    ''' <summary>
    ''' Property to store information to be shared with other forms in running time
    ''' </summary>
    Public Property LicenseInfo() As CLS_LicenseInfo
        Get
            Return LicenseInfoLoc
        End Get
        Set(ByVal value As CLS_LicenseInfo)
            LicenseInfoLoc = value
            ' The user control keeps its own reference to the license info, so the two must be set
            ' together.
            Me.SecurityCodeXtraUserControl1.LicenseInfo = value
        End Set
    End Property
    ''' <summary>
    ''' Property to store information to be shared with other forms in running time
    ''' </summary>
    Public Property LicenseServiceProxy() As CLS_LicenseServiceProxy
        Get
            ' There is no local field here. The user control holds the proxy.
            Return SecurityCodeXtraUserControl1.LicenseServiceProxy
        End Get
        Set(ByVal value As CLS_LicenseServiceProxy)
            Me.SecurityCodeXtraUserControl1.LicenseServiceProxy = value
        End Set
    End Property
#End Region


#End Region

    ''' <summary>
    ''' Save security info
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' The flag makes a second click during the save do nothing. It is reset in Finally, so the
        ' form accepts clicks again after any outcome.
        If Me.bEnableEvents Then
            Me.bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                Me.SetProgramMessage("Saving...")
                ' A False result shows no message and leaves the form open.
                If Me.SecurityCodeXtraUserControl1.SaveSecurityInfo Then
                    MessageBox.Show("Security code and Access Key changed successfully!", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' This is set before Close so the caller reads OK.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format("An error ocurred when tring to save data access security code. Error message: {0}", ex.Message))
            Finally
                ' This runs on success, on a False result and on an exception, so the status text,
                ' flag and cursor are always restored.
                Me.SetProgramMessage(String.Empty)
                Me.bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

End Class
End Namespace
