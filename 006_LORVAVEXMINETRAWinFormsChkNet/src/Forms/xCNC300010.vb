' Runs a setup wizard that creates the Minetra database, then the administrator user, then shows
' project migration and product updates. The validation handlers for page 1 and page 2 never pass
' the page themselves. Each starts a worker thread through a CLS_BackgroundCallBack. The worker
' reports Begin, then Abort on success or MessageCustom or False on failure, and always End. A
' matching callback reacts by toggling the splash, the Next button and the bEnableEvents guard.
' Abort is the success signal, and its callback calls SetNextPage to move the wizard on. Closing
' the form is allowed only from page index 0 after confirmation, or from page index 5.
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.EVRERA.Controls
Imports LORVAVEX.EVRERA.BackgroundTask
Imports LORVAVEX.EVRERA.Classes
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.DbMinetraWS
Imports System.Threading
Imports System.ComponentModel

Namespace Forms
Public Class xCNC300010

    ''' <summary>
    ''' K.ID receives the value returned by SaveRootUser. A value above zero is what lets the
    ''' administrator step succeed.
    ''' </summary>
    Private K As New CLS_USUARIO
    ''' <summary>
    ''' Used here only to call CreateDbRalriRabase with the project info built on page 1.
    ''' </summary>
    Private L As New CoreFoundation.Chk_Net.BusinessLayer.CLS_Project
    ''' <summary>
    ''' The service called for SaveDbMinetraConnection, SaveLicence and SaveRootUser.
    ''' </summary>
    Private N As New CoreFoundation.DbMinetraWS.Service
    ''' <summary>
    ''' Filled from five LicenseInfo fields just before SaveLicence, so its contents reflect the
    ''' latest database step.
    ''' </summary>
    Private O As New CoreFoundation.DbMinetraWS.CLS_LicenseInfo
    ''' <summary>
    ''' Rebuilt on every page-1 validation from the trimmed inputs, then read by the worker thread.
    ''' </summary>
    Private M As CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo
    Private P As CLS_SQLConnectionInfo
    ''' <summary>
    ''' Holds the result of SaveDbMinetraConnection. Creation continues only when it is above zero.
    ''' </summary>
    Private Q As Integer = 0
    ''' <summary>
    ''' Callback object for the database worker. Its events go to
    ''' AddOnsBackgroundExecuteGralCallBack.
    ''' </summary>
    Private R As CLS_BackgroundCallBack
    Private S As CLS_BackgroundCallBack
    ''' <summary>
    ''' Callback object for the administrator worker. Its events go to AddSuperUserGralCallBack.
    ''' </summary>
    Private T As CLS_BackgroundCallBack
    ''' <summary>
    ''' Splash shown on Begin and hidden on End (and on MessageCustom in the database callback).
    ''' </summary>
    Private U As CTRL_LoadingSplash

    ''' <summary>
    ''' The database worker reads its SerialKey, Id, ClientId, MaximumProjects, MaximumUsers and
    ''' ExpirationDate. The administrator worker reads its SerialKey.
    ''' </summary>
    Public Property LicenseInfo As CoreFoundation.CHK_NET.EntityObjects.CLS_LicenseInfo
    ''' <summary>
    ''' Written only in the Finish handler from CheckEdit1, so it keeps its default False unless
    ''' Finish is clicked.
    ''' </summary>
    Public Property OpenAdminProjects As Boolean
    Public Property LicenseServiceProxy As CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy

    ''' <summary>
    ''' Runs under the bEnableEvents guard. If the guard is already False, none of the setup runs
    ''' and R, T and U stay unset.
    ''' </summary>
    Private Sub xCNC300010_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        If bEnableEvents Then
            bEnableEvents = False
            Try

                FormNameBarStaticItem.Caption = Me.Name
                R = New CLS_BackgroundCallBack()
                ' The handlers are attached here, before any page can validate, so the first Begin
                ' event raised by a worker has a receiver.
                AddHandler R.GralCallBack, New EventHandler(Of CLS_BackgroundResponse)(AddressOf AddOnsBackgroundExecuteGralCallBack)
                T = New CLS_BackgroundCallBack()
                AddHandler T.GralCallBack, New EventHandler(Of CLS_BackgroundResponse)(AddressOf AddSuperUserGralCallBack)
                ' LicenseInfo and LicenseServiceProxy must be set before the form loads. They are
                ' copied into the administrator and migration controls here, and LicenseInfo is also
                ' read by both workers.
                Me.BasicCreateSuperUserUserControl1.LicenseInfo = Me.LicenseInfo
                Me.BasicCreateSuperUserUserControl1.LicenseServiceProxy = Me.LicenseServiceProxy
                Me.MigrateProjectsXtraUserControl5.LicenseInfo = Me.LicenseInfo
                Me.MigrateProjectsXtraUserControl5.LicenseServiceProxy = Me.LicenseServiceProxy
                ' The splash is created once over this form, large and horizontally centered, and
                ' then reused by both workers.
                U = New CTRL_LoadingSplash(Me, CTRL_LoadingSplash.eLoadingType.Large, DevExpress.Utils.HorzAlignment.Center)
            Catch ex As Exception
                ' A load error is only reported; the form stays open with whatever setup finished
                ' before the exception.
                MessageBox.Show(String.Format("Error en la carga del formulario: {0}", ex.Message), eSystemMessageCaption.Evsato, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                bEnableEvents = True
            End Try
        End If
    End Sub

    Private Sub WizardPage1_PageValidating(sender As System.Object, e As DevExpress.XtraWizard.WizardPageValidatingEventArgs) Handles WizardPage1.PageValidating
        If bEnableEvents Then
            bEnableEvents = False
            ' Valid is set False up front and never set True in this handler. The page advances
            ' only when the worker's Abort callback calls SetNextPage.
            e.Valid = False
            Try

                Me.M = New CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo()
                With Me.M
                    .MinetraServer = Me.ComboBoxEdit1.Text.Trim()
                    .MinetraUser = Me.TextEdit3.Text.Trim()
                    .MinetraPassword = Me.TextEdit4.Text.Trim()
                    .RalriRabase = Me.TextEdit2.Text.Trim()
                    ' Throws on the first empty field, which jumps to the Catch below, so no
                    ' worker is started. Its True result is not used.
                    Me.ValidateDataCreateProject()
                End With

                ' P carries the same trimmed values as M. P goes to SaveDbMinetraConnection, while
                ' M feeds database creation and the global settings.
                Me.P = New CLS_SQLConnectionInfo()
                With Me.P
                    .Server = Me.ComboBoxEdit1.Text.Trim()
                    .UserName = Me.TextEdit3.Text.Trim()
                    .Password = Me.TextEdit4.Text.Trim()
                    .Database = Me.TextEdit2.Text.Trim()
                End With

                ' Starts CrearDataBase on a new thread through R and returns at once. The Finally
                ' below therefore runs while the worker may still be running.
                R.RunMethod(New Thread(Sub() CrearDataBase(R)))

            Catch ex As Exception
                e.Valid = False
                MessageBox.Show(String.Format("No fue posible crear su base de datos Minetra: {0}", ex.Message), eSystemMessageCaption.Evsato, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                bEnableEvents = True
                SetProgramMessage(String.Empty)
            End Try
        End If
    End Sub

    Private Sub WizardPage2_PageValidating(sender As Object, e As DevExpress.XtraWizard.WizardPageValidatingEventArgs) Handles WizardPage2.PageValidating
        If bEnableEvents Then
            bEnableEvents = False
            Try
                e.Valid = False
                ' If the control reports an invalid configuration, no worker starts and the page
                ' stays, because Valid is already False.
                If Me.BasicCreateSuperUserUserControl1.ControlConfigurationIsValid() Then
                    T.RunMethod(New Thread(Sub() CrearSuperUsuarioAdministrador(T)))
                End If
            Catch ex As Exception
                e.Valid = False
                MessageBox.Show(String.Format("No fue posible crear el usuario administrador: {0}", ex.Message), eSystemMessageCaption.Evsato, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                bEnableEvents = True
            End Try
        End If
    End Sub

    Private Sub WizardControl1_FinishClick(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.FinishClick
        If bEnableEvents Then
            bEnableEvents = False
            Try
                ' Cancels the wizard's own finish and sets DialogResult instead. The close still
                ' passes through FormClosing, which allows it only on page index 0 or 5.
                e.Cancel = True
                Me.OpenAdminProjects = Me.CheckEdit1.Checked
                DialogResult = Windows.Forms.DialogResult.OK
            Catch ex As Exception
                MessageBox.Show(String.Format("Ocurrió un error cerrando el formulario: {0}", ex.Message), eSystemMessageCaption.Evsato, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                bEnableEvents = True
            End Try
        End If
    End Sub

    Private Sub WizardControl1_CancelClick(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.CancelClick
        If bEnableEvents Then
            bEnableEvents = False
            Try
                ' Answering Yes lets the wizard's cancel go through. No keeps the wizard open.
                If MessageBox.Show("¿Desea cancelar la salida del asistente?" + Environment.NewLine + "Su proceso será cancelado", eSystemMessageCaption.Evsato, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format("No fue posible iniciar el Wizard: {0}", ex.Message), eSystemMessageCaption.Evsato, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                bEnableEvents = True
            End Try
        End If
    End Sub

    Private Sub WizardPage3_PageInit(sender As System.Object, e As System.EventArgs) Handles WizardPage3.PageInit
        Me.MigrateProjectsXtraUserControl5.LoadProjects()
        ' Disables the Cancel button for this page after loading the project list each time the
        ' page initializes.
        Me.WizardPage3.AllowCancel = False
    End Sub

    ''' <summary>
    ''' Not guarded by bEnableEvents. If Complete is True, the page passes at once. Otherwise the
    ''' user decides: Yes passes even with migration unfinished, and No keeps the page.
    ''' </summary>
    Private Sub WizardPage3_PageValidating(sender As System.Object, e As DevExpress.XtraWizard.WizardPageValidatingEventArgs) Handles WizardPage3.PageValidating
        If Me.MigrateProjectsXtraUserControl5.Complete Then
            e.Valid = True
        Else
            If MessageBox.Show("Aun está en proceso la migración de datos" + Environment.NewLine + "¿Aún así desea cerrar el Asistente?",
                eSystemMessageCaption.Evsato,
                MessageBoxButtons.YesNo,
                MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                e.Valid = True
            Else
                e.Valid = False
            End If
        End If
    End Sub

    Private Sub WizardPage2_PageInit(sender As System.Object, e As System.EventArgs) Handles WizardPage2.PageInit
        Me.BasicCreateSuperUserUserControl1.InitialsTextEdit.Focus()
    End Sub

    Private Sub WizardPage1_PageInit(sender As System.Object, e As System.EventArgs) Handles WizardPage1.PageInit
        Me.TextEdit2.Focus()
    End Sub

    Private Sub xCNC300010_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Example: on index 0 the user is asked and the answer decides; on index 5 the close goes
        ' through; on index 2, or any other index, the close is always cancelled.
        Select Case WizardControl1.SelectedPageIndex
            Case 0
                '******* Bienvenido Debe salir'
                e.Cancel = Me.ValidarCancelarSalidaDeObra()
            Case 5
                e.Cancel = False
            Case Else
                e.Cancel = True
        End Select
    End Sub

    ''' <summary>
    ''' Returns the value for e.Cancel, so it is inverted. Answering Yes returns False and lets the
    ''' form close, while No returns True and keeps it open.
    ''' </summary>
    Private Function ValidarCancelarSalidaDeObra() As Boolean
        If MessageBox.Show("¿Desea cancelar la salida del asistente?" + Environment.NewLine + "Su proceso será cancelado", eSystemMessageCaption.Evsato, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub SimpleButton3_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButton3.Click
        Me.UpdateProductsXtraUserControl1.OpenAssistantUpdate()
    End Sub

#Region "STEP AUTHORIZATION"

    ''' <summary>
    ''' Checks the fields in this order: database name, server, password, user. Each check trims the
    ''' text, so whitespace-only input counts as empty, and focus moves to the first failing field
    ''' before the exception.
    ''' </summary>
    Private Function ValidateDataCreateProject() As Boolean
        If String.IsNullOrEmpty(Me.TextEdit2.Text.Trim()) Then
            Me.TextEdit2.Focus()
            Throw New Exception("El nombre de la base de datos Minetra es incorrecto")
        End If
        If String.IsNullOrEmpty(Me.ComboBoxEdit1.Text.Trim()) Then
            Me.ComboBoxEdit1.Focus()
            Throw New Exception("No ha especificado el servidor de SQL donde desea crear la BD Minetra")
        End If
        If String.IsNullOrEmpty(Me.TextEdit4.Text.Trim()) Then
            Me.TextEdit4.Focus()
            Throw New Exception("El password de SQL es incorrecto")
        End If
        If String.IsNullOrEmpty(Me.TextEdit3.Text.Trim()) Then
            Me.TextEdit3.Focus()
            Throw New Exception("El usuario asignado en DBMinetra es incorrecto")
        End If
        Return True
    End Function

    ''' <summary>
    ''' Handles events from the database worker. Begin locks the guard, shows the splash and
    ''' disables Next. MessageCustom shows the error and re-enables Next so the user can retry.
    ''' Abort means success and advances the wizard. End hides the splash and releases the guard.
    ''' </summary>
    Private Function AddOnsBackgroundExecuteGralCallBack(ByVal sender As Object, Response As CLS_BackgroundResponse) As Boolean
        Try
            Select Case Response.Response.StepCustom
                Case CLS_BackgroundResponse.eStepCustom.MessageCustom
                    'Se debe mostrar un mensaje en el MessageBox
                    MessageBox.Show(Response.Response.StrValue, eSystemMessageCaption.Evsato, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Me.WizardPage1.AllowNext = True
                    Me.U.Hide()
                ' Only shows a message here. The splash and the guard are restored by the End
                ' event that follows.
                Case CLS_BackgroundResponse.eStepCustom.False
                    MessageBox.Show("No se puede continuar con la configuración de la base de datos", eSystemMessageCaption.Evsato, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case CLS_BackgroundResponse.eStepCustom.Begin
                    Me.bEnableEvents = False
                    Me.U.Show("MINETRA", "Creando la base de datos ..")
                    Me.SetProgramMessage("Creando la base de datos ..")
                    Me.WizardPage1.AllowNext = False
                Case CLS_BackgroundResponse.eStepCustom.End
                    Me.U.Hide()
                    Me.bEnableEvents = True
                ' Next is re-enabled before SetNextPage, which moves the wizard without page 1
                ' ever validating.
                Case CLS_BackgroundResponse.eStepCustom.Abort
                    Me.WizardPage1.AllowNext = True
                    Me.SetProgramMessage(String.Empty)
                    Me.WizardControl1.SetNextPage()
            End Select
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, eSystemMessageCaption.Evsato)
        End Try
    End Function

    ''' <summary>
    ''' Raises Begin, then saves the connection. If that save returns a positive value, it creates
    ''' the database, writes the global settings, saves the license remotely and locally, and raises
    ''' Abort. Any other value, or an exception, raises MessageCustom or False instead. End is
    ''' raised in every case.
    ''' </summary>
    Private Sub CrearDataBase(ByVal cs As CLS_BackgroundCallBack)
        Try
            cs.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = CLS_BackgroundResponse.eStepCustom.Begin})

            Me.Q = Me.N.SaveDbMinetraConnection(Me.LicenseInfo.SerialKey, Me.LicenseInfo.Id, Me.P)

            ' Example: a return of 0 sends MessageCustom with an empty detail after the colon, and
            ' nothing else runs. A return of 7 continues to CreateDbRalriRabase.
            If Me.Q > 0 Then
                Me.L.CreateDbRalriRabase(Me.M)
                ' The global connection settings are written only after CreateDbRalriRabase
                ' returns without throwing, so a failed creation leaves them as they were.
                LORVAVEX.EVRERA.GLOBAL.CONFIG_CORP.DbMinetraServer = Me.M.MinetraServer
                LORVAVEX.EVRERA.GLOBAL.CONFIG_CORP.DbMinetraUser = Me.M.MinetraUser
                LORVAVEX.EVRERA.GLOBAL.CONFIG_CORP.DbMinetraPassword = Me.M.MinetraPassword
                LORVAVEX.EVRERA.GLOBAL.CONFIG_CORP.DbRalriRaBase = Me.M.RalriRabase

                ' Only these five license fields are copied into O before SaveLicence.
                With Me.O
                    .ClientId = Me.LicenseInfo.ClientId
                    .SerialKey = Me.LicenseInfo.SerialKey
                    .MaximumProjects = Me.LicenseInfo.MaximumProjects
                    .MaximumUsers = Me.LicenseInfo.MaximumUsers
                    .ExpirationDate = Me.LicenseInfo.ExpirationDate
                End With
                Me.N.SaveLicence(Me.O)

                'Creo el archivo de Licencia Local
                Dim CLS_LocalLicense As New CoreFoundation.Chk_Net.BusinessLayer.CLS_LocalLicense
                ' The local license file is written after the remote SaveLicence, so a failure
                ' there still leaves the remote license saved.
                CLS_LocalLicense.SaveDbMinetraLocal(Me.LicenseInfo)

                ' Abort is sent only after every save above has returned without throwing.
                cs.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = CLS_BackgroundResponse.eStepCustom.Abort})
            Else
                cs.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = CLS_BackgroundResponse.eStepCustom.MessageCustom, .StrValue = String.Format("La BD ya Existe Error : {0}", "")})
            End If
        Catch ex As Exception
            ' When an exception occurs while cancellation is pending, the worker sends False and
            ' no detail. Otherwise it sends MessageCustom with the exception text.
            If cs.CancellationPending Then
                cs.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = CLS_BackgroundResponse.eStepCustom.False})
            Else
                cs.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = CLS_BackgroundResponse.eStepCustom.MessageCustom, .StrValue = String.Format("La BD ya Existe Error : {0}", ex.Message)})
            End If
        Finally
            ' End always comes last, after Abort, MessageCustom or False, so the splash is hidden
            ' and the guard released in every outcome.
            cs.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = CLS_BackgroundResponse.eStepCustom.End})
        End Try
    End Sub

    ''' <summary>
    ''' Works like the database callback, with two differences. MessageCustom does not hide the
    ''' splash, leaving that to End. Abort calls SetNextPage without re-enabling Next on page 2.
    ''' </summary>
    Private Function AddSuperUserGralCallBack(ByVal sender As Object, Response As CLS_BackgroundResponse) As Boolean
        Try
            Select Case Response.Response.StepCustom
                Case CLS_BackgroundResponse.eStepCustom.MessageCustom
                    'Se debe mostrar un mensaje en el MessageBox
                    MessageBox.Show(Response.Response.StrValue, eSystemMessageCaption.Evsato, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Me.WizardPage2.AllowNext = True
                    Exit Function
                Case CLS_BackgroundResponse.eStepCustom.False
                    MessageBox.Show("No se puede continuar con la configuración de la base de datos", eSystemMessageCaption.Evsato, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Function
                Case CLS_BackgroundResponse.eStepCustom.Begin
                    Me.bEnableEvents = False
                    Me.WizardPage2.AllowNext = False
                    Me.U.Show("MINETRA", "Creando el usuario Administrador ..")
                    Me.SetProgramMessage("Creando el usuario Administrador ..")
                Case CLS_BackgroundResponse.eStepCustom.End
                    Me.U.Hide()
                    Me.bEnableEvents = True
                Case CLS_BackgroundResponse.eStepCustom.Abort
                    Me.WizardControl1.SetNextPage()
                    Me.SetProgramMessage(String.Empty)
            End Select
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, eSystemMessageCaption.Evsato)
        End Try
    End Function

    ''' <summary>
    ''' Raises Begin, builds the user record from the control's fields and sends it with the license
    ''' serial key. On an ID above zero, it creates the user through the control and raises Abort;
    ''' otherwise it raises MessageCustom. End is always raised.
    ''' </summary>
    Private Sub CrearSuperUsuarioAdministrador(ByVal cs As CLS_BackgroundCallBack)
        Try
            cs.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = CLS_BackgroundResponse.eStepCustom.Begin})
            'Se procede a crear el súper usuario administrador BasicCreateSuperUserUserControl1
            Dim DataUser As New CLS_SuperUserInfo
            With DataUser
                ' These values are read untrimmed, unlike the page-1 inputs.
                .Initials = Me.BasicCreateSuperUserUserControl1.InitialsTextEdit.Text
                .Name = Me.BasicCreateSuperUserUserControl1.NameTextEdit.Text
                .Password = Me.BasicCreateSuperUserUserControl1.PasswordTextEdit.Text
                .Login = Me.BasicCreateSuperUserUserControl1.UserNameTextEdit.Text
                .Email = Me.BasicCreateSuperUserUserControl1.EmailTextEdit.Text
                .Telefono = Me.BasicCreateSuperUserUserControl1.TelefonoTextEdit.Text
                Me.K.ID = Me.N.SaveRootUser(Me.LicenseInfo.SerialKey, DataUser)
            End With
            ' Example: SaveRootUser returning 0 gives the "No fue posible crear el usuario
            ' administrador" message, and the page stays. Returning 12 creates the user through
            ' the control and advances.
            If Me.K.ID > 0 Then
                Me.BasicCreateSuperUserUserControl1.License = Me.LicenseInfo.SerialKey
                Me.BasicCreateSuperUserUserControl1.CreateUser()
                ' Abort is sent only when the ID is above zero, so the wizard advances only then.
                cs.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = CLS_BackgroundResponse.eStepCustom.Abort})
            Else
                cs.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = CLS_BackgroundResponse.eStepCustom.MessageCustom, .StrValue = "No fue posible crear el usuario administrador"})
            End If
        Catch ex As Exception
            ' When an exception occurs while cancellation is pending, the worker sends False.
            ' Otherwise it reports the exception text through MessageCustom.
            If cs.CancellationPending Then
                cs.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = CLS_BackgroundResponse.eStepCustom.False})
            Else
                cs.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = CLS_BackgroundResponse.eStepCustom.MessageCustom, .StrValue = String.Format("La BD ya Existe Error : {0}", ex.Message)})
            End If
        Finally
            ' Sent in every outcome so that the splash is hidden and bEnableEvents is set back to
            ' True.
            cs.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = CLS_BackgroundResponse.eStepCustom.End})
        End Try
    End Sub

    ''' <summary>
    ''' Handles the PageInit of WizardPage4, not WizardPage3, and reloads the update control's data
    ''' each time that page initializes.
    ''' </summary>
    Private Sub WizardPage3_PageInit_1(sender As System.Object, e As System.EventArgs) Handles WizardPage4.PageInit
        Me.UpdateProductsXtraUserControl1.LoadDataControl()
    End Sub

#End Region


End Class
End Namespace
