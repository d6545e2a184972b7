' Drives a DevExpress wizard that updates one satellite from oldVersion to SatelliteVersion, in
' two background phases. On load it builds the verify-steps grid and picks the backup default from
' client configuration. Committing the welcome page runs VerifyPaths on a thread. Committing the
' verify page runs UpdateFilesDll the same way. Both phases report back through the installer's
' GralCallBack, whose StepCustom value selects which grid is updated and which page comes next.
' Result, ConfirmCancelUpdate and verifycomplete are shared between those handlers and the page
' events.
Imports System.Threading
Imports DevExpress.XtraBars.Ribbon

Imports DevExpress.XtraWizard
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.EVRERA.BackgroundTask
Imports System.IO
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Classes
Imports System.Net
Imports Ionic.Zip
Imports System.Data.SqlClient
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.ProductsService
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports DevExpress.XtraEditors
Imports LORVAVEX.EVRERA.DataAccess

Namespace Forms
Partial Public Class xCNC280010

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Variables Publicas"

    Public Property SatelliteName As String
    Public Property SatelliteVersion As String
    Public Property ProyectInfo As CLS_ProjectInfo
    Public Property oldVersion As String

    ''' <summary>
    ''' Stored in a String field as the Boolean's text form; CStr writes "True"/"False" and CBool
    ''' parses it back, so the round trip keeps the value.
    ''' </summary>
    Public Property Automatic As Boolean
        Get
            Return CBool(lbAutomatic)
        End Get
        Set(value As Boolean)
            lbAutomatic = CStr(value)
        End Set
    End Property

    Public Property EnableForm As Boolean
        Get
            Return lbEnableForm
        End Get
        Set(value As Boolean)
            lbEnableForm = value
        End Set
    End Property

    Public Property NameForm As Form
        Get
            Return lvNameForm
        End Get
        Set(value As Form)
            lvNameForm = value
        End Set
    End Property

    Dim lbEnableForm As Boolean
    Dim lvNameForm As Form
    Dim lbAutomatic As String = CStr(False)

    ''' <summary>
    ''' Installer shared by both background phases; its CallBack is created and hooked in Load, so
    ''' every RunMethod, FireEvent and Abort call depends on Load having run first.
    ''' </summary>
    Dim SatelliteProjectList As New List(Of CLS_SatelliteInstaller.CLS_ProjectInfo)
    Dim SatelliteProductList As List(Of CLS_SatelliteInstaller.CLS_ProductInfo)
    Dim satelliteinstaller As New CLS_SatelliteInstaller
    Dim productoTaskInfo As New CLS_SatelliteInstaller.CLS_ProjectInfo
    Public Installdependence As Boolean = False

    ''' <summary>
    ''' Grid data for the verification phase, filled in Load and updated by StatusVerify reports.
    ''' </summary>
    Dim pasosTable As DataTable
    ''' <summary>
    ''' Grid data for the update phase, rebuilt on each verify-page commit and updated by Status
    ''' reports.
    ''' </summary>
    Dim ValidarpasosTable As DataTable
    Dim SatelliteBackupPath As String 'ubicando del backup
    ''' <summary>
    ''' Gates the bulletin button; Completed_Files and Added_files_complete set it, and Completed
    ''' clears it.
    ''' </summary>
    Dim bEnableEvents As Boolean = False

    Dim _process As CLS_Process
    Dim webClient As WebClient

#End Region

    Dim depWfUp As Boolean = False
    Dim procList As New List(Of String)
    Dim filesCopied As Integer = 1

    Public Result As Boolean 'para devolver valores
    Dim AddService As CLS_InstalacionInfo 'Variable para obtener el url del boletin
    Dim ProjectName As String = String.Empty
    Dim SatelliteDependenceList As New List(Of String)

    Dim NewRulesInfo() As CLS_ReglaInfo
    ''' <summary>
    ''' Set once the update phase starts, so Cancel asks for confirmation and aborts instead of
    ''' closing.
    ''' </summary>
    Dim processInProgress As Boolean = False
    Dim ConfirmCancelUpdate As Boolean = False 'para cuando se desea cancelar flujo de proceso actualización
    Dim verifycomplete As Boolean = False

    Dim newDownloadCallBack As CLS_BackgroundCallBack
    Private loadingControl As EVRERA.Controls.CTRL_LoadingSplash
    Private verifyCompleteEvent As New Threading.ManualResetEventSlim(False)

    Public Property OnlyUpdateDlls As Boolean = False

#Region "Funciones Principales"


    Private Sub xCNC280010_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            FormNameBarStaticItem.Caption = Me.Name
            WizardControl1.NextText = "Actualizar"
            Me.Text = String.Format("{0} {1}  v{2}", My.Resources.AppNameMainForm, SatelliteName, SatelliteVersion)
            ' The {3} placeholder is replaced before String.Format runs, because that call passes
            ' only two arguments and a leftover {3} would throw; e.g. name "Foo", versions 2.0 and
            ' 1.0 give "Foo v2.0 por la versión Foo v1.0".
            LabelControl3.Text = LabelControl3.Text.Replace("{3}", String.Format("{0} v{1} por la versión {0} v{2}", SatelliteName, SatelliteVersion, oldVersion))
            ' {0} receives the satellite name and {1} receives ProjectName.
            LabelControl3.Text = String.Format(LabelControl3.Text, SatelliteName, ProjectName)
            LabelControl1.Text = String.Format(LabelControl1.Text, SatelliteName, SatelliteVersion)

            ' A fresh callback is created before the handler is attached, so every later
            ' background report reaches CallBack_GralCallBack.
            satelliteinstaller.CallBack = New CLS_BackgroundCallBack
            AddHandler satelliteinstaller.CallBack.GralCallBack, AddressOf Me.CallBack_GralCallBack

            loadingControl = New EVRERA.Controls.CTRL_LoadingSplash(Me, EVRERA.Controls.CTRL_LoadingSplash.eLoadingType.Circular, DevExpress.Utils.HorzAlignment.Default)

            'iniciando control de progreso
            CLS_Process.StatusImageCollection = ImageCollection1
            _process = New CLS_Process

            'Default Steps Proccess
            pasosTable = CLS_Process.FillDefaultStepsVerify

            Me.DetailsInstallGridControl.DataSource = pasosTable

            Dim maing As New CLS_ClientConfiguration 'Obteniendo configuracion
            Dim config = maing.GetConfig

            ' With no configuration, neither the checkbox nor doBackup is touched, and the
            ' installer keeps its own default.
            If config IsNot Nothing Then
                Select Case config.BackupFrecuency
                    Case MINETRA.CoreFoundation.Estuder.EntityObjects.CLS_EstuderConfigurationInfo.backupsFrecuency.Nunca
                        Me.CheckEdit1.Checked = False
                        satelliteinstaller.doBackup = False

                    Case MINETRA.CoreFoundation.Estuder.EntityObjects.CLS_EstuderConfigurationInfo.backupsFrecuency.Siempre
                        Me.CheckEdit1.Checked = True
                        satelliteinstaller.doBackup = True

                    ' Daily mode backs up only if the project's ebook database has not already
                    ' been backed up today; only the date parts are compared, so a backup at 09:00
                    ' today gives 0 and turns the backup off.
                    Case MINETRA.CoreFoundation.Estuder.EntityObjects.CLS_EstuderConfigurationInfo.backupsFrecuency.PorDia
                        Dim lCNLicSrv As New CLS_LicenseServiceProxy
                        lCNLicSrv.LicenseServiceActive()
                        Dim lectora = lCNLicSrv.GetProject(CInt(EVRERA.[GLOBAL].CONFIG.ProjectCode))
                        If DateTime.Compare(SqlHelper.VerifyLastBackup(lectora.EbookDatabase).Date, Date.Now.Date) = 0 Then
                            Me.CheckEdit1.Checked = False
                            satelliteinstaller.doBackup = False
                        Else
                            Me.CheckEdit1.Checked = True
                            satelliteinstaller.doBackup = True
                        End If

                End Select
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(String.Format("Al cargar el formulario se generó la siguiente excepcion: {0}", ex.Message), My.Resources.minetra, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' The project info is handed to the installer before verification starts, because VerifyPaths
    ''' only adds the name and version.
    ''' </summary>
    Private Sub WelcomeWizardPage1_PageCommit(sender As Object, e As EventArgs) Handles WelcomeWizardPage1.PageCommit
        Try
            Me.WizardControl1.NextText = My.Resources.sInstall
            WizardControl1.FinishText = My.Resources.sFinal
            satelliteinstaller.ProyectINFOInstall = ProyectInfo

            satelliteinstaller.CallBack.RunMethod(New System.Threading.Thread(Sub() VerifyPaths()))
        Catch ex As Exception
            MessageBox.Show(String.Format("No es posible realizar la instalacion por que falta archivos necesarios {0}", ex.Message), My.Resources.minetra, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Runs when the user leaves the verify page, and starts the actual update on a background
    ''' thread.
    ''' </summary>
    Private Sub VerifyWizardPage_PageCommit(ByVal sender As Object, ByVal e As System.EventArgs) Handles VerifyWizardPage.PageCommit
        Try

            ' A large backup is confirmed only when a full update will back up; answering No turns
            ' the backup off before the step list is built.
            If satelliteinstaller.doBackup AndAlso Not OnlyUpdateDlls AndAlso satelliteinstaller.backupSize >= 5 Then
                Dim ans = MessageBox.Show(String.Format(My.Resources.sWarningSpace, satelliteinstaller.backupSize), My.Resources.minetra, MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If ans = DialogResult.No Then
                    satelliteinstaller.doBackup = False
                End If
            End If

            processInProgress = True
            WizardControl1.NextText = My.Resources.sUpdate
            ' The update step list depends on both flags, so it is built only after the backup
            ' answer is final.
            ValidarpasosTable = CLS_Process.FillDefaultStepsUpdate(OnlyUpdateDlls, satelliteinstaller.doBackup)
            GridControl2.DataSource = ValidarpasosTable
            ' Next stays blocked until Added_files_complete or a finished DeleteZip step enables
            ' it again.
            InstallWizardPage.AllowNext = False

            satelliteinstaller.CallBack.RunMethod(New System.Threading.Thread(Sub() UpdateFilesDll()))
        Catch ex As Exception
            Exit Sub
        End Try


    End Sub


#End Region

    Private Sub BtnUn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUn.Click
        Try
            ' The bulletin opens only while the flag is set; it is cleared during the call and set
            ' again in Finally whatever happens.
            If bEnableEvents Then
                bEnableEvents = False
                If Not String.IsNullOrEmpty(AddService.URLBoletin) Then

                    System.Diagnostics.Process.Start(AddService.URLBoletin)
                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(String.Format("No se puede acceder al Boletín {0}", ex.Message), My.Resources.minetra, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            bEnableEvents = True
        End Try
    End Sub

    Private Sub MatryoshkaBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MatryoshkaBtn.Click
        Try

            ' Verification is restarted only when no earlier verify thread exists or it has ended,
            ' so two verifications never run at once.
            If IsNothing(satelliteinstaller.CallBack.ThreadToRun) OrElse Not satelliteinstaller.CallBack.ThreadToRun.IsAlive Then
                satelliteinstaller.CallBack.RunMethod(New System.Threading.Thread(Sub() VerifyPaths()))
            End If


        Catch ex As Exception
            MessageBox.Show(String.Format("No es posible realizar la verificacion {0}", ex.Message), My.Resources.minetra, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
    End Sub

    Private Sub AllowNextBtn_Click(sender As Object, e As EventArgs) Handles AllowNextBtn.Click
        Try
            Dim singleClass As New xCNC290010

            ' Using disposes the modal form once it closes, whether or not it throws.
            Using singleClass
                singleClass.SatelliteName = Me.SatelliteName
                singleClass.OldVersion = Me.oldVersion
                singleClass.NewVersion = Me.SatelliteVersion
                singleClass.ShowDialog()
            End Using

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(String.Format("No es posible acceder al complemento {0}", ex.Message), My.Resources.minetra, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try
    End Sub

    Private Sub WizardControl1_CancelClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.CancelClick
        Try
            ' The wizard's own cancel is always suppressed; this handler decides itself between
            ' aborting the update and closing.
            e.Cancel = True
            If processInProgress Then
                If (MessageBox.Show(My.Resources.sMessageCancelOperation, My.Resources.minetra, MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) <> Windows.Forms.DialogResult.Yes) Then
                    Exit Sub
                End If
                ' ConfirmCancelUpdate is set before Abort, so the reports that arrive afterwards
                ' take UpdateProgress's cancel path and the Completed_Files branch stays silent.
                ConfirmCancelUpdate = True
                satelliteinstaller.CallBack.Abort()
                InstallWizardPage.AllowCancel = False
                Exit Sub
            End If


            ' When this wizard was opened on behalf of another form, that form is closed instead
            ' of this one.
            If EnableForm AndAlso NameForm IsNot Nothing Then
                NameForm.Close()
                Exit Sub
            End If
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(String.Format("No es posible cerrar el formulario: {0}", ex.Message), My.Resources.minetra, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    'Abrir documento
    Private Sub hyperLinkLabelControl_HyperlinkClick(ByVal sender As System.Object, ByVal e As DevExpress.Utils.HyperlinkClickEventArgs) Handles LabelControl3.HyperlinkClick
        Try
            ' Failures to open the link are ignored.
            System.Diagnostics.Process.Start(e.Link)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub InstallWizardPage_PageValidating(ByVal sender As System.Object, ByVal e As DevExpress.XtraWizard.WizardPageValidatingEventArgs) Handles InstallWizardPage.PageValidating
        Try
            CompletionWizardPage1.AllowCancel = False
            ' Without a successful update, the completion text is replaced by either the cancel
            ' message or the error message, each formatted with the satellite name.
            If Not Result Then
                Dim strMessage As String = String.Empty
                If ConfirmCancelUpdate Then
                    strMessage = My.Resources.sProccessCancelMessage
                Else
                    strMessage = My.Resources.sDLLupdatedError
                End If

                LabelControl1.Text = String.Format(strMessage, SatelliteName)
            End If

            ' SatelliteBackupPath is the log path set by UpdateFilesDll; if that file exists, its
            ' lines are appended under the completion text.
            If (System.IO.File.Exists(SatelliteBackupPath)) Then

                Dim textBackup As String() = System.IO.File.ReadAllLines(SatelliteBackupPath)
                LabelControl1.Text = String.Format("{0} {1} {2}", LabelControl1.Text, vbCrLf, String.Join(vbCrLf, textBackup))
            End If

        Catch ex As Exception
        End Try
    End Sub


#Region "Completed Process"
    Private Sub CallBack_GralCallBack(ByVal sender As Object, ByVal e As EVRERA.BackgroundTask.CLS_BackgroundResponse)
        Try

            ' StepCustom selects the phase: Status belongs to the update, StatusVerify to
            ' verification, and the Completed variants close out a run.
            Select Case e.Response.StepCustom
                Case "Completed"
                    'This step is triggered when we finished run the method
                    bEnableEvents = False

                Case "Status"
                    If (e.Response.Obj IsNot Nothing) Then
                        Dim stepObject As CLS_SatelliteInstaller.StatusStep = TryCast(e.Response.Obj, CLS_SatelliteInstaller.StatusStep)

                        If stepObject IsNot Nothing Then
                            Dim row As System.Data.DataRow
                            Dim strFilter As String = String.Empty
                            ' The filter matches the grid's Tarea column to the step's integer
                            ' value, e.g. step value 3 gives "Tarea = 3"; only the first match is
                            ' edited.
                            strFilter = String.Format("{0} = {1}", "Tarea", CInt(stepObject.CurrentStep))
                            Dim rows() As System.Data.DataRow = ValidarpasosTable.Select(strFilter)

                            If rows IsNot Nothing Then
                                If rows.Count > 0 Then
                                    row = rows(0)
                                    row.BeginEdit()
                                    row("Estatus") = _
                                        CLS_Process.GetImageFromCollection(stepObject.Status)
                                    ' A negative amount leaves the previous counter in place, and
                                    ' a Nothing message leaves the previous text.
                                    If stepObject.ProgressAmount >= 0 Then
                                        row("ContadorMsg") = stepObject.ProgressAmount
                                    End If
                                    If stepObject.Message IsNot Nothing Then row("Mensaje") = stepObject.Message
                                    row.EndEdit()
                                End If
                            End If
                            ' Progress handling runs even when no grid row matched the step.
                            UpdateProgress(stepObject)
                        End If

                    End If

                Case "StatusVerify"
                    If (e.Response.Obj IsNot Nothing) Then

                        Dim stepVerifyObject As CLS_SatelliteInstaller.StatusVerifyStep = TryCast(e.Response.Obj, CLS_SatelliteInstaller.StatusVerifyStep)

                        If stepVerifyObject IsNot Nothing Then

                            Dim strFilter As String = String.Empty
                            strFilter = String.Format("{0} = {1}", "Tarea", CInt(stepVerifyObject.CurrentStep))

                            Dim rows() As System.Data.DataRow = pasosTable.Select(strFilter)
                            If rows IsNot Nothing Then
                                If rows.Count > 0 Then
                                    Dim row As System.Data.DataRow = rows(0)
                                    row.BeginEdit()
                                    row("Estatus") = _
                                        CLS_Process.GetImageFromCollection(stepVerifyObject.Status)
                                    row("Mensaje") = stepVerifyObject.Message
                                    row.EndEdit()
                                End If
                            End If

                            ' Every verify step other than Dependence disables Next, so Next stays
                            ' enabled only when the Dependence report is the last one received.
                            If (stepVerifyObject.CurrentStep = CLS_Process.VerifySteps.Dependence) Then

                                If stepVerifyObject.Status = CLS_Process.StatusStepType._Error Then
                                    'Si no pasa la verificacion debe cargar las dependencias
                                    VerifyWizardPage.AllowNext = False

                                    If ((MessageBox.Show((stepVerifyObject.Message), My.Resources.sAlertBox, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)) = DialogResult.OK) Then
                                        'Execute a installation of dependence file Start
                                        Dim nameDependency As String = stepVerifyObject.Message.Split(","c)(1).Remove(0, 33).Trim
                                        Dim e0101P = New Chk_Net.Classes.CLS_SatelliteInstaller.CLS_Processes

                                        ' The wizard is hidden and passed to InstallDependency,
                                        ' which receives this form while the dependency is
                                        ' installed.
                                        Hide()

                                        e0101P.InstallDependency(ProyectInfo, nameDependency, Me, False)

                                        Exit Sub

                                        'Execute a installation of dependence file End
                                    Else

                                        MessageBox.Show(My.Resources.sErrorDependence, My.Resources.sAlertBox, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Me.Close()

                                        Exit Sub
                                    End If


                                Else
                                    VerifyWizardPage.AllowNext = True
                                    ' A completed dependence check moves straight on to the
                                    ' install page.
                                    If stepVerifyObject.Status = CLS_Process.StatusStepType._Completed Then
                                        WizardControl1.SelectedPage = InstallWizardPage
                                    End If
                                End If
                            Else

                                VerifyWizardPage.AllowNext = False
                            End If


                        End If
                    End If

                Case "Completed_Files"


                    bEnableEvents = True

                    ' The success box and the jump to the completion page are skipped when the
                    ' value mentions "backup" or the user cancelled; the spinner is hidden in
                    ' every case.
                    If Not e.Response.StrValue.Contains("backup") AndAlso Not ConfirmCancelUpdate Then

                        System.Windows.Forms.MessageBox.Show(e.Response.MssgGral, My.Resources.sUpdated, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        InstallWizardPage.AllowCancel = False
                        WizardControl1.SelectedPage = CompletionWizardPage1
                    End If
                    loadingControl.Hide()

                Case "Added_files_complete"
                    bEnableEvents = True
                    InstallWizardPage.AllowNext = True

                    loadingControl.Hide()
            End Select


        Catch ex As Exception
            MessageBox.Show(String.Format("No se puede realizar el proceso de verificación de archivos satelitales {0}", ex.Message), My.Resources.sUpdated, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Runs on the worker thread started by RunMethod; name and version must be copied into the
    ''' installer before the check runs.
    ''' </summary>
    Private Sub VerifyPaths()
        Try
            'Verifica pasos a dar para proceso satelital
            satelliteinstaller.SatelliteName = SatelliteName
            satelliteinstaller.SatelliteVersion = SatelliteVersion
            satelliteinstaller.VerifyRequirementstInstall()

            ' Read by SelectedPageChanging to decide whether leaving for the third page needs
            ' confirmation.
            verifycomplete = satelliteinstaller.VerifyComplete

        Catch ex As Exception

            MessageBox.Show(String.Format("No es posible realizar la verificación de dependecias {0}", ex.Message), My.Resources.minetra, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub UpdateFilesDll()
        Try
            Dim pathsatellite = New CLS_SatelliteInstaller.CLS_Processes.CLS_PathFiles(SatelliteName, oldVersion, SatelliteVersion)
            Dim MainPath As String = pathsatellite.MainPath
            ' The paths are copied into CLS_Process.PathFiles, which is shared rather than per
            ' form, so whatever reads it sees this run's folders.
            CLS_Process.PathFiles.MainPath = MainPath
            Dim LogFullFileName As String = pathsatellite.LogFullFileName
            ' Saved so InstallWizardPage_PageValidating can show this log's contents afterwards.
            SatelliteBackupPath = LogFullFileName
            CLS_Process.PathFiles.DownloadFullFolderName = pathsatellite.DownloadFullFolderName
            CLS_Process.PathFiles.DownloadFullFileName = pathsatellite.DownloadFullFileName
            CLS_Process.PathFiles.BackupFullFolderName = pathsatellite.BackupFullFolderName
            CLS_Process.PathFiles.BackupFullFileName = pathsatellite.BackupFullFileName
            ' The log's folder is made when missing.
            If Not Directory.Exists(Path.GetDirectoryName(pathsatellite.LogFullFileName)) Then
                Directory.CreateDirectory(Path.GetDirectoryName(pathsatellite.LogFullFileName))
            End If
            ' The downloaded file is not kept, and the run is marked as an update rather than a
            ' first install.
            satelliteinstaller.KeepDownloadedFile = False
            satelliteinstaller.isInstallProcess = False
            satelliteinstaller.OnlyUpdateDlls = OnlyUpdateDlls
            ' Version holds the installed version and NewVersion the target, matching the order
            ' used for the paths above.
            Dim proyecto As New CLS_SatelliteInstaller.CLS_ProductInfo With {.Name = SatelliteName,
                                                                           .Version = oldVersion,
                                                                           .NewVersion = SatelliteVersion}
            satelliteinstaller.NewInstallSatellites(proyecto)
            Result = satelliteinstaller.installComplete

        Catch ex As Exception
            ' Any exception is reported as Completed_Files carrying its message, so the UI runs
            ' its normal end-of-run handling; MssgGral is left unset here.
            satelliteinstaller.CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "Completed_Files", .StrValue = ex.Message})
        End Try
    End Sub

    Private Sub WizardControl1_SelectedPageChanging(sender As Object, e As WizardPageChangingEventArgs) Handles WizardControl1.SelectedPageChanging
        Try
            ' Pages(2) is the third page by zero-based index; entering it before verification has
            ' completed needs a Yes from the user.
            If e.Page.Equals(WizardControl1.Pages(2)) AndAlso Not verifycomplete Then
                If MessageBox.Show(My.Resources.sconfirmationstop, My.Resources.minetra, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub UpdateProgress(ByVal stepObject As CLS_SatelliteInstaller.StatusStep)
        Select Case stepObject.Status
            Case CLS_Process.StatusStepType._Completed
                ' Only DeleteZip completing at 100 counts as full success: Result is set and the
                ' wizard moves to the completion page.
                If (stepObject.CurrentStep = CLS_Process.StepTypeUpdate.DeleteZip AndAlso stepObject.ProgressAmount = 100) Then
                    InstallWizardPage.AllowNext = True
                    InstallWizardPage.AllowCancel = False
                    Result = True
                    WizardControl1.SelectedPage = CompletionWizardPage1
                End If

            Case CLS_Process.StatusStepType._Error
                ' A failed step is turned into Completed_Files carrying the step's message, which
                ' feeds the message box in that branch.
                satelliteinstaller.CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "Completed_Files", .MssgGral = stepObject.Message})
        End Select
        If ConfirmCancelUpdate Then
            ' After a confirmed cancel, download reports below 100 are ignored; e.g. a cancel at
            ' 40% waits, and at 100% with Result still False the wizard moves to the completion
            ' page.
            If stepObject.CurrentStep <> CLS_Process.StepTypeUpdate.DownloadSatellite OrElse stepObject.ProgressAmount = 100 Then
                If (Not Result AndAlso stepObject.CurrentStep = CLS_Process.StepTypeUpdate.DownloadSatellite) OrElse
                   (Not String.IsNullOrEmpty(stepObject.Message) AndAlso stepObject.Message.Contains("delete")) Then
                    InstallWizardPage.AllowNext = True
                    WizardControl1.SelectedPage = CompletionWizardPage1
                End If
            End If
        End If
    End Sub

    Private Sub CheckBackup_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit1.CheckedChanged
        Try
            ' Keeps the installer's flag in step with the checkbox, including when Load sets the
            ' checkbox from configuration.
            satelliteinstaller.doBackup = CheckEdit1.Checked
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(String.Format("Una excepcion ha ocurrido, error {0}", ex.Message), My.Resources.minetra, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

End Class
End Namespace
