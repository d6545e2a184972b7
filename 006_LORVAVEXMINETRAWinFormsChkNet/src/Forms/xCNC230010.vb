' A DevExpress wizard that creates a new project. The first page takes a project name and code,
' the second validates the database setup and creates the project, and the admin page reads the
' system configuration, creates an admin user and saves client settings with proxy details. Most
' work is delegated to CreateProjectXtraUserControl, which the form feeds license data, proxy
' settings and the typed name and code. Guarded handlers clear the shared bEnableEvents flag on
' entry and restore it in Finally, so events raised while one runs are skipped. Each Finally also
' clears the status text shown through SetProgramMessage.
Imports LORVAVEX.MINETRA.CoreFoundation
Imports E_BL = LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer
Imports E_EO = LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects

Namespace Forms
Public Class xCNC230010

#Region "Properties -------------------------------------------------------------------------------"

  ''' <summary>
  ''' The form stores no license itself; reads and writes go straight to the embedded project
  ''' control. Set it before page one validates, because that step passes its SerialKey to
  ''' SuggestDatabaseNames.
  ''' </summary>
  Public Property LicenseInfo As LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_LicenseInfo
    Get
      Return CreateProjectXtraUserControl.LicenseInfo
    End Get
    Set(ByVal value As LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_LicenseInfo)
      CreateProjectXtraUserControl.LicenseInfo = value
    End Set
  End Property

  ''' <summary>
  ''' A pass-through to the project control. The admin page later copies this proxy's host, port and
  ''' credentials into the saved client configuration.
  ''' </summary>
  Public Property LicenseServiceProxy As LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy
    Get
      Return CreateProjectXtraUserControl.LicenseServiceProxy
    End Get
    Set(value As LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy)
      Me.CreateProjectXtraUserControl.LicenseServiceProxy = value
      CreateProjectXtraUserControl.LicenseServiceProxy = value
    End Set
  End Property

#End Region

#Region "Form Events -----------------------------------------------------------------------------"

  ''' <summary>
  ''' Setup runs only while bStart is True and clears it first, so it does not repeat for this form
  ''' instance.
  ''' </summary>
  Private Sub xCNC230010_Activated(sender As Object, e As EventArgs) Handles Me.Load
    If bStart Then
      bStart = False
      Cursor = Cursors.WaitCursor
      FormNameBarStaticItem.Caption = MyBase.Name
      If bEnableEvents Then
        bEnableEvents = False
        Try
          SetProgramMessage("Cargando")

          'Reemplazo de la palabra PROYECTO por el per. iden. del proyecto
          WizardControl.IntroductionText = WizardControl.IntroductionText.Replace("PROYECTO", GlobalWinVariables.ClientName)
          WizardControl.FinishText = WizardControl.FinishText.Replace("PROYECTO", GlobalWinVariables.ClientName)

        Catch ex As Exception
          ' A failure here is only shown to the user; the form stays open.
          MessageBox.Show(ex.Message)
        Finally
          SetProgramMessage(String.Empty)
          Cursor = Cursors.Default
          bEnableEvents = True
        End Try
      End If
    End If

  End Sub

#End Region

#Region "Identificador del proyecto"

  Private Sub WizardControl_CancelClick(sender As Object, e As ComponentModel.CancelEventArgs) Handles WizardControl.CancelClick
    Close()
  End Sub

  ''' <summary>
  ''' Commit runs after validation has passed, switching the project control from showing project
  ''' info to creating databases for the next page.
  ''' </summary>
  Private Sub WizardPage1_PageCommit(sender As Object, e As EventArgs) Handles WizardPage1.PageCommit
    CreateProjectXtraUserControl.ShowProjectInfo = False
    CreateProjectXtraUserControl.CreateDatabases = True
  End Sub

  ''' <summary>
  ''' Only forward moves are validated, so going back never runs the checks. The name and code are
  ''' copied into the project control before it validates them, and any exception it throws becomes
  ''' the page error text and blocks navigation.
  ''' </summary>
  Private Sub WizardPage1_PageValidating(sender As Object, e As DevExpress.XtraWizard.WizardPageValidatingEventArgs) Handles WizardPage1.PageValidating
    If e.Direction = DevExpress.XtraWizard.Direction.Forward Then
      If bEnableEvents Then
        bEnableEvents = False
        Try
          SetProgramMessage(Strings.Words.Proyect & " " & Strings.Words.Magnitudes.ValidateInitializers)
          'Pasa los datos de inicializadores y nombre del proyecto
          CreateProjectXtraUserControl.ProjectNameTextEdit.Text = ProjectNameTextEdit.Text
          CreateProjectXtraUserControl.ProjectCodeTextEdit.Text = ProjectCodeTextEdit.Text
          'Valida los inicializadores y el nombre del proyecto
          CreateProjectXtraUserControl.ValidateProjectNameAndCode()
          'Sugiere los nombres de las bases de datos de acuerdo al no inicializadores
          CreateProjectXtraUserControl.SuggestDatabaseNames(LicenseInfo.SerialKey)
          ' The control is unlocked for editing only after validation and name suggestion have
          ' both succeeded.
          CreateProjectXtraUserControl.ReadOnly = False
          e.Valid = True
        Catch ex As Exception
          e.ErrorText = ex.Message
          e.Valid = False
        Finally
          SetProgramMessage(String.Empty)
          Cursor = Cursors.Default
          bEnableEvents = True
        End Try
      End If
    End If
  End Sub

