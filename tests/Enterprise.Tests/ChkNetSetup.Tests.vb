Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.BusinessLayer
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Controls
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Forms
Imports ChkProject = LORVAVEX.MINETRA.Chk_Net.BusinessLayer.CLS_Project
Imports DbWs = LORVAVEX.MINETRA.CoreFoundation.DbMinetraWS

''' <summary>
''' Drives the CHK_NET windows of the first-run setup (xCNC300010 and its migration and products
''' controls) on their own thread's message loop, as the program runs them (a MessageBoxes made on
''' that thread answers their message boxes).
''' </summary>
Public Class SetupUi

    ''' <summary>Runs the message loop until the condition holds; False when the time ran out.</summary>
    Public Shared Function PumpUntil(ByVal Condition As Func(Of Boolean), Optional ByVal Seconds As Integer = 60) As Boolean
        ' The deadline is fixed once, from Seconds, which defaults to 60.
        Dim Limit As Date = Date.Now.AddSeconds(Seconds)
        While Date.Now < Limit
            ' DoEvents handles window messages. Work posted through PumpContext is then run on
            ' this same thread.
            Application.DoEvents()
            Dim Work As KeyValuePair(Of Threading.SendOrPostCallback, Object)
            ' The drain goes on until the queue is empty, so work posted by earlier work also runs
            ' during the same turn.
            While Posted.TryDequeue(Work)
                Work.Key.Invoke(Work.Value)
            End While
            ' The condition is checked right after the posted work, so a state that this work just
            ' set is seen at once.
            If Condition() Then Return True
            Threading.Thread.Sleep(20)
        End While
        ' One last check after the deadline. A condition met during the final sleep still returns
        ' True.
        Return Condition()
    End Function

    ''' <summary>A member of a window that the program keeps to itself (designer fields, private state).</summary>
    Public Shared Function Member(ByVal Target As Object, ByVal Name As String) As Object
        ' IgnoreCase lets a name match whatever its case. DeclaredOnly, applied while walking
        ' BaseType, finds private fields that a base class declares.
        Dim Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase
        Dim T As Type = Target.GetType()
        While T IsNot Nothing
            ' At each level a field is tried before a property, and the type itself is tried
            ' before its base classes.
            Dim F As FieldInfo = T.GetField(Name, Flags Or BindingFlags.DeclaredOnly)
            If F IsNot Nothing Then Return F.GetValue(Target)
            Dim P As PropertyInfo = T.GetProperty(Name, Flags Or BindingFlags.DeclaredOnly)
            If P IsNot Nothing Then Return P.GetValue(Target, Nothing)
            T = T.BaseType
        End While
        ' Reached only when no class in the chain has a field or property of that name.
        Throw New MissingMemberException(Target.GetType().Name, Name)
    End Function

    Public Shared Sub SetMember(ByVal Target As Object, ByVal Name As String, ByVal Value As Object)
        ' SetMember looks only on the runtime type and is case-sensitive. If no field is found, F
        ' is Nothing and the next line throws.
        Dim F As FieldInfo = Target.GetType().GetField(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        F.SetValue(Target, Value)
    End Sub

    Public Shared Sub CallMember(ByVal Target As Object, ByVal Name As String, ByVal ParamArray Args() As Object)
        ' The method is found by name alone. An overloaded name makes GetMethod throw. The tests
        ' use it for protected On… handlers.
        Target.GetType().GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Target, Args)
    End Sub

    ''' <summary>
    ''' The queue is shared by every PumpContext, so any thread that runs PumpUntil also runs work
    ''' posted from the other threads.
    ''' </summary>
    Private Shared ReadOnly Posted As New Concurrent.ConcurrentQueue(Of KeyValuePair(Of Threading.SendOrPostCallback, Object))

    ''' <summary>
    ''' The window thread's synchronization context: what the program's workers post back
    ''' (CLS_BackgroundCallBack) runs on the window thread as PumpUntil turns its loop. (Mono's own
    ''' context sends every post to the first thread that made one, which a test thread is not.)
    ''' </summary>
    Private Class PumpContext
        Inherits Threading.SynchronizationContext
        ''' <summary>
        ''' Post only queues the work. Nothing runs until PumpUntil drains the queue. Send is
        ''' inherited and runs the work at once on the calling thread.
        ''' </summary>
        Public Overrides Sub Post(d As Threading.SendOrPostCallback, state As Object)
            Posted.Enqueue(New KeyValuePair(Of Threading.SendOrPostCallback, Object)(d, state))
        End Sub
        ''' <summary>
        ''' Returning this same instance keeps every copy posting into the same queue.
        ''' </summary>
        Public Overrides Function CreateCopy() As Threading.SynchronizationContext
            Return Me
        End Function
    End Class

    ''' <summary>Runs the test on a thread of its own with a single-threaded apartment, as a window's thread is.</summary>
    Public Shared Sub RunOnUiThread(ByVal Body As Action)
        ' The body's exception is caught on the worker thread and rethrown on the test's thread
        ' after Join.
        Dim Failure As Exception = Nothing
        Dim Worker As New Threading.Thread(Sub()
                                               Try
                                                   ' With AutoInstall off, making the first control
                                                   ' does not replace PumpContext with the Windows
                                                   ' Forms context.
                                                   WindowsFormsSynchronizationContext.AutoInstall = False
                                                   Threading.SynchronizationContext.SetSynchronizationContext(New PumpContext())
                                                   Body()
                                               Catch ex As Exception
                                                   Failure = ex
                                               Finally
                                                   ' AutoInstall is set back even when the body fails,
                                                   ' so later windows get the usual context.
                                                   WindowsFormsSynchronizationContext.AutoInstall = True
                                               End Try
                                           End Sub)
        ' The apartment state has to be set before Start.
        Worker.SetApartmentState(Threading.ApartmentState.STA)
        Worker.Start()
        ' Join blocks the test's thread until the body has ended, whether it failed or not.
        Worker.Join()
        ' The original exception is kept as the inner exception, so its stack trace reaches the
        ' test report.
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
    End Sub
End Class

''' <summary>Data for the setup tests: a new corporate DbMinetra, and projects made as the create-project job makes them.</summary>
Public Module SetupTestData
    ''' <summary>A DbMinetra made by CLS_Project.CreateDbRalriRabase, with CONFIG_CORP pointing at it.</summary>
    Public Function UseNewDbMinetra() As String
        ' NewName gives each database a name of its own, so tests do not share a DbMinetra.
        Dim Name As String = ProjectsTestData.NewName("DbMinetra")
        Call New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project().CreateDbRalriRabase(
            New CLS_ProjectInfo With {.MinetraServer = TestDatabase.Server, .MinetraUser = "sa", .MinetraPassword = "test", .RalriRabase = Name})
        ' The configuration file lies in the temp folder and is named after the database. Its
        ' settings point at the database just made.
        [GLOBAL].CONFIG_CORP = New CLS_ConfigCorp(Path.Combine(Path.GetTempPath(), Name & ".xml")) With {
            .DbMinetraServer = TestDatabase.Server, .DbMinetraUser = "sa", .DbMinetraPassword = "test", .DbRalriRaBase = Name}
        Return Name
    End Function

    ''' <summary>
    ''' A project made as the create-project job makes it (002 CLS_Project.CreateProject; the licence
    ''' service refuses to register it once its databases exist), with the id the service would
    ''' have given, and users, groups and positions in its Passwords database.
    ''' </summary>
    Public Function MigratableProject(ByVal Id As Integer, ByVal Serial As String, ByVal Users As String()) As CLS_ProjectInfo
        Dim Project As CLS_ProjectInfo = ProjectsTestData.NewProject()
        ' CreateProject is expected to throw. The project's databases are still made, and the rest
        ' of this method fills them.
        Assert.ThrowsAny(Of Exception)(Sub() Call New ChkProject().CreateProject(ProjectsTestData.License, Project, True, True, True, New CLS_LicenseServiceProxy(), False))
        Project.Id = Id
        Project.LicenseSerial = Serial
        Dim Cs As String = TestDatabase.ConnectionString(Project.PasswordDatabase)
        ' The position is inserted first because every user refers to its id. SCOPE_IDENTITY comes
        ' back as a decimal, which CInt turns into an integer.
        Dim Puesto As Integer = CInt(SqlHelper.ExecuteScalar("INSERT INTO PUESTOS (PUES_NOMB, NIVEL) VALUES (@N, 2); SELECT SCOPE_IDENTITY()", Cs, New SqlParameter("@N", "Analista")))
        ' The group name includes the project id. For example, project 71001 gets "Ventas 71001",
        ' so the two projects' groups stay apart.
        Dim Group As Integer = CInt(SqlHelper.ExecuteScalar("INSERT INTO ROLES (GroupCode, GROU_NOMB) VALUES ('VTA', @N); SELECT SCOPE_IDENTITY()", Cs, New SqlParameter("@N", "Ventas " & Id)))
        For Each Login As String In Users
            ' The initials are the login's first two letters in upper case, so "ana" gives "AN". A
            ' login shorter than two characters would make Substring throw.
            Dim User As Integer = CInt(SqlHelper.ExecuteScalar("INSERT INTO usuario (USUA_LOGI, USUA_NOMB, USUA_INIC, PUES_ID) VALUES (@L, @N, @I, @P); SELECT SCOPE_IDENTITY()", Cs,
                                                               New SqlParameter("@L", Login), New SqlParameter("@N", "Nombre " & Login), New SqlParameter("@I", Login.Substring(0, 2).ToUpper()), New SqlParameter("@P", Puesto)))
            ' The e-mail is derived from the login alone. A login that appears in two projects
            ' therefore has the same e-mail in both, which the migration test relies on.
            SqlHelper.ExecuteNonQuery("INSERT INTO USUARIOS (LOGIN, EMAIL) VALUES (@L, @E)", Cs, New SqlParameter("@L", Login), New SqlParameter("@E", Login & "@example.org"))
            ' Every user of the project joins its single group.
            SqlHelper.ExecuteNonQuery("INSERT INTO REL_GROUP_USER (Group_Id, User_Id) VALUES (@G, @U)", Cs, New SqlParameter("@G", Group), New SqlParameter("@U", User))
        Next
        Return Project
    End Function

    Public Function Scalar(ByVal Database As String, ByVal Sql As String, ByVal ParamArray Values() As SqlParameter) As Object
        ' Scalar runs the query on the named database of the test server.
        Return SqlHelper.ExecuteScalar(Sql, TestDatabase.ConnectionString(Database), Values)
    End Function
End Module

<Collection("GLOBAL.CONFIG")>
Public Class ChkNetSetupTests

    <Fact>
    Public Sub AFirstStartRunsTheSetupWizardThroughDbMinetraRootUserAndMigration()
        ' A unique serial and database name keep this test's licence and DbMinetra apart from
        ' other runs.
        Dim Serial As String = ProjectsTestData.NewName("SETUP")
        Dim DbName As String = ProjectsTestData.NewName("MINETRA")
        ' The licence object is handed straight to SetUp. The licence service is never asked for
        ' it.
        Dim License As New CLS_LicenseInfo With {.Id = 41, .SerialKey = Serial, .ClientId = 3, .MaximumProjects = 4, .MaximumUsers = 9, .ExpirationDate = Date.Today.AddYears(1)}
        ' A fresh program folder: no Config99.xml (no project opened yet), no ConfigCorp.xml (no DbMinetra known).
        For Each Name As String In {"Config99.xml", CLS_ConfigCorp.DefaultFileName}
            ' File.Delete does nothing for a missing file, so the loop works on a folder that is
            ' already fresh.
            File.Delete(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Name))
        Next
        ' CONFIG_CORP is cleared so that SetUp cannot use an earlier test's DbMinetra.
        [GLOBAL].CONFIG_CORP = Nothing
        ' StartSetUp calls the program's private static SetUp through reflection and returns its
        ' Boolean. Being a function, it is run a second time further down.
        Dim StartSetUp = Function() CBool(GetType(xCNC140010).Assembly.GetType("LORVAVEX.MINETRA.WinForms.Chk_Net.Start").GetMethod("SetUp", BindingFlags.Static Or BindingFlags.NonPublic).Invoke(Nothing, {License, New CLS_LicenseServiceProxy()}))
        Dim Opens As Boolean = False
        Dim Failure As Exception = Nothing
        SetupUi.RunOnUiThread(
            Sub()
                Using Ui As New MessageBoxes(DialogResult.Yes)
                    ' The handler drives the wizard once SetUp shows it. Failures are saved for
                    ' the test's thread, because this code runs on the window thread.
                    WhenShown(Of xCNC300010)(
                        Sub(Wizard)
                            Try
                                Dim Pages As DevExpress.XtraWizard.WizardControl = CType(SetupUi.Member(Wizard, "WizardControl1"), DevExpress.XtraWizard.WizardControl)
                                ' Next leaves the welcome page and opens the database page.
                                Pages.PerformClick("Next")
                                ' The page's database box, then its server box (read-only in the window; a
                                ' setting of the program would fill it).
                                CType(SetupUi.Member(Wizard, "TextEdit2"), Control).Text = DbName
                                CType(SetupUi.Member(Wizard, "ComboBoxEdit1"), Control).Text = TestDatabase.Server
                                CType(SetupUi.Member(Wizard, "TextEdit3"), Control).Text = "sa"
                                CType(SetupUi.Member(Wizard, "TextEdit4"), Control).Text = "test"
                                ' This Next makes the DbMinetra. The wait ends when the wizard
                                ' reaches page 2.
                                Pages.PerformClick("Next")
                                Assert.True(SetupUi.PumpUntil(Function() Pages.SelectedPageIndex = 2), String.Join(" | ", Ui.Texts))

                                ' The new database has its tables, the configuration points at it,
                                ' and the licence's entry on the web service names it.
                                Assert.True(ProjectsTestData.HasTable(DbName, "PROJECTS"))
                                Assert.Equal(DbName, [GLOBAL].CONFIG_CORP.DbRalriRaBase)
                                Assert.Equal(TestDatabase.Server, [GLOBAL].CONFIG_CORP.DbMinetraServer)
                                Using Service As New DbWs.Service()
                                    Dim Registered As DbWs.CLS_SQLConnectionInfo = Service.GetDbMinetraConnection(Serial)
                                    Assert.Equal(DbName, Registered.Database)
                                    Assert.Equal(TestDatabase.Server, Registered.Server)
                                End Using
                                ' The local licence is kept in the DbMinetra just made.
                                Assert.Equal(Serial, Scalar(DbName, "SELECT FIELD12 FROM LOCALLICENSE"))

                                Dim Root As LORVAVEX.MINETRA.WinForms.DORVOVIK.Controls.BasicCreateSuperUserUserControl = CType(SetupUi.Member(Wizard, "BasicCreateSuperUserUserControl1"), LORVAVEX.MINETRA.WinForms.DORVOVIK.Controls.BasicCreateSuperUserUserControl)
                                CType(SetupUi.Member(Root, "InitialsTextEdit"), Control).Text = "RT"
                                CType(SetupUi.Member(Root, "NameTextEdit"), Control).Text = "Raíz"
                                CType(SetupUi.Member(Root, "UserNameTextEdit"), Control).Text = "root"
                                CType(SetupUi.Member(Root, "PasswordTextEdit"), Control).Text = "secreto"
                                CType(SetupUi.Member(Root, "EmailTextEdit"), Control).Text = "root@example.org"
                                ' This Next creates the root user. The page index may pass 3 while
                                ' the wait is running.
                                Pages.PerformClick("Next")
                                Assert.True(SetupUi.PumpUntil(Function() Pages.SelectedPageIndex >= 3), String.Join(" | ", Ui.Texts))
                                ' The migration page asks the licence service for the licence's projects; the stand-in has none.
                                Assert.True(SetupUi.PumpUntil(Function() Ui.Texts.Any(Function(m) m.Contains("No projects were found for the license key"))), String.Join(" | ", Ui.Texts))
                                ' On past the migration (Yes to leaving it) and the products page to the last page.
                                Pages.PerformClick("Next")
                                ' The products page is page 4. The two Nexts that follow go on to
                                ' the last page and then finish.
                                Assert.True(SetupUi.PumpUntil(Function() Pages.SelectedPageIndex = 4), String.Join(" | ", Ui.Texts))
                                Pages.PerformClick("Next")
                                Pages.PerformClick("Next")
                            Catch ex As Exception
                                Failure = ex
                                ' Disposing the wizard closes it, so the StartSetUp call can
                                ' return after a failure.
                                Wizard.Dispose()
                            End Try
                        End Sub)
                    ' StartSetUp runs inside the Using block, so its message boxes are answered.
                    Opens = StartSetUp()
                End Using
            End Sub)
        ' A failure in the wizard is rethrown with the original exception inside.
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
        ' Its last page asks for the projects manager.
        Assert.True(Opens)
        Assert.Equal("RT", Scalar(DbName, "SELECT USUA_INIC FROM usuario WHERE USUA_LOGI = 'root'"))
        ' The root user must belong to the Administrador group exactly once.
        Assert.Equal(1, CInt(Scalar(DbName, "SELECT COUNT(*) FROM REL_GROUP_USER r JOIN ROLES g ON g.GROU_ID = r.Group_Id JOIN usuario u ON u.USUA_ID = r.User_Id WHERE u.USUA_LOGI = 'root' AND g.GROU_NOMB = 'Administrador'")))
        Using Service As New DbWs.Service()
            Assert.Equal("root", Service.GetRootUser(Serial).Login)
        End Using
        ' The next start finds the licence's DbMinetra (DbMinetraWS) and goes straight on, keeping it in its file.
        [GLOBAL].CONFIG_CORP = Nothing
        Try
            Assert.True(StartSetUp())
            Assert.Equal(DbName, [GLOBAL].CONFIG_CORP.DbRalriRaBase)
        Finally
            ' The configuration file that the second start wrote is deleted even if the checks
            ' fail.
            File.Delete([GLOBAL].CONFIG_CORP.FilePath)
        End Try
    End Sub
    ''' <summary>
    ''' The migration control of the wizard, shown in a window, with the project list that the licence
    ''' service would give (the stand-in refuses every project, so the test hands the list over as
    ''' the service's answer arrives), every project ticked, and its Download button clicked.
    ''' </summary>
    Private Shared Function Migrate(ByVal Ui As MessageBoxes, ByVal Host As Form, ByVal Serial As String, ByVal Projects As List(Of CLS_ProjectInfo), ByVal Finished As Func(Of MigrateProjectsXtraUserControl, Boolean)) As MigrateProjectsXtraUserControl
        ' The licence given to the control is id 5 with the test's serial.
        Dim Migration As New MigrateProjectsXtraUserControl With {.Dock = DockStyle.Fill, .LicenseInfo = New CLS_LicenseInfo With {.Id = 5, .SerialKey = Serial}, .LicenseServiceProxy = New CLS_LicenseServiceProxy()}
        Host.Controls.Add(Migration)
        Host.Show()
        ' The project list and an empty second list are put straight into the control's fields,
        ' where its answer from the service would land.
        SetupUi.SetMember(Migration, "_ProjectsKey", Projects)
        SetupUi.SetMember(Migration, "_ProjectsDes", New List(Of CLS_ProjectInfo))
        ' The event is fired with the exact step text that the control's handler expects. If that
        ' text changes in the control, this call no longer loads the projects.
        CType(SetupUi.Member(Migration, "objLoadProjects"), LORVAVEX.EVRERA.BackgroundTask.CLS_BackgroundCallBack).FireEvent(
            New LORVAVEX.EVRERA.BackgroundTask.CLS_BackgroundResponseInfo With {.StepCustom = "(Projects) Obteniendo proyectos de BD de versiones anteriores"})
        ' The wait ends when the control's table holds one row per project handed over.
        Assert.True(SetupUi.PumpUntil(Function() CType(SetupUi.Member(Migration, "_Projects"), DataTable).Rows.Count = Projects.Count), String.Join(" | ", Ui.Texts))
        CType(SetupUi.Member(Migration, "SelectAllToolStripMenuItem"), ToolStripMenuItem).PerformClick()
        ' Select All ticks every project before the button starts the migration.
        CType(SetupUi.Member(Migration, "btnCreateDatabases"), DevExpress.XtraEditors.SimpleButton).PerformClick()
        ' Finished decides when the migration is over. The wait lasts up to 120 seconds.
        Assert.True(SetupUi.PumpUntil(Function() Finished(Migration), 120), String.Join(" | ", Ui.Texts))
        Return Migration
    End Function

    <Fact>
    Public Sub MigratingTwoProjectsCopiesTheirUsersGroupsPositionsAndProductsIntoDbMinetra()
        Dim Serial As String = ProjectsTestData.NewName("MIGRA")
        Dim DbMinetra As String = UseNewDbMinetra()
        TestDatabase.UseConfig(Nothing)
        ' Both projects have the same serial, and one login appears in both. Four users are
        ' inserted, three of them distinct.
        Dim First As CLS_ProjectInfo = MigratableProject(71001, Serial, {"ana", "beto"})
        Dim Second As CLS_ProjectInfo = MigratableProject(71002, Serial, {"carla", "ana"})
        ' A product of the catalogue registered as a satellite of the first project.
        SqlHelper.ExecuteNonQuery("INSERT INTO SATELLITES (ProgramCode, Version) VALUES ('Welcome', '1.0.0')", TestDatabase.ConnectionString(First.EstuderDatabase))
        ' The project list is kept in a file of this test's own.
        ProjectsFileInTemp()
        SetupUi.RunOnUiThread(
            Sub()
                Using Ui As New MessageBoxes(DialogResult.Yes), Host As New Form With {.Size = New System.Drawing.Size(900, 500)}
                    Migrate(Ui, Host, Serial, New List(Of CLS_ProjectInfo) From {First, Second}, Function(c) c.Complete)
                    Assert.Contains(Ui.Texts, Function(m) m.Contains("The migration process has finished"))
                End Using
            End Sub)

        For Each Project As CLS_ProjectInfo In {First, Second}
            ' Each project is imported once, under the licence's serial.
            Assert.Equal(1, CInt(Scalar(DbMinetra, "SELECT COUNT(*) FROM PROJECTS WHERE PROJECTID = @P AND LICENSESERIAL = @S", New SqlParameter("@P", Project.Id), New SqlParameter("@S", Serial))))
        Next
        ' ana is in both projects with the same e-mail: one user.
        Assert.Equal({"ana", "beto", "carla"}, SqlHelper.ExecuteDatatable("SELECT USUA_LOGI FROM usuario ORDER BY USUA_LOGI", TestDatabase.ConnectionString(DbMinetra)).AsEnumerable().Select(Function(r) CStr(r(0))).ToArray())
        Assert.Equal("ana@example.org", Scalar(DbMinetra, "SELECT EMAIL FROM usuario WHERE USUA_LOGI = 'ana'"))
        Assert.Equal({"Ventas 71001", "Ventas 71002"}, SqlHelper.ExecuteDatatable("SELECT GROU_NOMB FROM ROLES ORDER BY GROU_NOMB", TestDatabase.ConnectionString(DbMinetra)).AsEnumerable().Select(Function(r) CStr(r(0))).ToArray())
        ' The login found only in the second project keeps the second project's group.
        Assert.Equal("Ventas 71002", Scalar(DbMinetra, "SELECT g.GROU_NOMB FROM REL_GROUP_USER r JOIN ROLES g ON g.GROU_ID = r.Group_Id JOIN usuario u ON u.USUA_ID = r.User_Id WHERE u.USUA_LOGI = 'carla'"))
        Assert.Equal("Analista", Scalar(DbMinetra, "SELECT p.PUES_NOMB FROM usuario u JOIN PUESTOS p ON p.PUES_ID = u.PUES_ID WHERE u.USUA_LOGI = 'beto'"))
        ' That login is linked to project 71002 only.
        Assert.Equal(71002, CInt(Scalar(DbMinetra, "SELECT r.PROJECTID FROM REL_PROJECT_USER r JOIN usuario u ON u.USUA_ID = r.USER_ID WHERE u.USUA_LOGI = 'carla'")))
        Assert.Equal("1.0.0", Scalar(DbMinetra, "SELECT Version FROM PRODUCTOS_SATELITE WHERE Name = 'Welcome'"))
    End Sub

    <Fact>
    Public Sub AProjectWhoseServerDoesNotAnswerIsMarkedFailedAndNothingOfItIsImported()
        Dim Serial As String = ProjectsTestData.NewName("MIGRA")
        Dim DbMinetra As String = UseNewDbMinetra()
        TestDatabase.UseConfig(Nothing)
        Dim Lost As CLS_ProjectInfo = ProjectsTestData.NewProject()
        Lost.Id = 72001
        Lost.LicenseSerial = Serial
        ' Nothing listens on port 1 of this machine.
        Lost.PasswordServer = "127.0.0.1,1"
        ' Both the password server and the ebook server point at a port with no listener.
        Lost.EbookServer = "127.0.0.1,1"
        Dim Row As DataRow = Nothing
        ' Completed starts as True, so the False checked later proves that the control set it.
        Dim Completed As Boolean = True
        SetupUi.RunOnUiThread(
            Sub()
                Using Ui As New MessageBoxes(DialogResult.Yes), Host As New Form With {.Size = New System.Drawing.Size(900, 500)}
                    Dim Migration As MigrateProjectsXtraUserControl = Migrate(Ui, Host, Serial, New List(Of CLS_ProjectInfo) From {Lost},
                                                                             Function(c) Not IsDBNull(CType(SetupUi.Member(c, "_Projects"), DataTable).Rows(0)("IdSts")))
                    Row = CType(SetupUi.Member(Migration, "_Projects"), DataTable).Rows(0)
                    ' The condition never holds, so this only pumps for 2 more seconds and lets
                    ' late work finish before Complete is read.
                    SetupUi.PumpUntil(Function() False, 2)
                    Completed = Migration.Complete
                End Using
            End Sub)
        Assert.False(Completed)
        ' The failed row carries the Fail status and the connection message.
        Assert.Equal(CInt(LORVAVEX.MINETRA.WinForms.Chk_Net.Classes.Funciones.StatusProcess.Fail), CInt(Row("IdSts")))
        Assert.Equal("Project did not connect", Row("MsgError"))
        ' Nothing of the project is imported into DbMinetra: no project and no user.
        Assert.Equal(0, CInt(Scalar(DbMinetra, "SELECT COUNT(*) FROM PROJECTS")))
        Assert.Equal(0, CInt(Scalar(DbMinetra, "SELECT COUNT(*) FROM usuario")))
    End Sub

    ''' <summary>Keeps the local project list (CLS_Project.SerializeProjects) of a test in a file of its own.</summary>
    Private Shared Sub ProjectsFileInTemp()
        ' ProjectsFileName is shared, so every test that saves projects points it at a file of its
        ' own.
        LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project.ProjectsFileName = Path.Combine(Path.GetTempPath(), ProjectsTestData.NewName("Projects") & ".xml")
    End Sub

    ''' <summary>
    ''' The products view (the Test window) over projects of DbMinetra, each with a product of the
    ''' catalogue whose licence ends on the date given; the view's product rows once it has bound
    ''' (Look sees the control while the window is open).
    ''' </summary>
    Private Shared Function ProductsView(ByVal Expirations As Date(), ByVal Versions As String(), Optional ByVal Look As Action(Of UpdateProductsXtraUserControl) = Nothing) As DataSet
        Dim Serial As String = ProjectsTestData.NewName("PRODS")
        Dim DbMinetra As String = UseNewDbMinetra()
        ' The configuration that UseConfig returns gets the serial the projects are saved under.
        TestDatabase.UseConfig(Nothing).LicenseSerial = Serial
        Dim Core As New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project()
        ' Project i gets id 73001 + i and a Welcome product with Versions(i) and Expirations(i).
        ' The first project is 73001.
        For i As Integer = 0 To Expirations.Length - 1
            Dim Project As CLS_ProjectInfo = ProjectsTestData.NewProject()
            Project.Id = 73001 + i
            Project.LicenseSerial = Serial
            ' Each project is saved in the local list under the licence's serial.
            Core.SaveProjectsLocal(Project, Serial)
            SqlHelper.ExecuteNonQuery("INSERT INTO PRODUCTOS_SATELITE (Name, Version, ExpirationDate, Id_Project) VALUES (@N, @V, @E, @P)", TestDatabase.ConnectionString(DbMinetra),
                                      New SqlParameter("@N", "Welcome"), New SqlParameter("@V", Versions(i)), New SqlParameter("@E", Expirations(i)), New SqlParameter("@P", Project.Id))
        Next
        Dim Result As DataSet = Nothing
        SetupUi.RunOnUiThread(
            Sub()
                Using Ui As New MessageBoxes(DialogResult.Yes), View As New Test()
                    View.Show()
                    Dim Control As UpdateProductsXtraUserControl = CType(SetupUi.Member(View, "UpdateProductsXtraUserControl1"), UpdateProductsXtraUserControl)
                    Dim Grid As DevExpress.XtraGrid.GridControl = CType(SetupUi.Member(Control, "GridControl_Main"), DevExpress.XtraGrid.GridControl)
                    ' The wait ends when the grid is bound or a message box has appeared.
                    Assert.True(SetupUi.PumpUntil(Function() Grid.DataSource IsNot Nothing OrElse Ui.Texts.Count > 0), String.Join(" | ", Ui.Texts))
                    ' Any message box counts as a failure to load.
                    Assert.Empty(Ui.Texts)
                    ' _dataSet is read through reflection. It holds one table per grid view, named
                    ' after the view.
                    Result = CType(SetupUi.Member(Control, "_dataSet"), DataSet)
                    ' Look runs before the window is disposed, so the control's grids are still
                    ' live.
                    If Look IsNot Nothing Then Look(Control)
                End Using
            End Sub)
        Return Result
    End Function

    <Fact>
    Public Sub TheProjectsGridShowsEachProjectsNameLicenceStateSerialAndServer()
        ' Each visible column's display text is kept under its caption.
        Dim Shown As New Dictionary(Of String, String)
        ' One project whose product expired yesterday.
        Dim View As DataSet = ProductsView({Date.Today.AddDays(-1)}, {"1.1.0"},
                                           Sub(Control)
                                               Dim Projects As DevExpress.XtraGrid.Views.Grid.GridView = CType(SetupUi.Member(Control, "GridView_Projects"), DevExpress.XtraGrid.Views.Grid.GridView)
                                               For Each Column As DevExpress.XtraGrid.Columns.GridColumn In Projects.VisibleColumns
                                                   Shown(Column.Caption) = Projects.GetRowCellDisplayText(0, Column)
                                               Next
                                           End Sub)
        Dim Project As DataRow = View.Tables("GridView_Projects").Rows(0)
        Assert.Equal(CStr(Project("Nombre")), Shown("Proyecto"))
        ' The status column displays the number for Expired, not a name.
        Assert.Equal(CStr(CInt(LORVAVEX.MINETRA.WinForms.Chk_Net.Classes.Funciones.StatusLicenseProduct.Expired)), Shown("Estado"))
        Assert.Equal(CStr(Project("LicenseSerial")), Shown("Serial"))
        ' The server column shows the test database server.
        Assert.Equal(TestDatabase.Server, Shown("Máquina"))
    End Sub

    <Fact>
    Public Sub TheProductsViewMarksALicenceDueWithin90DaysAndOneExpired()
        ' One day past the date counts as Expired. 30 days ahead falls within 90 days and counts
        ' as NearExpired.
        Dim View As DataSet = ProductsView({Date.Today.AddDays(30), Date.Today.AddDays(-1)}, {"1.1.0.0", "1.1.0.0"})
        Dim Products As DataTable = View.Tables("GridView_ProductsWithLicense")
        ' The product row is found by its project id. Select(…)(0) throws if no row has that id.
        Dim Status = Function(Project As Integer) CInt(Products.Select("Id_Project = " & Project)(0)("GridColumn_StatusProductLicense"))
        Assert.Equal(CInt(LORVAVEX.MINETRA.WinForms.Chk_Net.Classes.Funciones.StatusLicenseProduct.NearExpired), Status(73001))
        Assert.Equal(CInt(LORVAVEX.MINETRA.WinForms.Chk_Net.Classes.Funciones.StatusLicenseProduct.Expired), Status(73002))
    End Sub

    ''' <summary>
    ''' The expiry rule: more than 90 days ahead is active (1); a project takes 3 when any product has
    ''' expired, else 1 when any is active, else 0 (all due soon); a version other than the
    ''' catalogue's last needs an update.
    ''' </summary>
    <Fact>
    Public Sub TheExpiryRuleRollsTheProductsUpToTheirProjectAndFlagsOldVersions()
        ' 120 days is more than 90, so the product is active. 60 days is due soon. The versions
        ' differ so the version flag can be compared.
        Dim View As DataSet = ProductsView({Date.Today.AddDays(120), Date.Today.AddDays(60)}, {"1.0.0.0", "1.1.0.0"})
        Dim Products As DataTable = View.Tables("GridView_ProductsWithLicense")
        Dim Projects As DataTable = View.Tables("GridView_Projects")
        Dim Project = Function(Id As Integer) Projects.Select("ID = " & Id)(0)
        Assert.Equal(1, CInt(Products.Select("Id_Project = 73001")(0)("GridColumn_StatusProductLicense")))
        ' Project 73001 has an active product and gets 1. Project 73002 has only a product due
        ' soon and gets 0.
        Assert.Equal(1, CInt(Project(73001)("GridColumn_ProductInProject")))
        Assert.Equal(0, CInt(Project(73002)("GridColumn_ProductInProject")))
        Assert.Equal(4, CInt(Products.Select("Id_Project = 73001")(0)("GridColumn_ModifiedVersion")))
        Assert.Equal(2, CInt(Products.Select("Id_Project = 73002")(0)("GridColumn_ModifiedVersion")))
        ' The project with the old version needs an update. The other is up to date.
        Assert.Equal(CInt(LORVAVEX.MINETRA.WinForms.Chk_Net.Classes.Funciones.StatusProduct.UpdateAvailable), CInt(Project(73001)("GridColumn_StatusProjectInProject")))
        Assert.Equal(CInt(LORVAVEX.MINETRA.WinForms.Chk_Net.Classes.Funciones.StatusProduct.Updated), CInt(Project(73002)("GridColumn_StatusProjectInProject")))
    End Sub
End Class
