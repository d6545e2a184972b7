' Drives a two-step DevExpress wizard: the first page restores project databases through the
' restore control, and the second validates settings and creates a project through the create
' control. Moving forward from either page runs that step inside its PageValidating handler, and
' the wizard advances only when the step reports success. The shared bEnableEvents flag blocks
' re-entry while a step runs, and both handlers disable the page buttons and show a status message
' until their Finally block restores them. When the second page becomes visible, it copies the
' server, credentials and database names from the restore control, so values entered on page one
' carry over.
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects

Namespace Forms
Public Class xCNC260010
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf xCNC260010_Load
    End Sub

#Region "Public Properties"

    ''' <summary>
    ''' Backing field; the setter also passes the value on to the restore control, so the form and
    ''' that control hold the same setting.
    ''' </summary>
    Private _LicenseServiceProxy As CLS_LicenseServiceProxy

    Public Property LicenseServiceProxy As CLS_LicenseServiceProxy
        Get
            Return _LicenseServiceProxy
        End Get
        Set(value As CLS_LicenseServiceProxy)
            _LicenseServiceProxy = value
            ' The create control receives it on load (xCNC260010.Load.vb).
            RestoreProjectDatabaseXtraUserControl1.LicenseServiceProxy = value
        End Set
    End Property

    Private _LicenseInfo As CLS_LicenseInfo

    Public Property LicenseInfo As CLS_LicenseInfo
        Get
            Return _LicenseInfo
        End Get
        Set(value As CLS_LicenseInfo)
            _LicenseInfo = value
            ' As with the proxy.
            RestoreProjectDatabaseXtraUserControl1.LicenseInfo = value
        End Set
    End Property

#End Region

