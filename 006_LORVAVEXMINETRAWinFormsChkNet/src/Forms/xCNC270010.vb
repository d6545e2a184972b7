' Drives a DevExpress wizard that updates one satellite, named by SatelliteName and
' SatelliteVersion, in two background phases: a requirements check, then the install itself. On
' load the form checks the name and version, wires CallBack_GralCallBack to the installer's
' callback and decides whether a database backup is taken. Committing the welcome page runs
' VerificationRequirement on a worker thread, and committing the log page builds the install step
' table and runs DoUpdateProcess. Both workers report through the callback by a StepCustom key;
' the handler writes status images, progress and messages into the matching DataTable row and
' moves the wizard between pages. CancelProcess, ProcessCanceled and Result are shared by the
' cancel button, the callback and the final page to tell a finished, cancelled or failed install
' apart.
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraWizard

Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Classes
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Classes.CLS_SatelliteInstaller
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Classes.CLS_SatelliteInstaller.CLS_Processes
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Classes.CLS_SatelliteInstaller.CLS_Processes.CLS_PathFiles

Imports LORVAVEX.EVRERA.Controls
Imports System.Threading
Imports LORVAVEX.EVRERA.BackgroundTask

Namespace Forms
    Public Class xCNC270010

        Public Sub New()
            MyBase.New()

            'El Diseñador de Windows Forms requiere esta llamada.
            InitializeComponent()

        End Sub

        ''' <summary>
        ''' Must be non-empty before the form loads, together with SatelliteVersion; the Load
        ''' handler rejects either one being empty, and both are copied to the installer before each
        ''' verification and install.
        ''' </summary>
        Public Property SatelliteName() As String
            Get
                Return mSatelliteName
            End Get
            Set(ByVal value As String)
                mSatelliteName = value
            End Set
        End Property
        Private mSatelliteName As String

        Public Property SatelliteVersion() As String
            Get
                Return mSatelliteVersion
            End Get
            Set(ByVal value As String)
                mSatelliteVersion = value
            End Set
        End Property
        Private mSatelliteVersion As String

        ''' <summary>
        ''' Holds a whole project info object rather than a name; it is handed to the installer when
        ''' the welcome page is committed and to InstallDependency when a missing dependency is
        ''' accepted.
        ''' </summary>
        Public Property ProyectName() As CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo
            Get
                Return mProyecto
            End Get
            Set(ByVal value As CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo)
                mProyecto = value
            End Set
        End Property
        Private mProyecto As CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo

        ''' <summary>
        ''' When true and NameForm is set, a cancel outside a running install also closes NameForm
        ''' before this form closes.
        ''' </summary>
        Public Property EnableForm() As Boolean
            Get
                Return mEnableForm
            End Get
            Set(ByVal value As Boolean)
                mEnableForm = value
            End Set
        End Property
        Private mEnableForm As Boolean

        Public Property NameForm() As Form
            Get
                Return mNameForm
            End Get
            Set(ByVal value As Form)
                mNameForm = value
            End Set
        End Property
        Private mNameForm As Form

#Region "Declare Variables"

        Private mProjectList As New List(Of CLS_SatelliteInstaller.CLS_ProjectInfo)
        ''' <summary>
        ''' The one installer instance shared by the verification and install workers; its CallBack
        ''' is created in the Load handler and every worker result comes back through it.
        ''' </summary>
        Private InstallManager As New CLS_SatelliteInstaller
        Private SetupProcessInfo As New CLS_SatelliteInstaller.CLS_ProjectInfo
        ''' <summary>
        ''' Created in the Load handler and hidden when an ErrorMessage or ConfirmVerified callback
        ''' arrives.
        ''' </summary>
        Private gctLoad As CTRL_LoadingSplash
        ''' <summary>
        ''' Copied from the installer after each verification run; while false, a move to the
        ''' wizard's third page asks for confirmation.
        ''' </summary>
        Private mVerifyComplete As Boolean = False
        Public Installdependence As Boolean = False
        Private mProcess As CLS_Process
        ''' <summary>
        ''' Log file path recorded by DoUpdateProcess; the install page's validation appends this
        ''' file's lines to its caption when the file exists.
        ''' </summary>
        Private LogAdd As String
        ''' <summary>
        ''' Set from the installer's installComplete, or by MonitorSteps once DeleteZip completes at
        ''' 100; it decides which message the final page shows and how a cancel is handled.
        ''' </summary>
        Public Result As Boolean = False
        ''' <summary>
        ''' Becomes true once the install worker starts, so from then on the cancel button asks to
        ''' abort instead of closing the form.
        ''' </summary>
        Private CancelProcess As Boolean = False
        ''' <summary>
        ''' Set when the user confirms an abort; it suppresses error message boxes and lets
        ''' MonitorSteps jump to the completion page.
        ''' </summary>
        Private ProcessCanceled As Boolean = False
        ''' <summary>
        ''' Both tables are bound to grids, and callback updates find their row by matching the
        ''' "Tarea" column to a step number.
        ''' </summary>
        Private dtbVerificationsTasks As System.Data.DataTable
        Private dtbInstallationSteps As System.Data.DataTable
        Private mUpdateProcess As Boolean = False
        ''' <summary>
        ''' Passed to the installer and to FillDefaultSteps, and it also skips the backup duration
        ''' prompt.
        ''' </summary>
        Public Property OnlyUpdateDlls As Boolean = False

