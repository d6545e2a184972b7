Imports System.Collections.Concurrent
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.BackgroundTask
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Classes
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Controls
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Forms
Imports DevExpress.XtraWizard
Imports CoreProject = LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project

''' <summary>
''' Satellites of a CHK_NET project (006): the catalogue from ProductsService (stubs/WebServices,
''' which test.sh starts on 127.0.0.1:18080), their install and update from the stand-in's zip
''' packages into the program's folder, the version history, the serial key the licence service
''' refuses, and their uninstall. The program folder is the test host's (Application.StartupPath);
''' each test removes what it put there.
''' </summary>
Public Module SatelliteTestData
    ''' <summary>A project with its three databases on the SQL stand-in, made current (GLOBAL.CONFIG).</summary>
    Public Function OpenProject() As CLS_ProjectInfo
        ' OpenProject gives every test the same project id, 41. The key test passes that id to
        ' RegisterSatelliteSerialKey, so the id and the project must stay in step.
        Dim Project As CLS_ProjectInfo = ProjectsTestData.ExistingProject()
        Project.Id = 41
        ' GLOBAL.CONFIG is shared by the whole process. Every call after this one reads this
        ' project's connection strings until another test replaces them. That is why the test
        ' class is in the GLOBAL.CONFIG collection.
        [GLOBAL].CONFIG = New CoreProject().GetConnectionStringsObject(Project)
        Return Project
    End Function

    ''' <summary>Runs the installer on this thread and returns the step names and steps it reported.</summary>
    Public Function Run(ByVal Installer As CLS_SatelliteInstaller, ByVal Work As Action) As List(Of CLS_BackgroundResponseInfo)
        ' The queue is concurrent because the handler is called on thread-pool threads while this
        ' thread polls the queue.
        Dim Events As New ConcurrentQueue(Of CLS_BackgroundResponseInfo)
        ' Run puts a new callback object on the installer before it attaches the handler. Steps
        ' reported through an earlier callback are therefore not collected.
        Installer.CallBack = New CLS_BackgroundCallBack()
        ' The handler keeps only e.Response, which holds the step name (StepCustom) and the step
        ' object (Obj) that the tests inspect.
        AddHandler Installer.CallBack.GralCallBack, Sub(s, e) Events.Enqueue(e.Response)
        ' Work runs on this thread and returns before all of its callbacks have been delivered, so
        ' the loop below waits for them.
        Work()
        ' The loop waits at most 100 times 50 ms, about 5 seconds, for the Exit step. If Exit
        ' never arrives, the loop gives up and Run returns whatever has arrived, so it is the
        ' callers' assertions that fail.
        Dim Waited As Integer = 0
        ' The callback posts to the thread pool; the last one is the "Exit" step.
        While Not Events.Any(Function(r) r.StepCustom = LORVAVEX.EVRERA.MINETRA.Consts.gConst.Step.Exit) AndAlso Waited < 100
            Thread.Sleep(50) : Waited += 1
        End While
        ' The extra 200 ms gives callbacks still in flight when Exit arrives a chance to be queued
        ' before the copy is taken.
        Thread.Sleep(200)
        ' ToList takes a snapshot of the queue. Events that arrive later are not in the returned
        ' list.
        Return Events.ToList()
    End Function

    ''' <summary>
    ''' Install runs a complete DLL-only install on the calling thread and hands back the installer,
    ''' so callers can check installComplete. No old version is set on the product, so this is a
    ''' fresh install of Name at Version.
    ''' </summary>
    Public Function Install(ByVal Project As CLS_ProjectInfo, ByVal Name As String, ByVal Version As String, ByVal Backup As Boolean) As CLS_SatelliteInstaller
        Dim Installer As New CLS_SatelliteInstaller With {.ProyectINFOInstall = Project, .doBackup = Backup, .isInstallProcess = True, .OnlyUpdateDlls = True}
        ' No handler is attached to this callback. The steps go unheard, and callers rely only on
        ' installComplete.
        Installer.CallBack = New CLS_BackgroundCallBack()
        Installer.NewInstallSatellites(New CLS_SatelliteInstaller.CLS_ProductInfo With {.Name = Name, .NewVersion = Version})
        Return Installer
    End Function

    ''' <summary>
    ''' All tests use this folder both to place files and to look for them, so the assertions and
    ''' CleanProgramFolder point at the same place that installs write to.
    ''' </summary>
    Public ReadOnly Property ProgramFolder As String
        Get
            Return Application.StartupPath
        End Get
    End Property

    ''' <summary>Deletes what installs leave in the program folder and the downloads folder.</summary>
    Public Sub CleanProgramFolder()
        ' The file names are the ones the tests' installs of Welcome, Reports and athcore are
        ' checked against, plus DDLProducts.xml. Each delete is guarded by File.Exists, so
        ' cleaning an already clean folder does nothing.
        For Each Name As String In {"Welcome.exe", "Welcome.Resources.dll", "Reports.exe", "athcoreResource.exe", "DDLProducts.xml"}
            Dim FullName As String = Path.Combine(ProgramFolder, Name)
            If File.Exists(FullName) Then File.Delete(FullName)
        Next
        ' Versions holds the install logs. It is deleted with everything in it, so the log-name
        ' pattern in the install test can only match logs written by that test.
        Dim Versions As String = Path.Combine(ProgramFolder, "Versions")
        If Directory.Exists(Versions) Then Directory.Delete(Versions, True)
        ' The downloads folder is taken from a CLS_PathFiles built for Welcome 1.0.0.0. The update
        ' test uses the same kind of object to find the downloaded package.
        Dim Downloads As String = New CLS_SatelliteInstaller.CLS_Processes.CLS_PathFiles("Welcome", "", "1.0.0.0").DownloadFullFolderName
        If Directory.Exists(Downloads) Then Directory.Delete(Downloads, True)
    End Sub

    ''' <summary>
    ''' FindControl searches depth-first and returns the first T met. A child is tested before its
    ''' own children, and siblings are taken in Controls order. It returns Nothing when no control
    ''' of type T exists at any depth.
    ''' </summary>
    Public Function FindControl(Of T As Control)(ByVal Parent As Control) As T
        For Each Child As Control In Parent.Controls
            If TypeOf Child Is T Then Return DirectCast(Child, T)
            Dim Found As T = FindControl(Of T)(Child)
            If Found IsNot Nothing Then Return Found
        Next
        Return Nothing
    End Function
End Module

''' <summary>
''' xUnit runs the tests of one collection one at a time. The shared GLOBAL.CONFIG and
''' CoreProject.BackupFolder these tests set therefore cannot be changed by another test in the
''' collection while one is running.
''' </summary>
<Collection("GLOBAL.CONFIG")>
Public Class ChkNetSatelliteTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test. This constructor and Dispose therefore run around
    ''' every single test.
    ''' </summary>
    Public Sub New()
        ' Mono's WCF client leaves an ambient transaction on the thread of an earlier test's call
        ' (README); SqlClient would try to enlist in it.
        System.Transactions.Transaction.Current = Nothing
        ' Cleaning before the test, and not only in Dispose, removes files left by a run that
        ' stopped before its Dispose ran.
        CleanProgramFolder()
        ' Each test gets its own backup folder in the temp folder, named with the first 8 hex
        ' digits of a new GUID. Backups made by another test then cannot satisfy or break the
        ' checks for *.bak files.
        CoreProject.BackupFolder = Path.Combine(Path.GetTempPath(), "sat_backups_" & Guid.NewGuid().ToString("N").Substring(0, 8))
    End Sub

    ''' <summary>
    ''' Dispose removes the same program files as the constructor, then the test's own backup
    ''' folder, which may never have been created.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CleanProgramFolder()
        If Directory.Exists(CoreProject.BackupFolder) Then Directory.Delete(CoreProject.BackupFolder, True)
    End Sub

    <Fact>
    Public Sub TheCatalogueComesFromProductsServiceWithTheInstalledAndRegisteredVersions()
        Dim Project As CLS_ProjectInfo = OpenProject()
        ' The products must refresh successfully before anything is installed. The catalogue
        ' loaded below is expected to list four products.
        Assert.True(CLS_ProductsProcess.UpdateTableProducts(Project))
        Assert.True(Install(Project, "Welcome", "1.0.0.0", False).installComplete)
        Call New CLS_SatelliteBAL().RegisterSatellite("Welcome", "1.0.0.0")

        ' The host form gives the control a parent window. Both are disposed when the block ends.
        Using Host As New Form(), Catalogue As New DownloadSatellitesXtraUserControl With {.Project = Project}
            Host.Controls.Add(Catalogue)
            Catalogue.LoadData()
            ' MainView is cast to ColumnView so that cells can be read by row index and field
            ' name.
            Dim View As ColumnView = CType(FindControl(Of GridControl)(Catalogue).MainView, ColumnView)
            ' The rows are expected in alphabetical order. That fixes row 2 as Reports and row 3
            ' as Welcome for the checks below.
            Assert.Equal({"Agenda", "athcore", "Reports", "Welcome"}, Enumerable.Range(0, View.RowCount).Select(Function(i) CStr(View.GetRowCellValue(i, "ProductName"))).ToArray())
            Assert.Equal("2.0.0.0", View.GetRowCellValue(2, "AvailableVersion"))
            ' A product that is not in the program folder shows an empty string as its installed
            ' version. The same product missing from the project shows Nothing as its project
            ' version, so the two columns use different empty values.
            Assert.Equal("", View.GetRowCellValue(2, "InstalledVersion"))
            Assert.Null(View.GetRowCellValue(2, "ProjectVersion"))
            ' Welcome: 1.0.0.0 in the program folder and in the project, 1.1.0.0 published.
            Assert.Equal("1.1.0.0", View.GetRowCellValue(3, "AvailableVersion"))
            Assert.Equal("1.0.0.0", View.GetRowCellValue(3, "InstalledVersion"))
            Assert.Equal("1.0.0.0", View.GetRowCellValue(3, "ProjectVersion"))
            Assert.True(CBool(View.GetRowCellValue(3, "IsInstalled")))
            Assert.True(CBool(View.GetRowCellValue(3, "UpdateAvailable")))
            ' A satellite registered without a key shows this fixed text in the key column.
            Assert.Equal("SIN LLAVE", View.GetRowCellValue(3, "SerialKey"))
        End Using
    End Sub

    <Fact>
    Public Sub InstallingTheDllsDownloadsUnzipsMovesRecordsTheFilesAndLogsWithoutADatabaseBackup()
        Dim Project As CLS_ProjectInfo = OpenProject()
        ' doBackup is True here, yet the check below expects no backup, because OnlyUpdateDlls is
        ' also set.
        Dim Installer As New CLS_SatelliteInstaller With {.ProyectINFOInstall = Project, .doBackup = True, .isInstallProcess = True, .OnlyUpdateDlls = True,
                                                         .SatelliteName = "Welcome", .SatelliteVersion = "1.0.0.0"}
        ' The wizard makes the log's folder before it starts the installer.
        Directory.CreateDirectory(Path.Combine(ProgramFolder, "Versions"))
        ' VerifyRequirementstInstall runs before NewInstallSatellites, so the StatusVerify steps
        ' are reported as well as the install steps. Both end up in the same list.
        Dim Steps = Run(Installer, Sub()
                                       Installer.VerifyRequirementstInstall()
                                       Installer.NewInstallSatellites(New CLS_SatelliteInstaller.CLS_ProductInfo With {.Name = "Welcome", .NewVersion = "1.0.0.0"})
                                   End Sub)

        Assert.True(Installer.installComplete)
        Assert.True(File.Exists(Path.Combine(ProgramFolder, "Welcome.exe")))
        ' Only the DLLs are installed, so no database is backed up, whatever the project's policy (doBackup) asks.
        Assert.False(Directory.Exists(CoreProject.BackupFolder) AndAlso Directory.GetFiles(CoreProject.BackupFolder, "*.bak").Length > 0)
        Dim Recorded = CLS_ProductsDLL.LoadXML()
        Assert.Contains(Recorded, Function(s) s.NameSatelite = "Welcome" AndAlso s.VersionSatelite = "1.0.0.0" AndAlso s.NameDll = "Welcome.exe")
        ' The wildcard covers the time stamp that follows the version in each log's name.
        Dim Logs As String() = Directory.GetFiles(Path.Combine(ProgramFolder, "Versions"), "UP_Welcome_1.0.0.0*.log")
        ' The log's name carries the second it is written in, so a run that crosses a second writes more than one.
        Assert.NotEmpty(Logs)
        ' All the logs are joined into one text, so the download entry is found whichever log
        ' holds it.
        Assert.Contains("Descarga", String.Concat(Logs.Select(AddressOf File.ReadAllText)))
        ' The steps reach the wizard under the names it listens for.
        Assert.Contains(Steps, Function(r) r.StepCustom = "StatusVerify" AndAlso CType(r.Obj, CLS_SatelliteInstaller.StatusVerifyStep).CurrentStep = CLS_Process.VerifySteps.AvaliableSpace)
        ' The step object depends on the step name. StatusVerify carries a StatusVerifyStep and
        ' Status carries a StatusStep, and each cast matches its name.
        Assert.Contains(Steps, Function(r) r.StepCustom = "Status" AndAlso CType(r.Obj, CLS_SatelliteInstaller.StatusStep).CurrentStep = CLS_Process.StepTypeUpdate.MoveFiles AndAlso
                                          CType(r.Obj, CLS_SatelliteInstaller.StatusStep).Status = CLS_Process.StatusStepType._Completed)
    End Sub

    <Fact>
    Public Sub TheBackupPolicyDecidesWhetherTheDatabasesAreBackedUp()
        Dim Project As CLS_ProjectInfo = OpenProject()
        ' Reports is installed with doBackup False, so the backup folder must stay absent or
        ' empty.
        Dim Installer = Install(Project, "Reports", "2.0.0.0", False)
        Assert.True(Installer.installComplete)
        Assert.False(Directory.Exists(CoreProject.BackupFolder) AndAlso Directory.GetFiles(CoreProject.BackupFolder).Length > 0)
    End Sub

    <Fact>
    Public Sub UpdatingBacksUpAndZipsTheOldFilesAndTheHistoryShowsTheVersionsBetween()
        Dim Project As CLS_ProjectInfo = OpenProject()
        Assert.True(Install(Project, "Welcome", "1.0.0.0", False).installComplete)
        File.Delete(New CLS_SatelliteInstaller.CLS_Processes.CLS_PathFiles("Welcome", "", "1.0.0.0").DownloadFullFileName)

        ' isInstallProcess False makes this run an update. The product carries both its current
        ' Version and its NewVersion.
        Dim Updater As New CLS_SatelliteInstaller With {.ProyectINFOInstall = Project, .doBackup = False, .isInstallProcess = False, .OnlyUpdateDlls = True}
        Updater.CallBack = New CLS_BackgroundCallBack()
        Updater.NewInstallSatellites(New CLS_SatelliteInstaller.CLS_ProductInfo With {.Name = "Welcome", .Version = "1.0.0.0", .NewVersion = "1.1.0.0"})

        Assert.True(Updater.installComplete)
        Assert.True(File.Exists(Path.Combine(ProgramFolder, "Welcome.Resources.dll")))
        Dim Backup As String = New CLS_SatelliteInstaller.CLS_Processes.CLS_PathFiles("Welcome", "1.0.0.0", "1.1.0.0").BackupFullFileName
        Assert.True(File.Exists(Backup))
        ' The backup is read as a zip. EndsWith allows for a folder prefix on the entry names.
        Using Zip = Ionic.Zip.ZipFile.Read(Backup)
            Assert.Contains(Zip.Entries, Function(e) e.FileName.EndsWith("Welcome.exe"))
        End Using

        Dim History = CLS_ProductsProcess.GetVersiones("Welcome", "1.0.0.0", "1.1.0.0")
        Assert.Equal({"1.1.0.0"}, History.Select(Function(v) v.Version).ToArray())
        Using Form As New LORVAVEX.MINETRA.WinForms.Chk_Net.Forms.xCNC290010 With {.SatelliteName = "Welcome", .OldVersion = "0.9.0.0", .NewVersion = "1.1.0.0"}
            Form.LoadData()
            Dim Grid = FindControl(Of DevExpress.XtraVerticalGrid.VGridControl)(Form)
            Assert.Equal(2, Grid.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ADownloadThatFailsInTheInstallWizardSaysSoAndLeavesTheSatelliteUninstalled()
        ' The catalogue publishes Agenda 1.0.0.0, but its package is not on the server.
        Dim Project As CLS_ProjectInfo = OpenProject()
        InCatalogue(Project, Sub(Ui, Grid)
                                 ' Page 0 means the wizard left its running pages without reaching
                                 ' the last page, which is 3. RunWizard then closes it instead of
                                 ' finishing.
                                 Assert.Equal(0, RunWizard(Of xCNC270010)(Ui, Grid, "Agenda", "wbkMain"))
                                 ' Ui.Texts collects the text of every message box shown while the
                                 ' window was open.
                                 Assert.Contains("No se pudo descargar el satélite.", Ui.Texts)
                             End Sub)
        ' A failed download must leave neither the file in the program folder nor a registration
        ' in the project.
        Assert.False(File.Exists(Path.Combine(ProgramFolder, "Agenda.exe")))
        Assert.Null(New CLS_SatelliteBAL().GetSatellite("Agenda"))
    End Sub

    <Fact>
    Public Sub TheFreeSpaceCheckWeighsTheBackupOfTheProjectDatabases()
        OpenProject()
        ' The three databases' sizes come from their usp_sistema_tamino_DB (KB), the backup size in GB.
        Assert.True(CLS_ProductsProcess.CheckSizeBackupDB_InMB() > 0)
        ' CLS_Processes is used on its own with doBackup True, so the free-space check also weighs
        ' the databases' backup.
        Dim Check As New CLS_SatelliteInstaller.CLS_Processes With {.doBackup = True}
        Check.CallBack = New CLS_BackgroundCallBack()
        Dim Space As New ConcurrentQueue(Of CLS_SatelliteInstaller.StatusVerifyStep)
        ' Each verify step is queued as it is posted. The last one queued is the check's final
        ' state.
        AddHandler Check.CallBack.GralCallBack, Sub(sender, e) Space.Enqueue(CType(e.Response.Obj, CLS_SatelliteInstaller.StatusVerifyStep))
        Assert.True(Check.DiskSpace())
        ' The callbacks are posted, so this pause lets them arrive before Last is read.
        Thread.Sleep(300)
        Dim Last = Space.Last()
        Assert.Equal(CLS_Process.VerifySteps.AvaliableSpace, Last.CurrentStep)
        ' This machine has more than 1 GB free and the backup is smaller than that.
        Assert.Equal(CLS_Process.StatusStepType._Completed, Last.Status)
        Assert.Equal("Completado", Last.Message)
        ' backupSize is in GB, computed as the MB size divided by 1024 and rounded to two places.
        ' For example, 512 MB gives 0.5.
        Assert.Equal(Math.Round(CLS_ProductsProcess.CheckSizeBackupDB_InMB() / 1024, 2), Check.backupSize)
    End Sub

    <Fact>
    Public Sub ASatelliteKeyIsAskedForAndTheLicenceServiceRefusesIt()
        OpenProject()
        Using Host As New Form(), KeyBox As New ValidateSatelliteSerialKeyXtraUserControl With {.ProgramCode = "Reports"}
            Host.Controls.Add(KeyBox)
            ' The proxy is made and asked whether the service is active before any key is set.
            KeyBox.LicenseServiceProxy = New CLS_LicenseServiceProxy()
            KeyBox.LicenseServiceProxy.LicenseServiceActive()
            KeyBox.SerialKey = "ABCD-EFGH-IJKL-MNOP"
            ' Both the control and a direct registration through the proxy must reject the key.
            Assert.False(KeyBox.IsValid)
            ' 41 is the project id that OpenProject sets.
            Assert.False(KeyBox.LicenseServiceProxy.RegisterSatelliteSerialKey(41, "Reports", "ABCD-EFGH-IJKL-MNOP"))
        End Using
        ' A refused key leaves Reports out of the project.
        Assert.Null(New CLS_SatelliteBAL().GetSatellite("Reports"))
    End Sub

    <Fact>
    Public Sub TheCatalogueInstallsASatelliteThroughTheInstallWizardWithItsChkStep()
        Dim Project As CLS_ProjectInfo = OpenProject()
        ' A result of 3 means the wizard reached its last page, and RunWizard pressed Next there
        ' to finish.
        InCatalogue(Project, Sub(Ui, Grid) Assert.Equal(3, RunWizard(Of xCNC270010)(Ui, Grid, "Welcome", "wbkMain")))
        ' The latest version, installed in full: its CHK step (rule of kind 2: VerifyDatabases.exe) checked the project's databases.
        Assert.Equal("1.1.0.0", FileVersionInfo.GetVersionInfo(Path.Combine(ProgramFolder, "Welcome.exe")).FileVersion)
        Assert.Equal("1.1.0.0", New CLS_SatelliteBAL().GetSatellite("Welcome").Version)
    End Sub

    <Fact>
    Public Sub TheCatalogueUpdatesASatelliteThroughTheUpdateWizardAndBacksUpTheOldFiles()
        Dim Project As CLS_ProjectInfo = OpenProject()
        Assert.True(Install(Project, "Welcome", "1.0.0.0", False).installComplete)
        Call New CLS_SatelliteBAL().RegisterSatellite("Welcome", "1.0.0.0")
        ' The update wizard keeps its pages in a control named WizardControl1, whereas the install
        ' wizard uses wbkMain.
        InCatalogue(Project, Sub(Ui, Grid) Assert.Equal(3, RunWizard(Of xCNC280010)(Ui, Grid, "Welcome", "WizardControl1")))
        Assert.Equal("1.1.0.0", FileVersionInfo.GetVersionInfo(Path.Combine(ProgramFolder, "Welcome.exe")).FileVersion)
        Assert.Equal("1.1.0.0", New CLS_SatelliteBAL().GetSatellite("Welcome").Version)
        Using Zip = Ionic.Zip.ZipFile.Read(New CLS_SatelliteInstaller.CLS_Processes.CLS_PathFiles("Welcome", "1.0.0.0", "1.1.0.0").BackupFullFileName)
            Assert.Contains(Zip.Entries, Function(e) e.FileName.EndsWith("Welcome.exe"))
        End Using
    End Sub

    <Fact>
    Public Sub TheCoreInstallsFromItsCardAndTheActionLinksUninstallSatellitesFromTheProjectAndTheProgramFolder()
        Dim Project As CLS_ProjectInfo = OpenProject()
        ' Both satellites are installed in the program folder and registered in the project, so
        ' the uninstall links have something to remove in both places.
        For Each Satellite In {({"Welcome", "1.0.0.0"}), ({"Reports", "2.0.0.0"})}
            Assert.True(Install(Project, Satellite(0), Satellite(1), False).installComplete)
            Call New CLS_SatelliteBAL().RegisterSatellite(Satellite(0), Satellite(1))
        Next
        InCatalogue(Project, Sub(Ui, Grid)
                                 ' The core program (athcore) from its card, with its CHK step, as where CHK_NET runs.
                                 Assert.Equal(3, RunWizard(Of xCNC270010)(Ui, Grid, "athcore", "wbkMain"))
                                 For Each Satellite In {"Welcome", "Reports"}
                                     ' The protected cell handler is called through reflection,
                                     ' with the action column's index and the row of the satellite
                                     ' that Focus selected.
                                     SetupUi.CallMember(Grid, "OnCellContentClick", New DataGridViewCellEventArgs(Grid.Columns("colAction").Index, Focus(Grid, Satellite)))
                                     ' MessageBoxes answers Yes to every box, so the uninstall is
                                     ' confirmed. Each uninstall reports the product it removed.
                                     Assert.Contains(Ui.Texts, Function(m) m.Contains("uninstall product " & Satellite))
                                 Next
                             End Sub)
        ' The core install is checked by the resource file it leaves in the program folder.
        Assert.True(File.Exists(Path.Combine(ProgramFolder, "athcoreResource.exe")))
        For Each Satellite In {"Welcome", "Reports"}
            Assert.Null(New CLS_SatelliteBAL().GetSatellite(Satellite))
            Assert.False(File.Exists(Path.Combine(ProgramFolder, Satellite & ".exe")))
        Next
    End Sub

    <Fact>
    Public Sub TheCataloguesKeyLinkOpensTheKeyDialogForTheCardsProduct()
        Dim Project As CLS_ProjectInfo = OpenProject()
        Call New CLS_SatelliteBAL().RegisterSatellite("Welcome", "1.0.0.0")
        ' Opened is written on the window thread and checked after InCatalogue returns.
        Dim Opened As String = Nothing
        InCatalogue(Project, Sub(Ui, Grid)
                                 ' The handler is registered before the click. It closes the
                                 ' dialog so that the click, and with it InCatalogue, can return.
                                 WhenShown(Of xCNC240010)(Sub(f)
                                                              Opened = f.ProgramCode
                                                              f.Close()
                                                          End Sub)
                                 SetupUi.CallMember(Grid, "OnCellContentClick", New DataGridViewCellEventArgs(Grid.Columns("colSerialKey").Index, Focus(Grid, "Welcome")))
                                 ' Opening the key dialog must not show any message box.
                                 Assert.Empty(Ui.Texts)
                             End Sub)
        Assert.Equal("Welcome", Opened)
    End Sub

    <Fact>
    Public Sub TheCataloguesProductsButtonShowsTheProjectsProductsWithTheirStateAndKeyInTheProductsDialog()
        Dim Project As CLS_ProjectInfo = OpenProject()
        ' Welcome is only registered, not copied into the program folder.
        Call New CLS_SatelliteBAL().RegisterSatellite("Welcome", "1.0.0.0")
        Dim Cards As String() = Nothing, KeyAsked As String = Nothing
        InCatalogue(Project, Sub(Ui, Grid)
                                 ' The products dialog is inspected from its shown handler, while
                                 ' it is open. The handler closes the dialog so the button click
                                 ' returns.
                                 WhenShown(Of xProducts)(Sub(f)
                                                             Dim Products As GridControl = FindControl(Of GridControl)(f)
                                                             Dim View As ColumnView = CType(Products.MainView, ColumnView)
                                                             ' Each card becomes name/installed/key display text,
                                                             ' for example "Welcome/True/" followed by the key
                                                             ' column's text.
                                                             Cards = Enumerable.Range(0, View.RowCount).Select(Function(i) String.Join("/", View.GetRowCellDisplayText(i, "ProductName"), View.GetRowCellValue(i, "IsInstalled"), View.GetRowCellDisplayText(i, "SerialKey"))).ToArray()
                                                             ' Reports is not in the project: its install link asks for its key (the licence service refuses it).
                                                             WhenShown(Of xCNC250010)(Sub(k)
                                                                                          KeyAsked = k.Text
                                                                                          k.Close()
                                                                                      End Sub)
                                                             ' Row 2 is Reports in the alphabetical order.
                                                             View.FocusedRowHandle = 2
                                                             SetupUi.CallMember(Products, "OnCellContentClick", New DataGridViewCellEventArgs(Products.Columns("InstallLayoutViewColumn").Index, 2))
                                                             ' The dialog is closed after the install link, so
                                                             ' the bar button's click can return.
                                                             f.Close()
                                                         End Sub)
                                 CType(SetupUi.Member(Grid.FindForm(), "bbiPackages"), DevExpress.XtraBars.BarButtonItem).PerformClick()
                             End Sub)
        ' Welcome shows True even though its files were never installed in this test, so in this
        ' dialog IsInstalled follows the project's registration.
        Assert.Equal({"Agenda/False/", "athcore/False/", "Reports/False/", "Welcome/True/No ha sido Registrado"}, Cards)
        ' The key dialog's title ends with the product whose install link was clicked.
        Assert.Equal("Registrar Licencia del Producto Reports", KeyAsked)
    End Sub

    ''' <summary>
    ''' The catalogue window (xCNC100014) on the project, on a window thread (SetupUi), once its
    ''' Update button has listed the catalogue; Act gets its message boxes and card grid.
    ''' </summary>
    Private Shared Sub InCatalogue(ByVal Project As CLS_ProjectInfo, ByVal Act As Action(Of MessageBoxes, GridControl))
        SetupUi.RunOnUiThread(
            Sub()
                ' Made on the window thread, MessageBoxes answers every box shown there with Yes.
                ' Both the message boxes and the window are disposed after Act.
                Using Ui As New MessageBoxes(DialogResult.Yes), Window As New xCNC100014 With {.Project = Project}
                    Window.Show()
                    ' Xvfb has no window manager to activate the window, as a user's click would. The
                    ' first activation refreshes the stored rows in the background; then Update.
                    SetupUi.CallMember(Window, "OnActivated", EventArgs.Empty)
                    ' Refresh is a function, so each call reads the worker thread that bgwUpdateDB
                    ' holds at that moment. The Update click may start a new thread.
                    Dim Refresh = Function() CType(SetupUi.Member(Window, "bgwUpdateDB"), CLS_BackgroundCallBack).ThreadToRun
                    ' The first refresh has to finish before Update is clicked.
                    Assert.True(SetupUi.PumpUntil(Function() Not Refresh().IsAlive))
                    CType(SetupUi.Member(Window, "bbiUpdate"), DevExpress.XtraBars.BarButtonItem).PerformClick()
                    Dim Grid As GridControl = FindControl(Of GridControl)(Window)
                    ' Four rows are the four catalogue products. If the wait times out, the
                    ' message texts are added to the failure.
                    Assert.True(SetupUi.PumpUntil(Function() Not Refresh().IsAlive AndAlso Grid.MainView.RowCount = 4), String.Join(" | ", Ui.Texts))
                    ' Act runs while the window is still open and the message boxes still answer.
                    Act(Ui, Grid)
                End Using
            End Sub)
    End Sub

    ''' <summary>Focuses the product's card; its row.</summary>
    Private Shared Function Focus(ByVal Grid As GridControl, ByVal Product As String) As Integer
        Dim View As ColumnView = CType(Grid.MainView, ColumnView)
        ' First throws when no row carries the product's name.
        View.FocusedRowHandle = Enumerable.Range(0, View.RowCount).First(Function(i) CStr(View.GetRowCellValue(i, "ProductName")) = Product)
        Return View.FocusedRowHandle
    End Function

    ''' <summary>
    ''' Double-clicks the product's card and goes through the install or update wizard it opens (the
    ''' key dialog of a new satellite is left with OK: the licence service refuses every key): Next on
    ''' the welcome page, then Finish once the wizard shows its last page. The page it stopped on.
    ''' </summary>
    Private Shared Function RunWizard(Of T As Form)(ByVal Ui As MessageBoxes, ByVal Grid As GridControl, ByVal Product As String, ByVal Wizard As String) As Integer
        ' -1 stays only if the wizard was never shown, and then the check below fails.
        Dim Stopped As Integer = -1
        ' The key dialog is answered OK without a key. The wizard goes on even though the key is
        ' refused.
        WhenShown(Of xCNC250010)(Sub(f) f.DialogResult = DialogResult.OK)
        WhenShown(Of T)(Sub(f)
                            ' The wizard control is found through the designer field name that the
                            ' caller passes in.
                            Dim Pages As WizardControl = CType(SetupUi.Member(f, Wizard), WizardControl)
                            Pages.PerformClick("Next")
                            ' Pages 1 and 2 are the ones the wizard passes through while it works.
                            ' The loop waits up to 120 seconds for the wizard to leave them. On a
                            ' timeout, Stopped is 1 or 2.
                            SetupUi.PumpUntil(Function() Pages.SelectedPageIndex <> 1 AndAlso Pages.SelectedPageIndex <> 2, 120)
                            Stopped = Pages.SelectedPageIndex
                            ' Only page 3, the last one, is finished with Next. Any other page
                            ' closes the form.
                            If Stopped = 3 Then Pages.PerformClick("Next") Else f.Close()
                        End Sub)
        Focus(Grid, Product)
        ' The double-click opens the wizard through the grid's own handler. Stopped must already
        ' be set when the check below runs.
        SetupUi.CallMember(Grid, "OnDoubleClick", EventArgs.Empty)
        Assert.True(Stopped >= 0, String.Join(" | ", Ui.Texts))
        Return Stopped
    End Function
End Class