#Region "Private Members"

    ''' <summary>
    ''' Runs the restore only when leaving the first page forward; moving Back skips it entirely. A
    ''' False result from RestoreProjectDatabases keeps the user on the page without setting
    ''' ErrorText, while an exception puts its message into the localized error template.
    ''' </summary>
    Private Sub WizardPage1_PageValidating(sender As Object, e As DevExpress.XtraWizard.WizardPageValidatingEventArgs) Handles WizardPage1.PageValidating
        'Only continue when we move forward
        If e.Direction = DevExpress.XtraWizard.Direction.Forward Then
            'Avoid infinitive loop
            If bEnableEvents Then
                ' Cleared before any work, so a validation raised again while this one runs falls
                ' through without restarting the restore.
                bEnableEvents = False
                Me.Cursor = Cursors.WaitCursor
                Try
                    SetProgramMessage(LORVAVEX.MINETRA.Core.Language.ResourceManagerCore.GetString("I_LoadHtmlWaitMessage"))
                    'Disble buttons
                    WizardPage1.AllowNext = False
                    WizardPage1.AllowBack = False
                    WizardPage1.AllowCancel = False
                    ' e.Valid decides whether the wizard advances, and the success box appears
                    ' only after a True result.
                    If RestoreProjectDatabaseXtraUserControl1.RestoreProjectDatabases Then
                        e.Valid = True
                        MessageBox.Show(LORVAVEX.MINETRA.CoreFoundation.CHK_NET.Code.ResourceManagerChkNet.GetString("S_SUCCESSFUL_RESTORE_PROJECT"), LORVAVEX.MINETRA.Core.Language.ResourceManagerCore.GetString("S_SUCCESS_PROCESS"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        e.Valid = False
                    End If

                Catch ex As Exception
                    e.ErrorText = String.Format(LORVAVEX.MINETRA.Core.Language.ResourceManagerCore.GetString("E_UNEXPECTED_ERROR_DETAILS"), ex.Message)
                    e.Valid = False
                Finally
                    'Enable buttons
                    WizardPage1.AllowNext = True
                    ' These resets sit in Finally, so a failed or throwing restore still leaves
                    ' the buttons usable and the guard flag set back to True.
                    WizardPage1.AllowBack = True
                    WizardPage1.AllowCancel = True
                    SetProgramMessage(String.Empty)
                    bEnableEvents = True
                    Cursor = Cursors.Default
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same guard and button handling as the first page, but runs two checks in order:
    ''' ValidateActualConfiguration must pass before CreateProject is attempted.
    ''' </summary>
    Private Sub WizardPage2_PageValidating(sender As Object, e As DevExpress.XtraWizard.WizardPageValidatingEventArgs) Handles WizardPage2.PageValidating
        'Only continue when we move forward
        If e.Direction = DevExpress.XtraWizard.Direction.Forward Then
            'Avoid infinitive loop
            If bEnableEvents Then
                bEnableEvents = False
                Try

                    SetProgramMessage(LORVAVEX.MINETRA.Core.Language.ResourceManagerCore.GetString("I_LoadHtmlWaitMessage"))

                    'Disble buttons
                    WizardPage2.AllowNext = False
                    WizardPage2.AllowBack = False
                    WizardPage2.AllowCancel = False

                    ' A failed configuration check leaves ErrorText unset, while a failed
                    ' CreateProject sets the localized creation-failure text. An exception here
                    ' shows its raw message instead of the template used on page one.
                    If CreateProjectXtraUserControl1.ValidateActualConfiguration Then
                        SetProgramMessage(LORVAVEX.MINETRA.Core.Language.ResourceManagerCore.GetString("I_CreateDatabasesWaitMessage"))
                        If CreateProjectXtraUserControl1.CreateProject Then
                            MessageBox.Show(LORVAVEX.MINETRA.CoreFoundation.Chk_Net.Code.ResourceManagerChkNet.GetString("S_SUCCESSFUL_CREATE_NEW_PROJECT"), LORVAVEX.MINETRA.Core.Language.ResourceManagerCore.GetString("S_SUCCESS_PROCESS"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                            e.Valid = True
                        Else
                            e.ErrorText = LORVAVEX.MINETRA.CoreFoundation.Chk_Net.Code.ResourceManagerChkNet.GetString("E_UNSUCCESFUL_PROJECT_CREATION")
                            e.Valid = False
                        End If
                    Else
                        e.Valid = False
                    End If

                Catch ex As Exception
                    e.ErrorText = ex.Message
                    e.Valid = False
                Finally
                    'Enable buttons
                    WizardPage2.AllowNext = True
                    WizardPage2.AllowBack = True
                    WizardPage2.AllowCancel = True
                    SetProgramMessage(String.Empty)
                    ' Resets the cursor even though this handler never switches it to the wait
                    ' cursor.
                    Cursor = Cursors.Default
                    bEnableEvents = True
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fires on both show and hide; the fields are copied when this page shows.
    ''' </summary>
    Private Sub WizardPage2_VisibleChanged(sender As Object, e As EventArgs) Handles WizardPage2.VisibleChanged
        ' Only the show transition copies values; hiding the page does nothing. Each showing
        ' overwrites anything already typed into the create control's fields.
        If WizardPage2.Visible Then
            RestoreProjectDatabaseXtraUserControl1.Show()
            CreateProjectXtraUserControl1.ServerTextEdit.Text = RestoreProjectDatabaseXtraUserControl1.ServerTextEdit.Text
            CreateProjectXtraUserControl1.UserNameTextEdit.Text = RestoreProjectDatabaseXtraUserControl1.UserNameTextEdit.Text
            CreateProjectXtraUserControl1.PasswordTextEdit.Text = RestoreProjectDatabaseXtraUserControl1.PasswordTextEdit.Text
            CreateProjectXtraUserControl1.PassDatabaseTextEdit.Text = RestoreProjectDatabaseXtraUserControl1.PassDatabaseNameTextEdit.Text
            CreateProjectXtraUserControl1.EstuderDatabaseTextEdit.Text = RestoreProjectDatabaseXtraUserControl1.EstuderDatabaseNameTextEdit.Text
            CreateProjectXtraUserControl1.eBookDatabaseTextEdit.Text = RestoreProjectDatabaseXtraUserControl1.eBookDatabaseNameTextEdit.Text
            ' Set to False on every showing, so a value the create control held before does not
            ' carry into this pass.
            CreateProjectXtraUserControl1.CreateDatabases = False
        End If
    End Sub

#End Region

End Class
End Namespace