#End Region

        ''' <summary>
        ''' Runs on the worker thread started by RunMethod; step progress reaches the form through
        ''' StatusVerify callbacks, and an exception is only shown in a message box, leaving
        ''' mVerifyComplete as it was.
        ''' </summary>
        Public Sub VerificationRequirement()

            Try
                InstallManager.SatelliteName = SatelliteName
                InstallManager.SatelliteVersion = SatelliteVersion
                InstallManager.VerifyRequirementstInstall()

                Me.mVerifyComplete = InstallManager.VerifyComplete
            Catch ex As Exception
                MessageBox.Show(String.Format("Se presento el siguiente problema: {0}", ex.Message), "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try

        End Sub


        ''' <summary>
        ''' Install worker: it publishes download and log paths, creates the log folder, configures
        ''' the installer and runs the install; any exception is re-raised as an ErrorMessage
        ''' callback so it takes the same path as errors the installer reports.
        ''' </summary>
        Private Sub DoUpdateProcess()

            Try


                ' The second constructor argument is an empty string; the paths used below come
                ' from this satellite's name and version.
                Dim mPath As New CLS_PathFiles(SatelliteName, String.Empty, SatelliteVersion)

                With mPath
                    ' These are assigned on the type CLS_Process, not on an instance, so they are
                    ' shared state for any code that reads CLS_Process.PathFiles.
                    CLS_Process.PathFiles.MainPath = .MainPath
                    CLS_Process.PathFiles.DownloadFullFolderName = .DownloadFullFolderName ''con base al proyecto

                    CLS_Process.PathFiles.DownloadFullFileName = mPath.DownloadFullFileName

                    ' The log's folder is made when missing.
                    If Not System.IO.Directory.Exists(IO.Path.GetDirectoryName(.LogFullFileName)) Then
                        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(.LogFullFileName))
                    End If

                    ' Recorded here so the install page's validation can read the log after the
                    ' run.
                    LogAdd = .LogFullFileName
                    InstallManager.KeepDownloadedFile = False
                    InstallManager.isInstallProcess = True
                    InstallManager.OnlyUpdateDlls = OnlyUpdateDlls
                    ' The installer receives the target version as NewVersion on a product info
                    ' object, not through the SatelliteVersion property.
                    Dim miSatellite As New CLS_SatelliteInstaller.CLS_ProductInfo With {.Name = SatelliteName, .NewVersion = SatelliteVersion}
                    InstallManager.NewInstallSatellites(miSatellite)

                    ' MonitorSteps may already have set Result during the run; this assignment
                    ' overwrites it with the installer's own completion flag.
                    Result = InstallManager.installComplete

                End With
            Catch ex As Exception
                InstallManager.CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "ErrorMessage", .MssgGral = ex.Message})
            End Try


        End Sub


        Private Function StepResult(ByVal stp As CLS_Process.StepType) As Boolean
            Try
                Return True
            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' Maps an install step to the "Tarea" number of its row in dtbInstallationSteps. Five
        ''' update steps have fixed rows (UnzipSatellite 3, MoveFiles 4, BackupDB 5, CHK 6,
        ''' DeleteZip 7); any other step uses its numeric enum value, so a status for MoveFiles
        ''' updates the row where Tarea = 4.
        ''' </summary>
        Private Function ProgressRowPosition(ByVal StatusStepInr As CLS_SatelliteInstaller.StatusStep) As Integer
            Select Case StatusStepInr.CurrentStep
                Case CLS_Process.StepTypeUpdate.UnzipSatellite
                    Return 3
                Case CLS_Process.StepTypeUpdate.MoveFiles
                    Return 4
                Case CLS_Process.StepTypeUpdate.BackupDB
                    Return 5
                Case CLS_Process.StepTypeUpdate.CHK
                    Return 6
                Case CLS_Process.StepTypeUpdate.DeleteZip
                    Return 7
                Case Else
                    Return CInt(StatusStepInr.CurrentStep)
            End Select
        End Function

        ''' <summary>
        ''' Turns a step status into wizard navigation. DeleteZip completing at 100 percent counts
        ''' as a successful install and opens the completion page, and an error status is re-raised
        ''' as an ErrorMessage callback.
        ''' </summary>
        Private Sub MonitorSteps(ByVal StatusStepInr As CLS_SatelliteInstaller.StatusStep)
            Select Case StatusStepInr.Status
                Case CLS_Process.StatusStepType._Completed
                    If StatusStepInr.CurrentStep = CLS_Process.StepTypeUpdate.DeleteZip AndAlso StatusStepInr.ProgressAmount = 100 Then
                        Me.wpgUpdateVerification.AllowNext = True
                        Me.wpgUpdateVerification.AllowCancel = False
                        Result = True
                        Me.wbkMain.SelectedPage = Me.cpgVerificationComplete
                    End If
                Case CLS_Process.StatusStepType._Error
                    InstallManager.CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "ErrorMessage", .MssgGral = StatusStepInr.Message})
            End Select

            If ProcessCanceled Then
                ' After a confirmed cancel, download updates are ignored until they reach 100.
                ' Otherwise the completion page opens if the install has not succeeded and the
                ' step is still the download, or if the message mentions "Cancel". For example, a
                ' cancel at 40 percent of the download waits, and the download's 100 percent
                ' report with Result false then moves on.
                If StatusStepInr.CurrentStep <> CLS_Process.StepTypeUpdate.DownloadSatellite OrElse StatusStepInr.ProgressAmount = 100 Then
                    If (Not Result AndAlso StatusStepInr.CurrentStep = CLS_Process.StepTypeUpdate.DownloadSatellite) OrElse (Not String.IsNullOrEmpty(StatusStepInr.Message) AndAlso StatusStepInr.Message.Contains("Cancel")) Then
                        Me.wpgUpdateVerification.AllowNext = True
                        Me.wbkMain.SelectedPage = Me.cpgVerificationComplete
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Implementacion de eventro personalizado
        ''' </summary>
        ''' <param name="StateStep"></param>
        Private Sub CallBack_GralCallBack(ByVal sender As Object, ByVal StateStep As EVRERA.BackgroundTask.CLS_BackgroundResponse)
            ' Single entry point for worker reports; StepCustom picks the branch and Response.Obj
            ' carries the typed step status.
            Try
                Dim StatusStepInr As CLS_SatelliteInstaller.StatusStep
                Dim CurrentMessageCustom As String = StateStep.Response.StepCustom
                Select Case CurrentMessageCustom
                    ' Events are switched off here and switched back on by the ErrorMessage and
                    ' ConfirmVerified branches.
                    Case "RetryDownloadStep"
                        Me.bEnableEvents = False
                    Case "Status"
                        If Not StateStep.Response.Obj Is Nothing Then
                            StatusStepInr = TryCast(StateStep.Response.Obj, CLS_SatelliteInstaller.StatusStep)
                            If Not StatusStepInr Is Nothing Then
                                Dim strFilters As String = String.Empty
                                Dim CurrentStepRow As System.Data.DataRow
                                Dim RowSelection As System.Data.DataRow()
                                Dim RowFindStep As Integer
                                With StatusStepInr
                                    ' Example: a status for MoveFiles gives RowFindStep 4, the
                                    ' filter "Tarea = 4", and that row gets the new image, counter
                                    ' and message.
                                    RowFindStep = ProgressRowPosition(StatusStepInr)
                                    strFilters = String.Format("{0} = {1}", "Tarea", RowFindStep)
                                    RowSelection = dtbInstallationSteps.Select(strFilters)
                                End With
                                If Not RowSelection Is Nothing Then
                                    If RowSelection.Count > 0 Then
                                        CurrentStepRow = RowSelection(0)
                                        With CurrentStepRow
                                            .BeginEdit()
                                            .Item("Estatus") = CLS_Process.GetImageFromCollection(StatusStepInr.Status)
                                            ' A negative progress keeps the previous counter, and
                                            ' a null message keeps the previous text in the row.
                                            If StatusStepInr.ProgressAmount >= 0 Then
                                                .Item("ContadorMsg") = StatusStepInr.ProgressAmount
                                            End If
                                            If Not StatusStepInr.Message Is Nothing Then
                                                .Item("Mensaje") = StatusStepInr.Message
                                            End If
                                            .EndEdit()
                                        End With
                                    End If

                                End If

                                ' Navigation runs after the row update, so the grid shows the
                                ' final step state before the page changes.
                                Call MonitorSteps(StatusStepInr)
                            End If

                        End If
                    Case "StatusVerify"
                        Dim StatusVerifyInr As CLS_SatelliteInstaller.StatusVerifyStep = TryCast(StateStep.Response.Obj, CLS_SatelliteInstaller.StatusVerifyStep)
                        If StatusVerifyInr Is Nothing Then Exit Sub

                        Dim CurrentStepRow As System.Data.DataRow
                        Dim RowSelection As System.Data.DataRow()
                        Dim strFilters As String = String.Empty
                        ' Verification steps use their enum value directly as the row number,
                        ' without the remapping that install steps get.
                        strFilters = String.Format("{0} = {1}", "Tarea", CInt(StatusVerifyInr.CurrentStep))
                        RowSelection = dtbVerificationsTasks.Select(strFilters)
                        If Not RowSelection Is Nothing Then
                            If RowSelection.Count > 0 Then
                                CurrentStepRow = RowSelection(0)


                                With CurrentStepRow
                                    .BeginEdit()
                                    .Item("Estatus") = CLS_Process.GetImageFromCollection(StatusVerifyInr.Status)
                                    .Item("Mensaje") = StatusVerifyInr.Message.Trim
                                    .EndEdit()

                                End With
                            End If
                        End If


                        ' Only the Dependence step drives navigation; any other verification step
                        ' keeps Next on the log page disabled.
                        If StatusVerifyInr.CurrentStep = CLS_Process.VerifySteps.Dependence Then
                            If StatusVerifyInr.Status = CLS_Process.StatusStepType._Error Then
                                Me.wpgLog.AllowNext = False
                                ' Accepting hides this form and passes it to InstallDependency
                                ' with the project and missing product; declining reports the
                                ' cancelled check and closes the form.
                                If MessageBox.Show(StatusVerifyInr.Message, "Aviso", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
                                    Dim mProcess As New CLS_SatelliteInstaller.CLS_Processes()
                                    Me.Hide()
                                    mProcess.InstallDependency(ProyectName, StatusVerifyInr.ProductName, Me, True)


                                Else
                                    MessageBox.Show("Se cancelo la verificación de requerimientos", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Me.Close()
                                End If

                            Else
                                Me.wpgLog.AllowNext = True

                                ' When the dependency check completes, the wizard moves on to the
                                ' install page (committing the log page starts the install).
                                If StatusVerifyInr.Status = CLS_Process.StatusStepType._Completed Then
                                    ' Moving straight to the install page skips the log page, so
                                    ' Next there stays enabled only for a non-error status.
                                    Me.wbkMain.SelectedPage = wpgUpdateVerification

                                End If


                            End If

                        Else
                            Me.wpgLog.AllowNext = False
                        End If

                    Case "ErrorMessage"
                        Me.bEnableEvents = True
                        ' Errors whose StrValue contains "DBBACKUP" skip the message box and the
                        ' return to the welcome page; the splash is hidden in every case.
                        If Not StateStep.Response.StrValue.Contains("DBBACKUP") Then
                            If Not ProcessCanceled Then
                                MessageBox.Show(StateStep.Response.MssgGral, "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' Outside a cancel, the user goes back to the welcome page with
                                ' Cancel disabled, and can start a new verification from there.
                                Me.wbpWelcome.AllowCancel = False
                                Me.wbkMain.SelectedPage = Me.wbpWelcome
                            End If
                        End If

                        Me.gctLoad.Hide()

                    Case "ConfirmVerified"
                        Me.bEnableEvents = True
                        ' The installer has confirmed the check, so Next on the install page can
                        ' be used.
                        Me.wpgUpdateVerification.AllowNext = True
                        Me.gctLoad.Hide()

                End Select
            Catch ex As Exception
                MessageBox.Show(String.Format("Se presento el siguiente problema: {0}", ex.Message), "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End Sub
        ''' <summary>
        ''' Load handler. The captions are formatted before the name and version are checked, so an
        ''' empty value still reaches the title and labels but then jumps to the catch before the
        ''' callback, splash and verification table are created.
        ''' </summary>
        Private Sub wbPropertiesSetup_WelcomeIntro(ByVal sender As Object, ByVal args As System.EventArgs) Handles MyBase.Load
            Try
                With Me
                    .Text = String.Format("{0} / Actualización {1} - {2}", Application.ProductName, SatelliteName, SatelliteVersion)
                    ' The placeholder text "Chk_Net" in the wizard title is swapped for the
                    ' satellite name and version.
                    .wbkMain.Text() = .wbkMain.Text.Replace("Chk_Net", String.Format("{0} {1}", SatelliteName, SatelliteVersion))
                    .FormNameBarStaticItem.Caption = .Name
                End With
                Me.wbkMain.NextText() = "Verificar >>"
                ' The label's existing text is the format template, so its placeholders must match
                ' the arguments given here.
                Me.lblCaptionUpdateWelcome.Text = String.Format(Me.lblCaptionUpdateWelcome.Text, SatelliteName)
                Me.lblCaptionVerificacionRequerimientos.Text = String.Format(Me.lblCaptionVerificacionRequerimientos.Text, SatelliteName, SatelliteVersion)
                If String.IsNullOrEmpty(SatelliteName) OrElse String.IsNullOrEmpty(SatelliteVersion) Then
                    Throw New Exception("No especifico el nombre del satelite a actualizar")
                End If


                InstallManager.CallBack = New CLS_BackgroundCallBack
                ' This handler must be attached before either worker starts, since it is the only
                ' path by which their results reach the form.
                AddHandler InstallManager.CallBack.GralCallBack, AddressOf CallBack_GralCallBack

                Me.gctLoad = New CTRL_LoadingSplash(Me, CTRL_LoadingSplash.eLoadingType.WaitingProcess, DevExpress.Utils.HorzAlignment.Default)
                ' Assigned before any worker runs, because both callback branches get their status
                ' images through CLS_Process.GetImageFromCollection.
                CLS_Process.StatusImageCollection = Me.gstStatuscollection


                Me.dtbVerificationsTasks = CLS_Process.FillDefaultStepsVerify ''New Steps
                Me.gctLogTextBox.DataSource = dtbVerificationsTasks


                Dim miconf = New CoreFoundation.Estuder.BusinessLayer.CLS_ClientConfiguration
                Dim mConf = miconf.GetConfig
                If Not mConf Is Nothing Then
                    ' Backup frequency sets the checkbox and doBackup: Nunca turns both off,
                    ' Siempre turns both on, and PorDia turns them on unless the project's ebook
                    ' database was already backed up today. Any other value, or a missing
                    ' configuration, leaves them unchanged.
                    Select Case mConf.BackupFrecuency
                        Case CoreFoundation.Estuder.EntityObjects.CLS_EstuderConfigurationInfo.backupsFrecuency.Nunca
                            Me.chk_BackupEbookDB.Checked = False
                            InstallManager.doBackup = False
                        Case CoreFoundation.Estuder.EntityObjects.CLS_EstuderConfigurationInfo.backupsFrecuency.Siempre
                            Me.chk_BackupEbookDB.Checked = True
                            InstallManager.doBackup = True

                        Case CoreFoundation.Estuder.EntityObjects.CLS_EstuderConfigurationInfo.backupsFrecuency.PorDia
                            Dim biz As New CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy
                            biz.LicenseServiceActive()
                            ' .Date drops the time, so a backup at any hour today counts as today
                            ' and PorDia skips the backup.
                            Dim lastBackupDate = EVRERA.DataAccess.SqlHelper.VerifyLastBackup(biz.GetProject(CInt(EVRERA.GLOBAL.CONFIG.ProjectCode)).EbookDatabase).Date
                            If lastBackupDate = DateTime.Now.Date Then
                                Me.chk_BackupEbookDB.Checked = False
                                InstallManager.doBackup = False
                            Else
                                Me.chk_BackupEbookDB.Checked = True
                                InstallManager.doBackup = True
                            End If
                    End Select

                End If

            Catch ex As Exception
                MessageBox.Show(String.Format("Se presento el siguiente problema: {0}", ex.Message), "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Sub

        ''' <summary>
        ''' Committing the welcome page starts requirement verification on a worker thread; its
        ''' results come back as StatusVerify, ConfirmVerified or ErrorMessage callbacks, and the
        ''' log page's Back is disabled for the run.
        ''' </summary>
        Private Sub wbPropertiesSetup_ConfirmVerification(ByVal sender As Object, ByVal args As System.EventArgs) Handles wbpWelcome.PageCommit
            Try

                Me.wbkMain.NextText() = "Verificar >>"
                Me.wbkMain.FinishText = "Siguiente"
                Me.wpgLog.AllowBack = False
                InstallManager.ProyectINFOInstall = ProyectName
                InstallManager.CallBack.RunMethod(New Thread(Sub()
                                                                 VerificationRequirement()
                                                             End Sub))


            Catch ex As Exception
                Me.wbpWelcome.AllowCancel = True
                MessageBox.Show(String.Format("Se presento el siguiente problema: {0}", ex.Message), "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
        End Sub

        Private Sub wbPropertiesSetup_ConfirmDownloadSatellite(ByVal sender As Object, ByVal args As System.EventArgs) Handles cpgVerificationComplete.PageCommit


        End Sub


        ''' <summary>
        ''' e.Cancel is always set, so the wizard never closes itself; once the install has started,
        ''' a confirmed cancel marks ProcessCanceled and aborts the callback's worker, and otherwise
        ''' the owner form (when EnableForm) and this form are closed.
        ''' </summary>
        Private Sub wbkMain_CancelClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wbkMain.CancelClick
            Try
                e.Cancel = True
                If CancelProcess Then
                    If MessageBox.Show("En este momento se esta ejecutan do procesos, ¿desea canelar la operación?" & vbNewLine & vbNewLine _
                                       , "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                        Me.ProcessCanceled = True
                        Me.wbpWelcome.AllowCancel = False
                        InstallManager.CallBack.Abort()
                    End If
                    Exit Sub

                Else
                    If EnableForm AndAlso NameForm IsNot Nothing Then NameForm.Close()
                    Me.Close()
                End If

            Catch ex As Exception
                MessageBox.Show(String.Format("Se presento el siguiente problema: {0}", ex.Message), "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            End Try
        End Sub

        Private Sub xCNC270010_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
            Try


                Dim debugProccess As New System.Diagnostics.Process
                Dim nameProcess As String = IIf(SatelliteName = "eBook", "eBookWinGUI", SatelliteName)
                For Each currentProcess As Object In System.Diagnostics.Process.GetProcesses()
                    If currentProcess.Item = nameProcess Then

                    End If
                Next

            Catch ex As Exception
                Console.WriteLine(String.Format("Se presento el siguiente problema: {0}", ex.Message))
            End Try
        End Sub


        ''' <summary>
        ''' Committing the log page starts the install. The backup choice must be final before
        ''' FillDefaultSteps, because the step table depends on it: with doBackup on, OnlyUpdateDlls
        ''' off and backupSize 12, the user is asked about roughly 12 minutes, and No drops the
        ''' backup from the run.
        ''' </summary>
        Private Sub wbpFinishVerifyRequeriment_DownloadCompleteSatellite(ByVal sender As Object, ByVal args As System.EventArgs) Handles wpgLog.PageCommit
            Try
                If InstallManager.doBackup AndAlso Not OnlyUpdateDlls AndAlso InstallManager.backupSize >= 5 Then
                    If MessageBox.Show(String.Format("El proceso de Actualización realizará backUps de las base de datos y esta operación va a demorar." & vbNewLine & "Estimamos aproximadamente {0} minutos.¿Desea continuar?", InstallManager.backupSize), "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                        InstallManager.doBackup = False
                    End If
                End If

                ' Set before the worker starts so that a cancel from now on asks to abort the
                ' install.
                Me.CancelProcess = True
                Me.wbkMain.NextText = "Iniciar"
                Me.dtbInstallationSteps = CLS_Process.FillDefaultSteps(OnlyUpdateDlls, InstallManager.doBackup)
                Me.pbTasksToUpdate.DataSource = Me.dtbInstallationSteps
                ' Next stays disabled until MonitorSteps or a ConfirmVerified callback enables it.
                Me.wpgUpdateVerification.AllowNext = False

                InstallManager.CallBack.RunMethod(New Thread(Sub()

                                                                 DoUpdateProcess()

                                                             End Sub))
                Exit Sub

            Catch

            End Try
        End Sub

        ''' <summary>
        ''' Builds the final caption on the install page. Without a successful Result it states
        ''' whether the install was cancelled or not carried out, then appends the log file (text,
        ''' two line breaks, then the log lines) when the file exists.
        ''' </summary>
        Private Sub wbpURLSatelliteIntro_ValidatedURLSatellite(ByVal sender As Object, ByVal args As DevExpress.XtraWizard.WizardPageValidatingEventArgs) Handles wpgUpdateVerification.PageValidating
            Try
                Me.wpgUpdateVerification.AllowCancel = False

                If Not Result Then
                    Dim MesageInform As String = String.Empty
                    If ProcessCanceled Then
                        MesageInform = "Se canceló la instalación del Satelite {0}"
                    Else

                        MesageInform = "No se realizó la instalación del Satelite {0}"
                    End If

                    Me.lblCaptionVerificacionRequerimientos.Text = String.Format(MesageInform, SatelliteName)

                End If

                If System.IO.File.Exists(LogAdd) Then
                    Me.lblCaptionVerificacionRequerimientos.Text = String.Format("{0}{1}{1}{2}", Me.lblCaptionVerificacionRequerimientos.Text, ControlChars.NewLine, String.Join(ControlChars.NewLine, System.IO.File.ReadAllLines(LogAdd)))
                End If

            Catch

            End Try
        End Sub

        ''' <summary>
        ''' Reruns verification only when no worker thread exists or the previous one has finished,
        ''' so two runs never share InstallManager at once.
        ''' </summary>
        Private Sub btnCancelUpdate_Click(sender As Object, e As EventArgs) Handles bbn_QuitarLicencia.Click
            Try
                If IsNothing(InstallManager.CallBack.ThreadToRun) OrElse Not InstallManager.CallBack.ThreadToRun.IsAlive Then
                    InstallManager.CallBack.RunMethod(New Thread(Sub()
                                                                     VerificationRequirement()
                                                                 End Sub))

                End If

            Catch ex As Exception
                MessageBox.Show(String.Format("Se presento el siguiente problema: {0}", ex.Message), "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
        End Sub

        ''' <summary>
        ''' Changing to the wizard's third page while verification is incomplete asks for
        ''' confirmation, and answering No cancels the page change.
        ''' </summary>
        Private Sub wbkMain_SelectedPageChanging(sender As Object, e As WizardPageChangingEventArgs) Handles wbkMain.SelectedPageChanging
            Try
                If e.Page.Equals(Me.wbkMain.Pages(2)) AndAlso Not Me.mVerifyComplete Then
                    Dim create As DialogResult = MessageBox.Show("El proceso de instalación no esta completo, ¿Desea salir?", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If create = Windows.Forms.DialogResult.No Then
                        e.Cancel = True
                    End If
                End If

            Catch
                Exit Sub
            End Try
        End Sub

        ''' <summary>
        ''' Keeps doBackup matched to the checkbox; it also fires when the Load handler sets Checked
        ''' to a new value.
        ''' </summary>
        Private Sub chk_BackupEbookDB_CheckedChanged(sender As Object, e As EventArgs) Handles chk_BackupEbookDB.CheckedChanged
            Try
                InstallManager.doBackup = Me.chk_BackupEbookDB.Checked
            Catch ex As Exception
                MessageBox.Show(String.Format("Se presento el siguiente problema: {0}", ex.Message), "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
        End Sub

        Private Sub wbkMain_Click(sender As Object, e As EventArgs) Handles wbkMain.Click

        End Sub
    End Class


End Namespace