#End Region

#Region "Creación de las Bases de Datos"
  ''' <summary>
  ''' The default database is downloaded only if the user answers Yes; the prompt text is formatted
  ''' with the client name.
  ''' </summary>
  Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
    If bEnableEvents Then
      bEnableEvents = False
      Try
        If MessageBox.Show(String.Format(Strings.Messages.Info.BajarArchivosDll, GlobalWinVariables.ClientName),
                           Strings.Messages.Info.Attention,
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
          SetProgramMessage("Descargando DLL")
          CreateProjectXtraUserControl.GetNewProjectDefaultDatabase()
        End If
      Catch ex As Exception
        MessageBox.Show(ex.Message)
      Finally
        SetProgramMessage(String.Empty)
        Cursor = Cursors.Default
        bEnableEvents = True
      End Try
    End If
  End Sub

  Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
    MessageBox.Show(Strings.Messages.Instructions.CloseCreateDatabases, Strings.Messages.Info.Information, MessageBoxButtons.OK, MessageBoxIcon.Information)
  End Sub

  ''' <summary>
  ''' Navigation and Cancel are disabled during the long validation and creation steps and
  ''' re-enabled in Finally whatever the outcome. A failed configuration check blocks the page
  ''' without error text; a failed CreateProject sets a fixed failure message.
  ''' </summary>
  Private Sub WizardPage2_PageValidating(sender As Object, e As DevExpress.XtraWizard.WizardPageValidatingEventArgs) Handles WizardPage2.PageValidating
    If e.Direction = DevExpress.XtraWizard.Direction.Forward Then
      If bEnableEvents Then
        bEnableEvents = False
        Try
          SetProgramMessage(Strings.Messages.Process.ValidatingDatabases)
          WizardPage2.AllowNext = False
          WizardPage2.AllowBack = False
          WizardPage2.AllowCancel = False
          If CreateProjectXtraUserControl.ValidateActualConfiguration Then
            SetProgramMessage(Strings.Messages.Process.CreatingProject)
            If CreateProjectXtraUserControl.CreateProject Then
              MessageBox.Show(Strings.Messages.Answer.SystemCreateSuccessfully, Strings.Messages.Info.Information, MessageBoxButtons.OK, MessageBoxIcon.Information)
              DownloadSatellitesXtraUserControl1.Project = CreateProjectXtraUserControl.ProjectInfo

              ' The satellites list is reloaded only when the product table update reports True.
              If Classes.CLS_ProductsProcess.UpdateTableProducts(CreateProjectXtraUserControl.ProjectInfo) Then
                DownloadSatellitesXtraUserControl1.LoadData()
              End If

              ' This runs after every successful creation, whether or not the product table update
              ' returned True.
              Classes.CLS_ProductsDLL.SaveCurrentDLLs()
              e.Valid = True
            Else
              e.ErrorText = Strings.Messages.Answer.SystemFailToCreate
              e.Valid = False
            End If
          Else
            e.Valid = False
          End If
        Catch ex As Exception
          e.ErrorText = ex.Message
          e.Valid = False
        Finally
          WizardPage2.AllowNext = True
          WizardPage2.AllowBack = True
          WizardPage2.AllowCancel = True
          SetProgramMessage(String.Empty)
          Cursor = Cursors.Default
          bEnableEvents = True
        End Try
      End If
    End If

  End Sub

  ''' <summary>
  ''' Setting OK lets the code that opened the form tell a completed wizard from a cancelled one.
  ''' </summary>
  Private Sub CompletionWizardPage1_PageCommit(sender As Object, e As EventArgs) Handles CompletionWizardPage1.PageCommit
    DialogResult = Windows.Forms.DialogResult.OK
  End Sub
#End Region

#Region "Leer Datos Actuales del Sistema"
  ''' <summary>
  ''' After the admin page is accepted, the satellites control refreshes its data and then reads the
  ''' current assemblies and serial keys.
  ''' </summary>
  Private Sub xtraWizardpageBasicCreateAdminUserUserControl_PageCommit(sender As Object, e As EventArgs) Handles xtraWizardpageBasicCreateAdminUserUserControl.PageCommit
    DownloadSatellitesXtraUserControl1.LoadData()
    DownloadSatellitesXtraUserControl1.GetActualAssemblies()
    DownloadSatellitesXtraUserControl1.GetActualSerialKeys()
  End Sub

  ''' <summary>
  ''' Unlike the other pages, this check is not limited to forward moves. It first replaces the
  ''' global configuration with one built for the client name and read fresh. The admin user is
  ''' created only when the control reports a valid configuration; otherwise the page continues
  ''' without creating one and without an error.
  ''' </summary>
  Private Sub xtraWizardpageBasicCreateAdminUserUserControl_PageValidating(sender As Object, e As DevExpress.XtraWizard.WizardPageValidatingEventArgs) Handles xtraWizardpageBasicCreateAdminUserUserControl.PageValidating
    If bEnableEvents Then
      bEnableEvents = False
      Try
        SetProgramMessage(Strings.Messages.Loading.LoadingActualSystemParameters)
        EVRERA.GLOBAL.CONFIG = New EVRERA.BusinessLayer.CLS_Config99(GlobalWinVariables.ClientName)
        EVRERA.GLOBAL.CONFIG.Read()
        SetProgramMessage(Strings.Messages.Process.ValidatingInitialConfiguration)
        If BasicCreateAdminUserUserControl1.ControlConfigurationIsValid Then
          SetProgramMessage(Strings.Messages.Process.CreatingUserAdmin)
          BasicCreateAdminUserUserControl1.CreateUser()
        End If
        SetProgramMessage("Configurando los datos del cliente")
        Dim iConfig As New E_BL.CLS_ClientConfiguration
        Dim cConfig As E_EO.CLS_EstuderConfigurationInfo
        cConfig = iConfig.GetConfig
        If cConfig IsNot Nothing Then
          ' The client name saved is the project name typed on the first page, not
          ' GlobalWinVariables.ClientName.
          cConfig.ClientName = ProjectNameTextEdit.Text
          ' Proxy fields are copied only when a proxy exists and its host is non-empty, so a
          ' direct connection leaves the stored proxy values untouched.
          If LicenseServiceProxy IsNot Nothing AndAlso
           LicenseServiceProxy.Proxy IsNot Nothing AndAlso
           Not String.IsNullOrEmpty(LicenseServiceProxy.Proxy.Address.Host) Then
            cConfig.ProxyServer = LicenseServiceProxy.Proxy.Address.Host
            cConfig.ProxyPort = LicenseServiceProxy.Proxy.Address.Port
            ' The credentials are cast to NetworkCredential; any exception here is caught below
            ' and shown as page error text.
            With CType(LicenseServiceProxy.Proxy.Credentials, Net.NetworkCredential)
              cConfig.ProxyDomain = .Domain
              cConfig.ProxyLogin = .UserName
              cConfig.ProxyPass = .Password
            End With
          End If
          ' Nothing is saved when GetConfig returns Nothing.
          iConfig.Save(cConfig)
        End If
      Catch ex As Exception
        e.ErrorText = ex.Message
        e.Valid = False
      Finally
        SetProgramMessage(String.Empty)
        Cursor = Cursors.Default
        bEnableEvents = True
      End Try
    End If

  End Sub

#End Region

#Region "Creación del Usuario Administrador Inicial"

  ''' <summary>
  ''' The SQL Express download runs only when the first create option, index 0, is selected. A blank
  ''' result leaves the server field unchanged.
  ''' </summary>
  Private Sub SimpleButton_Click(sender As Object, e As EventArgs) Handles SimpleButton.Click
    Dim sDownLoadSqlExpress As String
    Try
      If Me.CreateProjectXtraUserControl.CreateOptionsRadioGroup.SelectedIndex = 0 Then
        sDownLoadSqlExpress = Me.CreateProjectXtraUserControl.DownLoadSqlExpress()
        If Not String.IsNullOrWhiteSpace(sDownLoadSqlExpress) Then
          Me.CreateProjectXtraUserControl.ServerTextEdit.Text = sDownLoadSqlExpress
        End If
      Else
        MessageBox.Show("El Gestor de Bases de Datos debe tener un Soporte Gratuito")
      End If
    Catch exCode As Exception
      MessageBox.Show(exCode.Message, CaptionError, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Try
  End Sub

  ''' <summary>
  ''' When the project control reports a finished action, the wizard moves to its next page.
  ''' </summary>
  Private Sub CreateSelectUserXtraUserControlSetNextPage(sender As Object, e As EventArgs) Handles CreateProjectXtraUserControl.ActionComplited
    Dim bnext As Boolean
    WizardControl.SetNextPage()
  End Sub

  ''' <summary>
  ''' This fires whenever the page is shown or hidden; Focus just returns False when the field
  ''' cannot take focus.
  ''' </summary>
  Private Sub CreateUserXtraUserControlFocus(sender As Object, e As EventArgs) Handles xtraWizardpageBasicCreateAdminUserUserControl.VisibleChanged
    Dim b As Boolean
    b = BasicCreateAdminUserUserControl1.InitialsTextEdit.Focus()
  End Sub

  ''' <summary>
  ''' This fires on both show and hide, placing the cursor in the project name field when the first
  ''' page appears.
  ''' </summary>
  Private Sub CreateProjectXtraUserControlFocus(sender As Object, e As EventArgs) Handles WizardPage1.VisibleChanged
    Dim b As Boolean
    b = CreateProjectXtraUserControl.ProjectNameTextEdit.Focus
  End Sub

#End Region

End Class
End Namespace
