Imports System.Linq
Imports DevExpress.XtraEditors
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.Chk_Net.BusinessLayer
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.EVRERA.BusinessLayer
Imports System.Collections.Generic
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports System.Web.Services.Protocols
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Forms
Imports Microsoft.SqlServer.Management.Smo
Imports System.IO
Imports System.Net
Imports DevExpress.Utils

Namespace Controls
Public Class CreateProjectXtraUserControl
    Private IsFirstLoad As Boolean = True
#Region " Windows Controls Declarations "

#End Region

#Region " Class Variables "
    Private iclsLicense As CLS_License
    Private iclsProject As LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project
    ''' <summary>
    ''' Holds the satellite serial entered in the dialog opened by GetSatelliteSerialKey;
    ''' CreateProject reads it and registers it only when it is not empty.
    ''' </summary>
    Private iSatelliteSerialKey As String = String.Empty
    ''' <summary>
    ''' Raised only by InstallSqlExpress, after the user confirms and the SQL Server Express setup
    ''' process has exited.
    ''' </summary>
    Public Event ActionComplited(ByVal Sender As Object, ByVal e As EventArgs)
#End Region

#Region " Internal Objects "
    Private iLicenseInfo As CLS_LicenseInfo
    Private iProjectInfo As CLS_ProjectInfo
#Region "Properties "
    Private iLicenseServiceProxy As CLS_LicenseServiceProxy
