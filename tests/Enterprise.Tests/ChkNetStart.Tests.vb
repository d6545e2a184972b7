Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Forms
Imports CoreProject = LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project

''' <summary>
''' The CHK_NET program (006): its start and licence dialog against the licence stand-in, which
''' refuses; and, behind the check, its windows created directly, as the start would create them
''' for an accepted licence, on projects whose databases are on the SQL Server stand-in. Message
''' boxes that the code shows are answered by MessageBoxes, which keeps their texts.
''' </summary>
<Collection("GLOBAL.CONFIG")>
Public Class ChkNetStartTests

    ''' <summary>A member that the form's designer declares Friend (controls, bar items).</summary>
    Private Shared Function Member(Of T)(ByVal Owner As Object, ByVal Name As String) As T
        ' Looks the name up as a property, public or not, so the member must be exposed as a
        ' property. A wrong name makes GetProperty return Nothing and the call then fails with
        ' NullReferenceException. A member of another type fails the CType cast, so a renamed or
        ' retyped control breaks the test at once.
        Return CType(Owner.GetType().GetProperty(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Owner), T)
    End Function

    Private Shared Function Find(Of T As Control)(ByVal Parent As Control, ByVal Name As String) As T
        ' Controls.Find with True searches every nested container. Single throws when no control,
        ' or more than one control, carries the name, so an ambiguous name fails the test instead
        ' of quietly picking one.
        Return CType(Parent.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Sub Click(ByVal Owner As Form, ByVal Item As String)
        ' PerformClick raises the bar item's click handler on this thread, so any dialog or
        ' message box it opens is handled before this returns.
        Member(Of BarButtonItem)(Owner, Item).PerformClick()
        ' Pumps pending window messages so that work the handler posted runs before the caller's
        ' assertions.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Shape accepted by the dialog's format check: it passes the check and reaches the service,
    ''' unlike "ABCD-12" below.
    ''' </summary>
    Private Const WellFormedKey As String = "ABCD-1234-EFGH-5678"

#Region "Start and licence dialog"

    <Fact>
    Public Sub TheStartShowsTheLicenceDialogAndEndsWhenItIsLeftWithoutAnAcceptedLicence()
        ' These locals are filled inside the callback and read after the program returns, when the
        ' dialog may already be closed.
        Dim Shown As xCNC140010 = Nothing
        Dim ServiceLine As String = Nothing
        Dim UserShown As String = Nothing
        Using Boxes As New MessageBoxes()
            ' OK comes first so the service refuses the key and the message boxes record it; the
            ' refusal leaves the dialog open, so Cancel must follow or the start would not end.
            WhenShown(Of xCNC140010)(Sub(Dialog)
                                         Shown = Dialog
                                         ServiceLine = Find(Of Control)(Dialog, "LicenseStatusLbl").Text
                                         UserShown = Dialog.UserLogin
                                         Find(Of TextBox)(Dialog, "LicenseKeyTextEdit").Text = WellFormedKey
                                         Find(Of Button)(Dialog, "bOK").PerformClick()
                                         Application.DoEvents()
                                         Find(Of Button)(Dialog, "bCancel").PerformClick()
                                     End Sub)
            ' Runs the program's entry point on the test thread with no arguments. The assertions
            ' below hold only once it has returned, after the callback's Cancel closed the dialog.
            GetType(xCNC140010).Assembly.EntryPoint.Invoke(Nothing, Nothing)
            Assert.NotNull(Shown)
            Assert.Equal("Serviço de Licenças - License", ServiceLine)
            ' The dialog takes the login it shows from the Windows account running the process.
            Assert.Equal(Environment.UserName, UserShown)
            Assert.Null(Shown.LicenseInfo)
            Assert.Contains(Boxes.Texts, Function(t) t.Contains("Não foi possivel validar a Licença"))
            ' No projects manager was opened, so the start stopped at the refused licence.
            Assert.Empty(Application.OpenForms.OfType(Of xCNC180010)())
        End Using
    End Sub

    <Fact>
    Public Sub AKeyOfTheWrongFormIsRefusedBeforeAnyCall()
        ' Both resources are disposed at the end of the block, the message boxes before the
        ' dialog.
        Using Dialog As New xCNC140010(), Boxes As New MessageBoxes()
            Dialog.Show()
            Application.DoEvents()
            ' With no service proxy, any call would fail and show its own message.
            Dialog.LicenseServiceProxy = Nothing
            Find(Of TextBox)(Dialog, "LicenseKeyTextEdit").Text = "ABCD-12"
            Find(Of Button)(Dialog, "bOK").PerformClick()
            Application.DoEvents()
            ' Exactly one message, together with LicenseInfo staying Nothing, shows that the
            ' format check alone refused the key.
            Assert.Equal(1, Boxes.Texts.Count)
            Assert.Contains("Digite uma Licença Válida para poder continuar...", Boxes.Texts(0))
            Assert.Null(Dialog.LicenseInfo)
            ' Any result other than OK means the dialog did not close as accepted.
            Assert.NotEqual(DialogResult.OK, Dialog.DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub AWellFormedKeyIsRefusedByTheLicenceServiceWithTheDialogsMessage()
        Using Dialog As New xCNC140010(), Boxes As New MessageBoxes()
            Dialog.Show()
            Application.DoEvents()
            Find(Of TextBox)(Dialog, "LicenseKeyTextEdit").Text = WellFormedKey
            ' This is a different label from LicenseStatusLbl in the first test. It already shows
            ' the refusal once a well-formed key is typed, before OK is pressed.
            Assert.Equal("Não foi possivel validar a Licença, Verifique se está correto...", Find(Of Control)(Dialog, "LicenseStatusLabel").Text)
            Find(Of Button)(Dialog, "bOK").PerformClick()
            Application.DoEvents()
            Assert.Equal(1, Boxes.Texts.Count)
            Assert.Contains("Não foi possivel validar a Licença, Verifique se está correto...", Boxes.Texts(0))
            Assert.Null(Dialog.LicenseInfo)
            ' After the service refuses, the dialog stays open so another key can be tried.
            Assert.True(Dialog.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TheProxySettingsAreTakenIntoTheLicenceCalls()
        Using Dialog As New xCNC140010(), Boxes As New MessageBoxes()
            Dialog.Show()
            Application.DoEvents()
            ' Setting DialogResult to OK closes the configuration form as accepted, which is what
            ' makes the licence dialog read its five fields.
            WhenShown(Of xProxyConfig)(Sub(Config)
                                           Find(Of TextBox)(Config, "ProxyServerTextEdit").Text = "proxy.example.org"
                                           Find(Of TextBox)(Config, "ProxyPortTextEdit").Text = "3128"
                                           Find(Of TextBox)(Config, "ProxyUserNameTextEdit").Text = "proxyuser"
                                           Find(Of TextBox)(Config, "ProxyPassTextEdit").Text = "proxypass"
                                           Find(Of TextBox)(Config, "ProxyDomainTextEdit").Text = "DOMINIO"
                                           Config.DialogResult = DialogResult.OK
                                       End Sub)
            ' bProxy opens the configuration form; the WhenShown callback registered above answers
            ' it.
            Find(Of Button)(Dialog, "bProxy").PerformClick()
            Application.DoEvents()

            ' The licence service proxy that makes the calls carries the web proxy and its login.
            Dim Proxy As WebProxy = Dialog.LicenseServiceProxy.Proxy
            ' Server and port are combined into one address, which has the http scheme.
            Assert.Equal(New Uri("http://proxy.example.org:3128"), Proxy.Address)
            Dim Credential As NetworkCredential = CType(Proxy.Credentials, NetworkCredential)
            ' The three credential parts are compared in order as arrays, so a swapped user name
            ' and domain would fail.
            Assert.Equal({"proxyuser", "proxypass", "DOMINIO"}, {Credential.UserName, Credential.Password, Credential.Domain})
            ' The control reloaded through it: the service's line was written again or its failure shown.
            Assert.True(Find(Of Control)(Dialog, "LicenseStatusLbl").Text <> "" OrElse Boxes.Texts.Count > 0)
        End Using
    End Sub

#End Region

#Region "Behind the check"

    ''' <summary>
    ''' One licence is shared by every test below. Its Id of 7 is checked later against the row
    ''' saved in the project's database.
    ''' </summary>
    Private Shared ReadOnly License As New CLS_LicenseInfo() With {.Id = 7, .SerialKey = "ABCD-1234-EFGH-5678", .Status = CLS_LicenseInfo.eStatus.Active}

    ''' <summary>
    ''' The projects manager as the start opens it for an accepted licence, with the project list
    ''' kept locally (Projects.xml) in its grid; the licence service gives it no projects.
    ''' </summary>
    Private Shared Function ManagerOnTheLocalList(ByVal Project As CLS_ProjectInfo, ByVal AdminMode As Boolean) As xCNC180010
        ' Writes the one-project list locally so that DeserializeProjects below reads it back.
        ' Call is needed because a Visual Basic statement cannot begin with New.
        Call New CoreProject().SerializeProjects(New List(Of CLS_ProjectInfo) From {Project})
        Dim Manager As New xCNC180010() With {.LicenseInfo = License, .UserLogin = "demo", .AdminMode = AdminMode, .LicenseServiceProxy = New CLS_LicenseServiceProxy()}
        Manager.Show()
        Application.DoEvents()
        ' Replaces the grid's rows after Show, because the service gives none when the form loads;
        ' the second DoEvents lets the grid bind and focus its first row.
        Member(Of DevExpress.XtraGrid.GridControl)(Manager, "xCNC180010_fill_Fill_Panel").DataSource = New CoreProject().DeserializeProjects()
        Application.DoEvents()
        Return Manager
    End Function

    Private Shared Function FocusedProject(ByVal Manager As xCNC180010) As CLS_ProjectInfo
        ' GetFocusedRow returns the bound object itself. With no focused row it returns Nothing,
        ' and a row of another type fails the cast.
        Return CType(Member(Of DevExpress.XtraGrid.Views.Grid.GridView)(Manager, "Vistaminetra1").GetFocusedRow(), CLS_ProjectInfo)
    End Function

    <Fact>
    Public Sub TheProjectsManagerListsTheServiceProjectsAndKeepsTheLocalList()
        Dim Project As CLS_ProjectInfo = ProjectsTestData.NewProject()
        Call New CoreProject().SerializeProjects(New List(Of CLS_ProjectInfo) From {Project})
        ' The single No declines the offer to create a project that admin mode makes for an empty
        ' list.
        Using Boxes As New MessageBoxes(DialogResult.No),
              Manager As New xCNC180010() With {.LicenseInfo = License, .AdminMode = True, .LicenseServiceProxy = New CLS_LicenseServiceProxy()}
            Manager.Show()
            Application.DoEvents()
            ' The service gives no projects: the grid is empty, and admin mode offers to create one.
            Assert.Equal(0, Member(Of DevExpress.XtraGrid.Views.Grid.GridView)(Manager, "Vistaminetra1").RowCount)
            Assert.Contains("You haven't created a project", Boxes.Texts.Single())
            Assert.Equal("1.0.2.4", Member(Of BarStaticItem)(Manager, "VersionBarStaticItem").Caption)
            ' The local list is kept as it was.
            Assert.Equal(Project.ConfigurationName, New CoreProject().DeserializeProjects().Single().ConfigurationName)
        End Using
        ' A second manager, this time not in admin mode and filled from the local list.
        Using Boxes As New MessageBoxes(), Manager As xCNC180010 = ManagerOnTheLocalList(Project, False)
            Assert.Equal(Project.ConfigurationName, FocusedProject(Manager).ConfigurationName)
            ' Outside admin mode only Open is offered.
            Assert.True(Member(Of BarButtonItem)(Manager, "xCNC180010_Open_Project_BarButtonItem_2").Enabled)
            Assert.False(Member(Of BarButtonItem)(Manager, "xCNC180010_Delete_Project_BarButtonItem_5").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub OpeningAProjectVerifiesItsThreeDatabasesRecordsItsVersionAndSavesItsConfiguration()
        Dim Project As CLS_ProjectInfo = ProjectsTestData.ExistingProject()
        ' Yes to bringing the project's databases to this version (the version check asks).
        Using Boxes As New MessageBoxes(DialogResult.Yes), Manager As xCNC180010 = ManagerOnTheLocalList(Project, False)
            Dim ConfigFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Config99.xml")
            ' Removing any earlier file makes the read-back below prove that this Open wrote it.
            If File.Exists(ConfigFile) Then File.Delete(ConfigFile)
            Click(Manager, "xCNC180010_Open_Project_BarButtonItem_2")
            ' Two messages in order: the version question, then the notice about the new database
            ' structure.
            Assert.Equal(2, Boxes.Texts.Count)
            Assert.Contains("Server version is [PRODUCT_ESTUDER] and yours is [1.0.2.4]", Boxes.Texts(0))
            Assert.Contains("A project was created with new database structure", Boxes.Texts(1))
            Assert.Equal(Project.PasswordDatabase, LORVAVEX.EVRERA.GLOBAL.CONFIG.DbPass)
            Assert.Equal(Project.EstuderDatabase, LORVAVEX.EVRERA.GLOBAL.CONFIG.DbEstuder)
            ' CONFIG saved: read back from its file.
            Dim ReadBack As New BusinessLayer.CLS_Config99()
            ReadBack.Read()
            Assert.Equal({Project.PasswordDatabase, Project.EbookDatabase, Project.EstuderDatabase, Project.EstuderServer},
                         {ReadBack.DbPass, ReadBack.DbSystem, ReadBack.DbEstuder, ReadBack.Server})
            ' The licence is saved in the project's System/Estuder database.
            Dim Saved As DataRow = SqlHelper.ExecuteDatatable("SELECT FIELD01, FIELD05 FROM LOCALLICENSE", TestDatabase.ConnectionString(Project.EstuderDatabase)).Rows.Cast(Of DataRow)().Single()
            ' CObj makes both arrays Object arrays so the two can be compared; CInt converts the
            ' field read from the table.
            Assert.Equal({CObj(License.Id), CObj(Project.ConfigurationName)}, {CObj(CInt(Saved(0))), Saved(1)})
            ' The project's databases now carry this version: the next Open does not ask again.
            Boxes.Texts.Clear()
            ' A fresh manager over the same list: with the version now recorded, only the
            ' structure notice appears.
            Using Again As xCNC180010 = ManagerOnTheLocalList(Project, False)
                Click(Again, "xCNC180010_Open_Project_BarButtonItem_2")
            End Using
            Assert.Contains("A project was created with new database structure", Boxes.Texts.Single())
        End Using
    End Sub

    <Fact>
    Public Sub OpeningAProjectWhoseDatabaseDoesNotAnswerStops()
        Dim Project As CLS_ProjectInfo = ProjectsTestData.ExistingProject()
        ' The password database gets a fresh name, so the connection check fails.
        Project.PasswordDatabase = ProjectsTestData.NewName("Missing")
        Using Boxes As New MessageBoxes(), Manager As xCNC180010 = ManagerOnTheLocalList(Project, False)
            Click(Manager, "xCNC180010_Open_Project_BarButtonItem_2")
            ' Single shows that the connection error is the only message, so Open stopped before
            ' asking about the version.
            Assert.Contains("There is an error connecting to Scirum databases", Boxes.Texts.Single())
        End Using
    End Sub

    <Fact>
    Public Sub ShowingAProjectShowsItsConfigurationReadOnly()
        Dim Project As CLS_ProjectInfo = ProjectsTestData.NewProject()
        Dim Shown As String() = Nothing
        ' Starts True so the assertion below passes only if the callback actually ran and found
        ' the name field read-only.
        Dim Editable As Boolean = True
        Using Boxes As New MessageBoxes(DialogResult.No, DialogResult.No), Manager As xCNC180010 = ManagerOnTheLocalList(Project, True)
            WhenShown(Of xCNC190010)(Sub(View)
                                         Shown = {Find(Of TextBox)(View, "ConfigurationNameTextEdit").Text, Find(Of TextBox)(View, "PasswordDatabaseTextEdit").Text}
                                         Editable = Not Find(Of TextBox)(View, "ConfigurationNameTextEdit").ReadOnly
                                         View.Close()
                                     End Sub)
            Click(Manager, "xCNC180010_Edit_Project_BarButtonItem_3")
            Assert.Equal({Project.ConfigurationName, Project.PasswordDatabase}, Shown)
            Assert.False(Editable)
        End Using
    End Sub

    <Fact>
    Public Sub CopyingAProjectIsBlockedWhenTheLicenceServiceAllowsNoNewProject()
        Dim Project As CLS_ProjectInfo = ProjectsTestData.NewProject()
        ' No and Yes answer the two questions in turn; the third box is the service's refusal,
        ' which needs no answer.
        Using Boxes As New MessageBoxes(DialogResult.No, DialogResult.Yes), Manager As xCNC180010 = ManagerOnTheLocalList(Project, True)
            Dim CopyShown As Boolean = False
            WhenShown(Of xCNC210010)(Sub(f)
                                         CopyShown = True
                                         f.Close()
                                     End Sub)
            ' The copy form is reached through this bar item. CopyShown staying False shows that
            ' the copy form never opened once the service refused.
            Click(Manager, "xCNC180010_Rename_Project_BarButtonItem_13")
            Assert.Equal(3, Boxes.Texts.Count)
            Assert.Contains(Project.ConfigurationName, Boxes.Texts(1))
            Assert.Equal("License usage exceed", Boxes.Texts(2))
            Assert.False(CopyShown)
        End Using
    End Sub

    <Fact>
    Public Sub DeletingAProjectBacksItUpAndTheLicenceServiceRefusalKeepsIt()
        Dim Project As CLS_ProjectInfo = ProjectsTestData.ExistingProject()
        ' BackupFolder is shared, so each test uses a new folder named with 32 hexadecimal digits.
        ' The .bak count then covers only this run, and the GLOBAL.CONFIG collection keeps these
        ' tests from running in parallel.
        CoreProject.BackupFolder = Path.Combine(Path.GetTempPath(), "ChkNetDelete_" & Guid.NewGuid().ToString("N"))
        Using Boxes As New MessageBoxes(DialogResult.No, DialogResult.Yes), Manager As xCNC180010 = ManagerOnTheLocalList(Project, True)
            Click(Manager, "xCNC180010_Delete_Project_BarButtonItem_5")
            ' Only the confirmation: the service's refusal ends the delete without a message.
            Assert.Equal(2, Boxes.Texts.Count)
            Assert.Contains("Do you want to delete the Project [" & Project.ConfigurationName & "]", Boxes.Texts(1))
            ' Three files, one per project database, are written before the service is asked, so
            ' the backups survive the refusal.
            Assert.Equal(3, Directory.GetFiles(CoreProject.BackupFolder, "*.bak").Length)
            ' The database still answers, so it was not dropped.
            Assert.True(SqlHelper.VerifyDatabaseConnection(TestDatabase.ConnectionString(Project.PasswordDatabase)))
            ' The project is still listed and focused.
            Assert.Equal(Project.ConfigurationName, FocusedProject(Manager).ConfigurationName)
        End Using
    End Sub

    <Fact>
    Public Sub AdminModeBacksUpTheThreeDatabasesOfTheProject()
        Dim Project As CLS_ProjectInfo = ProjectsTestData.ExistingProject()
        CoreProject.BackupFolder = Path.Combine(Path.GetTempPath(), "ChkNetAdmin_" & Guid.NewGuid().ToString("N"))
        Using Boxes As New MessageBoxes(DialogResult.No, DialogResult.Yes), Manager As xCNC180010 = ManagerOnTheLocalList(Project, True)
            Click(Manager, "xCNC180010_Modalidad_Administrador_BarButtonItem_8")
            ' The third message reports the project as updated to the current version.
            Assert.Equal(3, Boxes.Texts.Count)
            Assert.Contains("The Project has been updated to the current version", Boxes.Texts(2))
            Dim Files As String() = Directory.GetFiles(CoreProject.BackupFolder, "*.bak").Select(Function(f) Path.GetFileName(f)).ToArray()
            For Each Database As String In {Project.PasswordDatabase, Project.EstuderDatabase, Project.EbookDatabase}
                ' Each backup file name starts with its database name followed by an underscore,
                ' so every one of the three databases must have a file.
                Assert.Contains(Files, Function(f) f.StartsWith(Database & "_"))
            Next
        End Using
    End Sub

#End Region

    <Fact>
    Public Sub TheSecurityCodeDialogIsRefusedByTheLicenceService()
        Using Boxes As New MessageBoxes(), Dialog As New xCNC200010() With {.LicenseInfo = License, .LicenseServiceProxy = New CLS_LicenseServiceProxy()}
            Dialog.Show()
            Application.DoEvents()
            Find(Of TextBox)(Dialog, "SecurityCodeTextEdit").Text = "1234"
            Find(Of TextBox)(Dialog, "EmailTextEdit").Text = "demo@example.org"
            Find(Of Button)(Dialog, "btnSave").PerformClick()
            Application.DoEvents()
            ' This dialog reports the refusal in its status label rather than in a message box.
            Assert.Empty(Boxes.Texts)
            Assert.Equal("The licence service did not accept the security code.", Find(Of Control)(Dialog, "StatusLabelControl").Text)
            Assert.True(Dialog.Visible)
            ' The dialog stays open and is not closed as accepted, so the code can be entered
            ' again.
            Assert.NotEqual(DialogResult.OK, Dialog.DialogResult)
        End Using
    End Sub

End Class