#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Controls whether the user can toggle the three "create database" check boxes; the getter
    ''' reflects only the Pass check box, so all three must be changed through this setter to stay
    ''' in step.
    ''' </summary>
    Public Property AllowSelectDatabaseCreation As Boolean
        Get
            Return CreatePassDatabaseCheckEdit.Enabled
        End Get
        Set(value As Boolean)
            CreatePassDatabaseCheckEdit.Enabled = value
            CreateEstuderDatabaseCheckEdit.Enabled = value
            CreateeBookDatabaseCheckEdit.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Checks or unchecks all three creation boxes together; these flags later decide whether
    ''' validation expects each database to be absent or present.
    ''' </summary>
    Public Property CreateDatabases As Boolean
        Get
            Return CreatePassDatabaseCheckEdit.Checked
        End Get
        Set(value As Boolean)
            CreatePassDatabaseCheckEdit.Checked = value
            CreateEstuderDatabaseCheckEdit.Checked = value
            CreateeBookDatabaseCheckEdit.Checked = value
        End Set
    End Property

    Public Property LicenseInfo As CLS_LicenseInfo
        Get
            Return iLicenseInfo
        End Get
        Set(ByVal value As CLS_LicenseInfo)
            iLicenseInfo = value
        End Set
    End Property

    Public Property ProjectInfo As CLS_ProjectInfo
        Get
            Return iProjectInfo
        End Get
        Set(ByVal value As CLS_ProjectInfo)
            iProjectInfo = value
        End Set
    End Property

    ''' <summary>
    ''' The getter reads only the project name editor; the setter applies the same flag to every
    ''' text editor and check box through SetEditable.
    ''' </summary>
    Public Property [ReadOnly] As Boolean
        Get
            Return ProjectNameTextEdit.Properties.ReadOnly
        End Get
        Set(value As Boolean)
            SetEditable(value)
        End Set
    End Property

    Public Property LicenseServiceProxy As CLS_LicenseServiceProxy
        Get
            Return iLicenseServiceProxy
        End Get
        Set(value As CLS_LicenseServiceProxy)
            iLicenseServiceProxy = value
        End Set
    End Property

    ''' <summary>
    ''' The setter switches the layout group between Always and Never, while the getter reports the
    ''' group's Visible flag.
    ''' </summary>
    Public Property ShowProjectInfo As Boolean
        Get
            Return ValidationsLayoutControlGroup.Visible
        End Get
        Set(value As Boolean)
            If value Then
                ValidationsLayoutControlGroup.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            Else
                ValidationsLayoutControlGroup.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            End If
        End Set
    End Property

#End Region

#End Region

#Region "Constructors"

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Business objects are created fresh on each load. Existing project values are bound only when
    ''' a license with a serial key was supplied. GetSQLExpressConnectionInfo runs after
    ''' BindControls, so the server, user and password fields end up holding the local defaults even
    ''' when a project was bound.
    ''' </summary>
    Private Sub CreateProjectXtraUserControl_Load(sender As Object, e As EventArgs) Handles Me.Load
        iclsLicense = New CLS_License
        iclsProject = New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project

        If Not LicenseInfo Is Nothing Then
            If Not String.IsNullOrEmpty(LicenseInfo.SerialKey) Then
                BindControls()
            End If
        End If

        GetSQLExpressConnectionInfo()

        ' Sets the initial focus to the project name when it is shown, otherwise to the password
        ' field.
        If ProjectNameTextEdit.Visible Then ProjectNameTextEdit.Focus() Else PasswordTextEdit.Focus()
    End Sub

    ''' <summary>
    ''' Each option decides where the connection details come from; index 1 and index 2 hide the
    ''' connection editors because the values are supplied for the user.
    ''' </summary>
    Private Sub CreateOptionsRadioGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CreateOptionsRadioGroup.SelectedIndexChanged

        Select Case CreateOptionsRadioGroup.SelectedIndex
            Case 1 'New Database on SQL Server

                ' Fills the fields only if the user answers Yes; on No the fields and their
                ' visibility stay as they were.
                If MessageBox.Show(String.Format(WINFORMS_CHK_NET_STR010, STR_GLOBAL_NEW_PROJECT_WORD), WINFORMS_STR_GLOBAL_GENERIC_TITLE,
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                    GetNewProjectDefaultDatabase()
                    HideConnectionControls()

                End If

            Case 2 'Existing database
                ' The order matters here: the server text must be cleared and refilled from the
                ' service before GetSatelliteSerialKey checks whether that server is local.
                ClearServerInfo()
                GetGuardataConnectionInfo()
                HideConnectionControls()
                GetSatelliteSerialKey()
            ' Covers option 0 and no selection (-1): it restores the editable connection fields
            ' with the local defaults.
            Case Else
                ShowConnectionControls()
                ClearServerInfo()
                GetSQLExpressConnectionInfo()

        End Select


    End Sub

#Region "Genaal Methods"
    ''' <summary>
    ''' Builds three database names from the first four characters of the serial and a four-digit
    ''' random suffix. For example, serial "ABCD-1234" with random digits 0, 7, 3, 5 gives prefix
    ''' "ABCD" and suffix "0735", which are passed as arguments 0 and 1 to each name template.
    ''' </summary>
    Public Sub SuggestDatabaseNames(ByVal LicenseSerialKey As String)
        Try
            Dim Suffix As String = String.Empty

            ''Valor base para no repetir
            Dim Base As Integer = 0
            For Each item As Char In LicenseSerialKey.ToCharArray
                Base += Asc(item)
            Next

            'Genero un sufijo de 4 dígitos aleatorio
            Dim rndCharacter As Random = New Random(Now.Millisecond)
            For i As Integer = 1 To 4
                Suffix = Suffix & rndCharacter.Next(0, 10)
            Next

            ''Obtengo los 4 caracteres iniciales del Serial para usar como Prefijo.
            Dim cachedChars() As Char = LicenseSerialKey.ToCharArray(0, 4)
            Dim Prefix As String = LicenseSerialKey.Substring(0, 4)

            Me.PassDatabaseTextEdit.Text = String.Format(STR_GLOBAL_PASSEVRERA, Prefix, Suffix)
            Me.EstuderDatabaseTextEdit.Text = String.Format(STR_GLOBAL_MINETRA, Prefix, Suffix)
            Me.eBookDatabaseTextEdit.Text = String.Format(STR_GLOBAL_INTERNALBOOKS, Prefix, Suffix)
        Catch ex As Exception
            MessageBox.Show(String.Format(STR_GLOBAL_GENEREIC_ERROR, ex.Message))
        End Try

    End Sub

    ''' <summary>
    ''' Copies server, user and password from the license service when it returns a connection. It
    ''' returns True on success. When an exception occurs it is swallowed, and the function falls
    ''' through to the default False.
    ''' </summary>
    Public Function GetNewProjectDefaultDatabase() As Boolean
        Try
            Dim conInfo As CLS_DatabaseConnectionInfo = LicenseServiceProxy.GetMinetraConnectionInfo

            If Not conInfo Is Nothing Then
                Me.ServerTextEdit.Text = conInfo.Server
                Me.UserNameTextEdit.Text = conInfo.UserName
                Me.PasswordTextEdit.Text = conInfo.Password
            End If

            Return True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' The service returns encrypted values, and each one is decrypted before it is shown. Any
    ''' service or decryption exception propagates to the caller, and the Using block disposes the
    ''' client in either case.
    ''' </summary>
    Public Function GetGuardataConnectionInfo() As Boolean
        Using Ws = New LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.ServiceClient
            Dim res = Ws.GetGuardataConnectionInfo

            Me.ServerTextEdit.Text = CLS_Encryption.Decrypt(res.Server)
            Me.UserNameTextEdit.Text = CLS_Encryption.Decrypt(res.Login)
            Me.PasswordTextEdit.Text = CLS_Encryption.Decrypt(res.Password)
        End Using

        Return True
    End Function

    ''' <summary>
    ''' Fills the fields with the fixed local instance defaults, which are also used when the
    ''' default radio option is chosen again.
    ''' </summary>
    Public Function GetSQLExpressConnectionInfo() As Boolean
        Me.ServerTextEdit.Text = "(local)"
        Me.UserNameTextEdit.Text = "sa"
        Me.PasswordTextEdit.Text = "sqlexpress-default-password"

        Return True
    End Function

    ''' <summary>
    ''' Hides the three connection editors and their spacer together, so the layout does not keep a
    ''' gap where the editors were.
    ''' </summary>
    Public Function HideConnectionControls() As Boolean
        Me.ServerLayoutControlItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Me.UserNameLayoutControlItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Me.PasswordLayoutControlItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Me.CreateProjectEmptySpaceItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Return True
    End Function

    Public Function ShowConnectionControls() As Boolean
        Me.ServerLayoutControlItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Me.UserNameLayoutControlItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Me.PasswordLayoutControlItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Me.CreateProjectEmptySpaceItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Return True
    End Function

    ''' <summary>
    ''' Blanks the connection fields so that values from a previous option cannot leak into the next
    ''' one.
    ''' </summary>
    Public Function ClearServerInfo() As Boolean
        Me.ServerTextEdit.Text = String.Empty
        Me.UserNameTextEdit.Text = String.Empty
        Me.PasswordTextEdit.Text = String.Empty
        Return True
    End Function

    ''' <summary>
    ''' Reports failure only by throwing an exception whose message is a resource string. The checks
    ''' run in order: name and code, license, server and credentials, the three database names, and
    ''' then connectivity. A normal return is always True. When the connection test against master
    ''' returns False, the per-database checks are skipped and the method still returns True.
    ''' </summary>
    Public Function ValidateActualConfiguration() As Boolean
        If ValidateProjectNameAndCode() Then
            'Validar que se proporcione un serial válido
            If LicenseInfo Is Nothing Then
                Throw New Exception(CNC2000015)
            ElseIf String.IsNullOrEmpty(LicenseInfo.SerialKey) Then
                Throw New Exception(CNC2000016)
            ElseIf ServerTextEdit.Text.Trim = String.Empty Then
                Throw New Exception(CNC2000001)
            ElseIf Not UseWindowsAuthCheckEdit.Checked Then
                If UserNameTextEdit.Text.Trim() = String.Empty Then
                    Throw New Exception(CNC2000002)
                ElseIf PasswordTextEdit.Text.Trim() = String.Empty Then
                    Throw New Exception(CNC2000003)
                End If
            End If


            If PassDatabaseTextEdit.Text.Trim() = String.Empty Then
                Throw New Exception(CNC2000017)
            ElseIf EstuderDatabaseTextEdit.Text.Trim() = String.Empty Then
                Throw New Exception(CNC2000007)
            ElseIf eBookDatabaseTextEdit.Text.Trim() = String.Empty Then
                Throw New Exception(CNC2000013)
            End If

            'Verificar Alcance a la base de datos. Generar error si no se puede.
            If UseWindowsAuthCheckEdit.Checked Then
                ' Connecting to master first confirms the server and credentials before any
                ' individual database is probed.
                If SqlHelper.VerifyDatabaseConnectionWithWindowsAuth(ServerTextEdit.Text.Trim(), "master") Then
                    Dim DatabaseExists As Boolean = False
                    'Verificar si existe la base
                    If CreatePassDatabaseCheckEdit.Checked Then
                        Try
                            DatabaseExists = SqlHelper.VerifyDatabaseConnectionWithWindowsAuth(ServerTextEdit.Text.Trim(), PassDatabaseTextEdit.Text.Trim())
                        Catch FalseEx As Exception
                            DatabaseExists = False
                        End Try
                        If DatabaseExists Then Throw New Exception(String.Format(CNC2000008, PassDatabaseTextEdit.Text.Trim()))
                    Else
                        Try
                            DatabaseExists = SqlHelper.VerifyDatabaseConnectionWithWindowsAuth(ServerTextEdit.Text.Trim(), PassDatabaseTextEdit.Text.Trim())
                        Catch ex As Exception
                            Throw New Exception(String.Format(CNC2000009, PassDatabaseTextEdit.Text.Trim()))
                        End Try
                    End If

                    If CreateEstuderDatabaseCheckEdit.Checked Then
                        Try
                            DatabaseExists = SqlHelper.VerifyDatabaseConnectionWithWindowsAuth(ServerTextEdit.Text.Trim(), EstuderDatabaseTextEdit.Text.Trim())
                        Catch FalseEx As Exception
                            DatabaseExists = False
                        End Try
                        If DatabaseExists Then Throw New Exception(String.Format(CNC2000008, EstuderDatabaseTextEdit.Text.Trim()))
                    Else
                        Try
                            DatabaseExists = SqlHelper.VerifyDatabaseConnectionWithWindowsAuth(ServerTextEdit.Text.Trim(), EstuderDatabaseTextEdit.Text.Trim())
                        Catch ex As Exception
                            Throw New Exception(String.Format(CNC2000009, EstuderDatabaseTextEdit.Text.Trim()))
                        End Try
                    End If

                    If CreateeBookDatabaseCheckEdit.Checked Then
                        Try
                            DatabaseExists = SqlHelper.VerifyDatabaseConnectionWithWindowsAuth(ServerTextEdit.Text.Trim(), eBookDatabaseTextEdit.Text.Trim())
                        Catch FalseEx As Exception
                            DatabaseExists = False
                        End Try
                        If DatabaseExists Then Throw New Exception(String.Format(CNC2000008, eBookDatabaseTextEdit.Text.Trim()))
                    Else
                        Try
                            DatabaseExists = SqlHelper.VerifyDatabaseConnectionWithWindowsAuth(ServerTextEdit.Text.Trim(), eBookDatabaseTextEdit.Text.Trim())
                        Catch FalseEx As Exception
                            Throw New Exception(String.Format(CNC2000009, eBookDatabaseTextEdit.Text.Trim()))
                        End Try
                    End If
                End If


            Else
                ' Repeats the same three existence checks as the Windows branch, but passes the
                ' SQL user and password with each probe.
                If SqlHelper.VerifyDatabaseConnection(ServerTextEdit.Text.Trim(), UserNameTextEdit.Text.Trim(), PasswordTextEdit.Text.Trim(), "master") Then
                    Dim DatabaseExists As Boolean = False
                    'Verificar si existe la base
                    If CreatePassDatabaseCheckEdit.Checked Then
                        Try
                            DatabaseExists = SqlHelper.VerifyDatabaseConnection(ServerTextEdit.Text.Trim(), UserNameTextEdit.Text.Trim(),
                                                                                PasswordTextEdit.Text.Trim(), PassDatabaseTextEdit.Text.Trim())
                        Catch FalseEx As Exception
                            DatabaseExists = False
                        End Try
                        If DatabaseExists Then Throw New Exception(String.Format(CNC2000008, PassDatabaseTextEdit.Text.Trim()))
                    Else
                        Try
                            DatabaseExists = SqlHelper.VerifyDatabaseConnection(ServerTextEdit.Text.Trim(), UserNameTextEdit.Text.Trim(),
                                                                                PasswordTextEdit.Text.Trim(), PassDatabaseTextEdit.Text.Trim())
                        Catch ex As Exception
                            Throw New Exception(String.Format(CNC2000009, PassDatabaseTextEdit.Text.Trim()))
                        End Try
                    End If

                    If CreateEstuderDatabaseCheckEdit.Checked Then
                        Try
                            DatabaseExists = SqlHelper.VerifyDatabaseConnection(ServerTextEdit.Text.Trim(), UserNameTextEdit.Text.Trim(),
                                                                                PasswordTextEdit.Text.Trim(), EstuderDatabaseTextEdit.Text.Trim())
                        Catch FalseEx As Exception
                            DatabaseExists = False
                        End Try
                        If DatabaseExists Then Throw New Exception(String.Format(CNC2000008, EstuderDatabaseTextEdit.Text.Trim()))
                    Else
                        Try
                            DatabaseExists = SqlHelper.VerifyDatabaseConnection(ServerTextEdit.Text.Trim(), UserNameTextEdit.Text.Trim(),
                                                                                PasswordTextEdit.Text.Trim(), EstuderDatabaseTextEdit.Text.Trim())
                        Catch ex As Exception
                            Throw New Exception(String.Format(CNC2000009, EstuderDatabaseTextEdit.Text.Trim()))
                        End Try
                    End If

                    If CreateeBookDatabaseCheckEdit.Checked Then
                        Try
                            DatabaseExists = SqlHelper.VerifyDatabaseConnection(ServerTextEdit.Text.Trim(), UserNameTextEdit.Text.Trim(),
                                                                                PasswordTextEdit.Text.Trim(), eBookDatabaseTextEdit.Text.Trim())
                        Catch FalseEx As Exception
                            DatabaseExists = False
                        End Try
                        If DatabaseExists Then Throw New Exception(String.Format(CNC2000008, eBookDatabaseTextEdit.Text.Trim()))
                    Else
                        Try
                            DatabaseExists = SqlHelper.VerifyDatabaseConnection(ServerTextEdit.Text.Trim(), UserNameTextEdit.Text.Trim(),
                                                                                PasswordTextEdit.Text.Trim(), eBookDatabaseTextEdit.Text.Trim())
                        Catch FalseEx As Exception
                            Throw New Exception(String.Format(CNC2000009, eBookDatabaseTextEdit.Text.Trim()))
                        End Try
                    End If
                End If
            End If

            Return True
        End If
    End Function

    ''' <summary>
    ''' Throws when the name or code is blank, or when any project already registered under this
    ''' license serial matches either one. Both comparisons ignore case, and for each project the
    ''' name is checked before the code. This needs LicenseServiceProxy and LicenseInfo to be set.
    ''' </summary>
    Public Function ValidateProjectNameAndCode() As Boolean
        If ProjectNameTextEdit.Text.Trim() = String.Empty Then
            Throw New Exception(CNC2000018)
        ElseIf ProjectCodeTextEdit.Text.Trim = String.Empty Then
            Throw New Exception("The Project Code is required.")
        End If

        Dim ProjectList As List(Of CLS_ProjectInfo) = LicenseServiceProxy.GetProjects(LicenseInfo.SerialKey)
        'Valida que no existan dos proyectos con el mismo nombre o identificador
        If (Not ProjectList Is Nothing) Then
            ' A Nothing or empty project list means there is nothing to clash with, so the method
            ' returns True.
            If ProjectList.Count > 0 Then
                For Each kvProject As CLS_ProjectInfo In ProjectList
                    If String.Compare(kvProject.ConfigurationName, ProjectNameTextEdit.Text.Trim(), True) = 0 Then
                        Throw New Exception(CNC2000019)
                    ElseIf String.Compare(kvProject.ProjectKey, ProjectCodeTextEdit.Text.Trim(), True) = 0 Then
                        Throw New Exception(CNC2000020)
                    End If
                Next
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Delegates to the CoreFoundation project object created in Load, so Load must run before this
    ''' is called.
    ''' </summary>
    Public Function ValidateExistingProject(ProjectInfo As CLS_ProjectInfo) As Boolean
        'Load connection information from databases and try connection to each database
        Return iclsProject.VerifyConnectionToProjectDatabases(ProjectInfo)
    End Function

    ''' <summary>
    ''' Reuses an existing ProjectInfo when there is one, so fields not assigned here, such as its
    ''' Id, keep their values. A license Id of zero or less is rejected. Every error, including that
    ''' one, is rethrown with its message wrapped in CNC2000010.
    ''' </summary>
    Public Function GetProjectConfigurationObject() As CLS_ProjectInfo
        Try
            If ProjectInfo Is Nothing Then
                ProjectInfo = New CLS_ProjectInfo
            End If


            If LicenseInfo.Id > 0 Then
                With ProjectInfo
                    .ClientId = LicenseInfo.ClientId
                    .ConfigurationName = ProjectNameTextEdit.Text.Trim()
                    .CreationDate = Now
                    ' The single server, user and password entered on screen are written into the
                    ' Ebook, Estuder and Password slots alike, so all three databases share one
                    ' connection.
                    .EbookDatabase = eBookDatabaseTextEdit.Text.Trim()
                    .EbookPassword = PasswordTextEdit.Text.Trim()
                    .EbookServer = ServerTextEdit.Text.Trim()
                    .EbookUser = UserNameTextEdit.Text.Trim()
                    .EstuderDatabase = EstuderDatabaseTextEdit.Text.Trim()
                    .EstuderPassword = PasswordTextEdit.Text.Trim()
                    .EstuderServer = ServerTextEdit.Text.Trim()
                    .EstuderUser = UserNameTextEdit.Text.Trim()
                    .Exe_Version = STR_GLOBAL_EXPRESSION
                    .IdSerial = LicenseInfo.Id
                    .LicenseObjectId = LicenseInfo.LicenseKey
                    .LicenseSerial = LicenseInfo.SerialKey
                    .PasswordDatabase = PassDatabaseTextEdit.Text.Trim()
                    .PasswordPassword = PasswordTextEdit.Text.Trim()
                    .PasswordServer = ServerTextEdit.Text.Trim()
                    .PasswordUser = UserNameTextEdit.Text.Trim()
                    .ProjectKey = ProjectCodeTextEdit.Text.Trim()
                End With
            Else
                Throw New Exception(CNC2000014)
            End If

            Return ProjectInfo
        Catch ex As Exception
            Dim Message As String = String.Format(CNC2000010, ex.Message)
            Console.WriteLine(Message)
            Throw New Exception(Message)
        End Try
    End Function

    ''' <summary>
    ''' Loads a project's values into the editors, taking server and credentials from its Password*
    ''' fields. It returns True only when ProjectInfo is set. If ProjectInfo is Nothing, or an error
    ''' is shown, the function returns the default False.
    ''' </summary>
    Public Function BindControls() As Boolean
        Try
            If Not ProjectInfo Is Nothing Then

                Me.ProjectNameTextEdit.Text = ProjectInfo.ConfigurationName
                Me.ServerTextEdit.Text = ProjectInfo.PasswordServer
                Me.ProjectCodeTextEdit.Text = ProjectInfo.ProjectKey
                Me.UserNameTextEdit.Text = ProjectInfo.PasswordUser
                Me.PasswordTextEdit.Text = ProjectInfo.PasswordPassword
                Me.PassDatabaseTextEdit.Text = ProjectInfo.PasswordDatabase
                Me.EstuderDatabaseTextEdit.Text = ProjectInfo.EstuderDatabase
                Me.eBookDatabaseTextEdit.Text = ProjectInfo.EbookDatabase

                ' An empty user name is taken to mean Windows authentication; checking the box
                ' fires CheckedChanged, which clears and disables the credential fields.
                If UserNameTextEdit.Text = String.Empty Then UseWindowsAuthCheckEdit.Checked = True

                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Applies one read-only flag to all editors. Errors are shown in a message box, and the
    ''' function's value is always the default False.
    ''' </summary>
    Private Function SetEditable(value As Boolean) As Boolean
        Try
            ProjectNameTextEdit.Properties.ReadOnly = value
            ProjectCodeTextEdit.Properties.ReadOnly = value
            ServerTextEdit.Properties.ReadOnly = value
            UserNameTextEdit.Properties.ReadOnly = value
            PasswordTextEdit.Properties.ReadOnly = value
            eBookDatabaseTextEdit.Properties.ReadOnly = value
            PassDatabaseTextEdit.Properties.ReadOnly = value
            EstuderDatabaseTextEdit.Properties.ReadOnly = value
            CreateeBookDatabaseCheckEdit.Properties.ReadOnly = value
            CreatePassDatabaseCheckEdit.Properties.ReadOnly = value
            CreateEstuderDatabaseCheckEdit.Properties.ReadOnly = value
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Uses the Chk_Net business-layer project class, which is a different type from the
    ''' iclsProject field and is held in a local of the same name. Validation throws on failure, so
    ''' the return value is True whenever no exception escapes.
    ''' </summary>
    Public Function CreateProject() As Boolean
        Dim iclsProject As New LORVAVEX.MINETRA.Chk_Net.BusinessLayer.CLS_Project

        If ValidateActualConfiguration() Then

            ProjectInfo = GetProjectConfigurationObject()

            ' The progress form is fed from the project's ProgressTable and owned by the parent
            ' form. DoEvents lets it paint before the synchronous CreateProject call blocks the UI
            ' thread.
            Using ProgressFrm As New xFrmProgress(iclsProject.ProgressTable)
                ProgressFrm.ProgressBarControl1.Properties.Maximum = 100
                ProgressFrm.Show(FindForm)
                Application.DoEvents()
                iclsProject.CreateProject(LicenseInfo, ProjectInfo, CreatePassDatabaseCheckEdit.Checked,
                                          CreateEstuderDatabaseCheckEdit.Checked, CreateeBookDatabaseCheckEdit.Checked,
                                          LicenseServiceProxy, UseWindowsAuthCheckEdit.Checked)
                ProgressFrm.Close()
            End Using

            ' Satellite registration happens only when the server name matches one of the
            ' local-server strings, ignoring case. It is recorded both through the license
            ' service, keyed by the new project Id, and locally through CLS_SatelliteBAL.
            If String.Compare(ServerTextEdit.Text.Trim(), STR_GLOBAL_LOCAL, True) = 0 OrElse
                   String.Compare(ServerTextEdit.Text.Trim(), STR_GLOBAL_LOCAL_HOST, True) = 0 Then

                LicenseServiceProxy.RegisterSatellite(ProjectInfo.Id, STR_GLOBAL_WELCOME)

                If Not String.IsNullOrEmpty(iSatelliteSerialKey) Then
                    LicenseServiceProxy.RegisterSatelliteSerialKey(ProjectInfo.Id, STR_GLOBAL_WELCOME, iSatelliteSerialKey)
                End If

                Dim iBalSatellite As New CLS_SatelliteBAL
                iBalSatellite.RegisterSatellite(STR_GLOBAL_WELCOME, String.Empty)

                If Not String.IsNullOrEmpty(iSatelliteSerialKey) Then
                    iBalSatellite.RegisterSatelliteSerialKey(STR_GLOBAL_WELCOME, iSatelliteSerialKey)
                End If

            End If

        End If
        Return True
    End Function

    ''' <summary>
    ''' Resets the stored key first, so a cancelled dialog, an invalid key or a non-local server all
    ''' leave it empty. The key is kept only when the dialog returns OK and its validation control
    ''' reports it valid.
    ''' </summary>
    Private Sub GetSatelliteSerialKey()
        iSatelliteSerialKey = String.Empty

        If String.Compare(ServerTextEdit.Text.Trim(), STR_GLOBAL_LOCAL, True) = 0 OrElse
                       String.Compare(ServerTextEdit.Text.Trim(), STR_GLOBAL_LOCAL_HOST, True) = 0 Then

            Using SatelliteSerialFrm As New xCNC250010
                SatelliteSerialFrm.LicenseServiceProxy = LicenseServiceProxy
                If SatelliteSerialFrm.ShowDialog(FindForm()) = DialogResult.OK Then
                    If SatelliteSerialFrm.ValidateSatelliteSerialKeyXtraUserControl1.IsValid Then
                        iSatelliteSerialKey = SatelliteSerialFrm.SerialKey
                    End If
                End If
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Follows the same validate, build and progress sequence as CreateProject, with a progress
    ''' maximum of 15. It returns the business layer's copy result, or 0 if that call is never
    ''' reached.
    ''' </summary>
    Public Function CopyProject(SourceProjectInfo As CLS_ProjectInfo) As Integer
        Dim iclsProject As New LORVAVEX.MINETRA.Chk_Net.BusinessLayer.CLS_Project
        Dim CopyResult As Integer

        If ValidateActualConfiguration() Then

            ProjectInfo = GetProjectConfigurationObject()

            Using ProgressFrm As New xFrmProgress(iclsProject.ProgressTable)
                ProgressFrm.ProgressBarControl1.Properties.Maximum = 15
                ProgressFrm.Show()
                Application.DoEvents()
                CopyResult = iclsProject.CopyProject(LicenseInfo, SourceProjectInfo, ProjectInfo, LicenseServiceProxy, UseWindowsAuthCheckEdit.Checked)
                ProgressFrm.Close()
            End Using
        End If

        Return CopyResult
    End Function
#End Region

#Region "Newly added Methods for Manage eBook Server Availability"

    ''' <summary>
    ''' Searches only local SQL Server instances (the True argument). If none are found it runs the
    ''' install flow and returns Nothing; otherwise it tells the user about the first row's first
    ''' column, the instance name, and returns it. Exceptions are logged to the console and rethrown
    ''' with the original message.
    ''' </summary>
    Public Function DownLoadSqlExpress() As String
        Dim SmoServer As DataTable
        Dim lxServer As String

        Try
            SplashScreenManager.ShowWaitForm()
            SplashScreenManager.SetWaitFormCaption(STR_LOADING)
            SetWaitFormDescription("Searching SQL Server instances")

            SmoServer = SmoApplication.EnumAvailableSqlServers(True)

            If SmoServer Is Nothing OrElse SmoServer.Rows.Count = 0 Then
                InstallSqlExpress()
            Else
                lxServer = SmoServer.Rows(0)(0).ToString

                MessageBox.Show(String.Format(CNC2000023, lxServer), STR_GLOBAL_GENERIC_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                SplashScreenManager.CloseWaitForm()

                Return lxServer
            End If

            SplashScreenManager.CloseWaitForm()
            Return Nothing

        Catch ex As Exception
            Dim Message As String = ex.Message
            Console.WriteLine(String.Format("{0}: {1}", STR_GLOBAL_NEW_PROJECT_WORD, Message))
            Throw New Exception(Message)
        End Try

    End Function

    ''' <summary>
    ''' Selects the installer by OS bitness. The "Edition" entry holds the download address and
    ''' "URLVersion" holds the relative file path, and each is passed through a format string that
    ''' adds a language label before it. InstallSqlExpress reads both keys.
    ''' </summary>
    Private Function GetVersion() As Hashtable
        Dim TableVervion As Hashtable

        Try
            Dim URLEs As String
            Dim URLEn As String

            TableVervion = New Hashtable

            SetWaitFormDescription("Start Validating Instance")

            If Environment.Is64BitOperatingSystem Then
                URLEs = "https://download.microsoft.com/download/8/4/c/84c6b3ec-4b8f-464d-b42d-20c102e4f315/SQLEXPRADV_x64_ESN.exe"
                URLEn = "ESN/SQLEXPRADV_x64_ESN.exe"
            Else
                URLEs = "https://download.microsoft.com/download/8/4/c/84c6b3ec-4b8f-464d-b42d-20c102e4f315/SQLEXPRADV_x86_ESN.exe"
                URLEn = "ESN/SQLEXPRADV_x86_ESN.exe"
            End If

            TableVervion.Add("Edition", String.Format("English {0}", URLEs))
            TableVervion.Add("URLVersion", String.Format("English {0}", URLEn))

            Return TableVervion
        Catch ex As Exception

            Throw New Exception(String.Format("Getting Version. More. {0}", ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Runs the setup file found under the application's startup folder with silent-install
    ''' arguments. It waits for the process to exit, so the UI thread is blocked until setup
    ''' finishes. Failures are wrapped in CNC2000024.
    ''' </summary>
    Private Sub GetProcess(ByVal FileName As String)
        Try
            SetWaitFormDescription("Installing SQL Server Express")
            Dim SetupProcess As New Process()
            Dim InfoProcess As New ProcessStartInfo()
            Dim PathExe As String = String.Format("{0}\{1}", Application.StartupPath, FileName)
            Dim Arguments As String = GetArgument(FileName)

            InfoProcess.FileName = PathExe
            InfoProcess.Arguments = Arguments
            InfoProcess.UseShellExecute = False

            SetupProcess.StartInfo = InfoProcess
            SetupProcess.Start()
            SetupProcess.WaitForExit()

        Catch ex As Exception
            Throw New Exception(String.Format(CNC2000024, ex.Message))
        End Try
    End Sub


    ''' <summary>
    ''' The base string contains no format placeholders, so String.Format returns it unchanged and
    ''' FileName does not appear in the result. The engine-feature and SQL-security switches are
    ''' then appended to it.
    ''' </summary>
    Private Function GetArgument(FileName As String) As String
        Dim Argument As String = "/Q /ACTION=Install /IACCEPTSQLSERVERLICENSETERMS /SQLSVCSTARTUPTYPE=Automatic /TCPENABLED=1 /INSTANCEID=CHK_NET "

        Argument = String.Format(Argument, FileName) + "/FEATURES=SQLENGINE /SECURITYMODE=SQL /SAPWD=YOUR_SA_PASSWORD"

        Return Argument
    End Function

    Private Sub SetWaitFormDescription(ByVal Caption As String)
        SplashScreenManager.SetWaitFormDescription(Caption)
    End Sub

    ''' <summary>
    ''' Proceeds only when both version entries are non-empty and the user confirms. A setup file
    ''' already present in the startup folder is run directly; otherwise it is downloaded to the
    ''' relative DownloadFile path and then run. ActionComplited fires only after setup has exited.
    ''' </summary>
    Private Sub InstallSqlExpress()
        SplashScreenManager.SetWaitFormDescription("Validating SQL Server installation")

        Dim DownloadUrl As String = String.Empty
        Dim DownloadFile As String = String.Empty

        Dim DicionaryVersion As Hashtable = GetVersion()
        DownloadUrl = DicionaryVersion.Item("Edition")
        DownloadFile = DicionaryVersion.Item("URLVersion")

        If Not String.IsNullOrEmpty(DownloadFile) Then

            If Not String.IsNullOrEmpty(DownloadUrl) Then

                If MessageBox.Show(CNC2000004, STR_GLOBAL_GENERIC_TITLE, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                    If File.Exists(String.Format("{0}\{1}", Application.StartupPath, DownloadFile)) Then
                        SplashScreenManager.SetWaitFormCaption("Exist File")
                        GetProcess(DownloadFile)
                    Else
                        Dim WbdClien As New WebClient

                        SplashScreenManager.SetWaitFormCaption("Start Downloading")
                        SetWaitFormDescription(String.Format("Downloading file {0}", DownloadFile))

                        WbdClien.DownloadFile(DownloadUrl, DownloadFile)
                        GetProcess(DownloadFile)
                    End If


                    RaiseEvent ActionComplited(Me, New EventArgs)
                End If

            End If
        End If
    End Sub

#End Region

#Region "Disable UseWindowsAuth"
    ''' <summary>
    ''' Windows authentication clears and disables the credential fields. Unchecking re-enables
    ''' them, but the earlier values are not restored.
    ''' </summary>
    Private Sub UseWindowsAuthCheckEdit_CheckedChanged(sender As Object, e As EventArgs) Handles UseWindowsAuthCheckEdit.CheckedChanged
        If UseWindowsAuthCheckEdit.Checked Then
            UserNameTextEdit.Enabled = False
            PasswordTextEdit.Enabled = False
            UserNameTextEdit.Text = String.Empty
            PasswordTextEdit.Text = String.Empty
        Else
            UserNameTextEdit.Enabled = True
            PasswordTextEdit.Enabled = True
        End If
    End Sub
#End Region

#End Region

End Class
End Namespace
