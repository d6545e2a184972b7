Imports System.Data.SqlClient
Imports System.IO
Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.BusinessLayer
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports ChkProject = LORVAVEX.MINETRA.Chk_Net.BusinessLayer.CLS_Project
Imports CoreProject = LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project

''' <summary>
''' Projects on the SQL Server stand-in: their three databases made from the scripts (002 and 003
''' CLS_Project), their backup, their record in the corporate DbMinetra, and the app-extension books
''' of 002's assembly. The licence service stand-in refuses every project.
''' </summary>
Public Module ProjectsTestData
    ''' <summary>
    ''' Appends the first 8 of the 32 hex digits of a new GUID, e.g. "Pass_1a2b3c4d", so databases
    ''' and files from separate tests and runs don't collide.
    ''' </summary>
    Public Function NewName(ByVal Prefix As String) As String
        Return Prefix & "_" & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    ''' <summary>A project whose three databases are on the stand-in under new names (not created).</summary>
    Public Function NewProject() As CLS_ProjectInfo
        ' All three databases share TestDatabase.Server and one login. Only the names are new, and
        ' the creating or copying call under test is expected to make them.
        Return New CLS_ProjectInfo() With {.ConfigurationName = NewName("Proyecto"), .ProjectKey = NewName("KEY"), .LicenseSerial = "SERIAL-TEST",
            .PasswordServer = TestDatabase.Server, .PasswordUser = "sa", .PasswordPassword = "test", .PasswordDatabase = NewName("Pass"),
            .EstuderServer = TestDatabase.Server, .EstuderUser = "sa", .EstuderPassword = "test", .EstuderDatabase = NewName("Estuder"),
            .EbookServer = TestDatabase.Server, .EbookUser = "sa", .EbookPassword = "test", .EbookDatabase = NewName("eBook")}
    End Function

    ''' <summary>A project whose three databases are made from the repository's scripts.</summary>
    Public Function ExistingProject() As CLS_ProjectInfo
        ' TestDatabase.Create returns a connection string and DatabaseOf takes just the database
        ' name from it. Server and login stay those set by NewProject.
        Dim Project As CLS_ProjectInfo = NewProject()
        Project.PasswordDatabase = TestDatabase.DatabaseOf(TestDatabase.Create("003_LORVAVEXMINETRACoreFoundation/src/Database/Passwords.sql", "Pass"))
        Project.EstuderDatabase = TestDatabase.DatabaseOf(TestDatabase.Create("003_LORVAVEXMINETRACoreFoundation/src/Database/System.sql", "Estuder"))
        Project.EbookDatabase = TestDatabase.DatabaseOf(TestDatabase.Create("008_LORVAVEXMINETRACoreFoundationeBO/src/Database/eBook.sql", "eBook"))
        Return Project
    End Function

    ''' <summary>
    ''' TOP 0 asks for the columns without any rows. A missing table and a database that cannot be
    ''' opened both raise SqlException, so False covers either case.
    ''' </summary>
    Public Function HasTable(ByVal Database As String, ByVal Table As String) As Boolean
        Try
            SqlHelper.ExecuteDatatable("SELECT TOP 0 * FROM [" & Table & "]", TestDatabase.ConnectionString(Database))
            Return True
        Catch ex As SqlException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Shared by every test. Its Id 7 and its serial reappear in the LOCALLICENSE row checked
    ''' below.
    ''' </summary>
    Public ReadOnly License As New CLS_LicenseInfo() With {.Id = 7, .SerialKey = "SERIAL-TEST", .Status = CLS_LicenseInfo.eStatus.Active}
End Module

''' <summary>
''' Without a Collection attribute xUnit gives this class its own collection, so it may run in
''' parallel with the GLOBAL.CONFIG classes. These tests hand all connection details over
''' explicitly.
''' </summary>
Public Class ProjectDatabasesTests

    <Fact>
    Public Sub CreateProjectMakesTheThreeDatabasesFromTheirScriptsAndTheLicenceServiceRefusalShows()
        Dim Project As CLS_ProjectInfo = NewProject()
        Dim Creator As New ChkProject()
        ' All three create flags are True. The licence refusal comes after the databases were
        ' made, as the table checks below show, and it leaves Project.Id at 0.
        Dim Refusal As Exception = Assert.ThrowsAny(Of Exception)(Sub() Creator.CreateProject(License, Project, True, True, True, New CLS_LicenseServiceProxy(), False))
        Assert.Contains("licencias", Refusal.Message)
        Assert.Equal(0, Project.Id)

        Assert.True(HasTable(Project.PasswordDatabase, "SISTEMA"))
        Assert.True(HasTable(Project.EstuderDatabase, "LOCALLICENSE"))
        Assert.True(HasTable(Project.EbookDatabase, "Templates"))
        Assert.True(HasTable(Project.EbookDatabase, "iAppExtAssemblyConfig"))
        ' Templates appears only in the eBook database, which confirms each script ran against its
        ' own database.
        Assert.False(HasTable(Project.PasswordDatabase, "Templates"))
    End Sub

    <Fact>
    Public Sub CreateProjectUsesADatabaseItIsNotToCreateOnlyWhenItAnswers()
        Dim Project As CLS_ProjectInfo = NewProject()
        ' With the second flag False, the Estuder database is expected to exist already; its new
        ' name does not, so the call fails naming it. The passwords database is made before that
        ' failure and the eBook one is not, and no licence proxy is needed to reach it.
        Dim Failure As Exception = Assert.ThrowsAny(Of Exception)(Sub() Call New ChkProject().CreateProject(License, Project, True, False, True, Nothing, False))
        Assert.Contains(Project.EstuderDatabase, Failure.Message)
        Assert.True(HasTable(Project.PasswordDatabase, "SISTEMA"))
        Assert.False(HasTable(Project.EbookDatabase, "Templates"))
    End Sub

    <Fact>
    Public Sub CopyProjectCopiesTheRowsOfTheSourceDatabasesIntoNewOnes()
        Dim Source As CLS_ProjectInfo = ExistingProject()
        ' Seeds one row in two of the source databases so the copy has data to carry.
        SqlHelper.ExecuteNonQuery("INSERT INTO Templates (Description, Version) VALUES (@D, @V)", TestDatabase.ConnectionString(Source.EbookDatabase),
                                  New SqlParameter("@D", "Ventas"), New SqlParameter("@V", "2.1"))
        SqlHelper.ExecuteNonQuery("INSERT INTO SATELLITES (ProgramCode, Version) VALUES (@C, @V)", TestDatabase.ConnectionString(Source.EstuderDatabase),
                                  New SqlParameter("@C", "eBank"), New SqlParameter("@V", "1.0"))
        Dim Copy As CLS_ProjectInfo = NewProject()

        ' As with creation, the licence refusal comes only after the rows have been copied into
        ' the new databases.
        Dim Refusal As Exception = Assert.ThrowsAny(Of Exception)(Sub() Call New ChkProject().CopyProject(License, Source, Copy, New CLS_LicenseServiceProxy(), False))
        Assert.Contains("licencias", Refusal.Message)

        Dim Templates As DataTable = SqlHelper.ExecuteDatatable("SELECT Id, Description, Version FROM Templates", TestDatabase.ConnectionString(Copy.EbookDatabase))
        Assert.Equal(1, Templates.Rows.Count)
        Assert.Equal("Ventas", Templates.Rows(0)("Description"))
        Assert.Equal("eBank", SqlHelper.ExecuteScalar("SELECT ProgramCode FROM SATELLITES", TestDatabase.ConnectionString(Copy.EstuderDatabase)))
        ' The passwords database is checked only for its schema, since nothing was inserted into
        ' the source's.
        Assert.True(HasTable(Copy.PasswordDatabase, "SISTEMA"))
    End Sub

    <Fact>
    Public Sub VerifyProjectDatabasesNamesAMissingDatabaseAndAddsTheTablesADatabaseLacks()
        Dim Project As CLS_ProjectInfo = ExistingProject()
        ' Removing one table lets the check show that VerifyProjectDatabases recreates a missing
        ' table and still returns True.
        SqlHelper.ExecuteNonQuery("DROP TABLE iAppExtAssemblyConfig", TestDatabase.ConnectionString(Project.EbookDatabase))
        Assert.True(New ChkProject().VerifyProjectDatabases(Project))
        Assert.True(HasTable(Project.EbookDatabase, "iAppExtAssemblyConfig"))

        ' A name that exists nowhere. Both the Chk and the core verification calls are expected to
        ' fail with that name in the message.
        Project.EstuderDatabase = NewName("Missing")
        Dim Failure As Exception = Assert.ThrowsAny(Of Exception)(Sub() Call New ChkProject().VerifyProjectDatabases(Project))
        Assert.Contains(Project.EstuderDatabase, Failure.Message)
        Dim Connections As Exception = Assert.ThrowsAny(Of Exception)(Sub() Call New CoreProject().VerifyConnectionToProjectDatabases(Project))
        Assert.Contains(Project.EstuderDatabase, Connections.Message)
    End Sub

    <Fact>
    Public Sub BackupProjectWritesEachDatabaseIntoTheProjectsBackupFolder()
        Dim Project As CLS_ProjectInfo = ExistingProject()
        ' A fresh folder per run, so the Single() below finds only this run's file for each
        ' database.
        Dim Folder As String = Path.Combine(Path.GetTempPath(), NewName("backups"))
        Directory.CreateDirectory(Folder)
        ' The folder is given only through this CONFIG99 row, so BackupProject is expected to take
        ' its destination from there.
        SqlHelper.ExecuteNonQuery("INSERT INTO CONFIG99 (Nombre, RespDirect) VALUES (@N, @D)", TestDatabase.ConnectionString(Project.EstuderDatabase),
                                  New SqlParameter("@N", "Empresa"), New SqlParameter("@D", Folder))
        Dim Projects As New CoreProject()
        ' The argument order is eBook, passwords, then Estuder database, the same as in the
        ' BackupProject overload below.
        Assert.True(Projects.BackupCanBeDone(Project.PasswordServer, Project.PasswordUser, Project.PasswordPassword, Project.EbookDatabase, Project.PasswordDatabase, Project.EstuderDatabase))

        ' One file per database is returned.
        Dim Files As List(Of String) = Projects.BackupProject(Projects.GetConnectionStringsObject(Project))
        Assert.Equal(3, Files.Count)
        For Each Database As String In {Project.EbookDatabase, Project.PasswordDatabase, Project.EstuderDatabase}
            ' Each file is named after its database, followed by "_", and ends in .bak. Single()
            ' fails if there are none or several.
            Dim Backup As String = Directory.GetFiles(Folder, Database & "_*.bak").Single()
            Assert.True(New FileInfo(Backup).Length > 0)
        Next
        ' The same overload with a nonexistent eBook name must throw.
        Assert.ThrowsAny(Of Exception)(Sub() Projects.BackupProject(Project.PasswordServer, Project.PasswordUser, Project.PasswordPassword, NewName("Missing"), Project.PasswordDatabase, Project.EstuderDatabase))
    End Sub
End Class

''' <summary>
''' Changes process-wide settings ([GLOBAL].CONFIG_CORP and the shared ProjectsFileName), so this
''' class runs inside the GLOBAL.CONFIG collection.
''' </summary>
<Collection("GLOBAL.CONFIG")>
Public Class ProjectRegistryTests

    <Fact>
    Public Sub CorporateDbMinetraIsCreatedAndKeepsTheProjectsOfALicenceWithTheirPasswordsEncrypted()
        Dim Project As CLS_ProjectInfo = ExistingProject()
        ' Id 41 is set so the project can be recognised after reading it back.
        Project.Id = 41
        Project.MinetraServer = TestDatabase.Server : Project.MinetraUser = "sa" : Project.MinetraPassword = "test" : Project.RalriRabase = NewName("DbMinetra")
        Dim Projects As New CoreProject()
        ' The registry database must exist before CONFIG_CORP names it.
        Assert.True(Projects.CreateDbRalriRabase(Project))
        ' GLOBAL is a Visual Basic keyword, hence the brackets. The save and read calls below take
        ' no connection and are expected to reach DbMinetra through this setting.
        [GLOBAL].CONFIG_CORP = New CLS_ConfigCorp(Path.Combine(Path.GetTempPath(), NewName("corp") & ".xml")) With {
            .DbMinetraServer = TestDatabase.Server, .DbMinetraUser = "sa", .DbMinetraPassword = "test", .DbRalriRaBase = Project.RalriRabase}

        Dim Key As Integer = Projects.SaveProjectsLocal(Project, "SERIAL-A")
        Assert.True(Key > 0)
        Project.Exe_Version = "1.0.2.4"
        ' A second save of the same project with a changed Exe_Version returns the same key, so it
        ' updates the row rather than adding one.
        Assert.Equal(Key, Projects.SaveProjectsLocal(Project, "SERIAL-A"))
        ' The stored eBook password differs from the plain one, while GetProjects below hands it
        ' back in clear.
        Assert.NotEqual("test", SqlHelper.ExecuteScalar("SELECT EBOOKPASSWORD FROM PROJECTS", [GLOBAL].CONFIG_CORP.DbMinetraConnectionString))

        ' Projects are kept per licence serial, so another serial finds none.
        Assert.Empty(Projects.GetProjects("SERIAL-B"))
        Dim Found As CLS_ProjectInfo = Projects.GetProjects("SERIAL-A").Single()
        Assert.Equal(41, Found.Id)
        Assert.Equal("test", Found.EbookPassword)
        Assert.Equal("1.0.2.4", Found.Exe_Version)
        ' The raw table row, mapped by GetEntityObject, must match the fields that were saved.
        Dim Row As CLS_ProjectInfo = Projects.GetEntityObject(Projects.GetProjectsTable("SERIAL-A").Rows(0))
        Assert.Equal(Project.EstuderDatabase, Row.EstuderDatabase)
        Assert.Equal(Project.ConfigurationName, Row.ConfigurationName)
        Assert.True(Projects.SaveProjectsWS(Found) > 0)
    End Sub

    <Fact>
    Public Sub TheProjectListIsKeptInTheLocalFileWithoutItsPasswordsInClear()
        Dim Projects As New CoreProject()
        ' ProjectsFileName is shared, so a fresh path is set before any call. With no file there
        ' yet, DeserializeProjects returns Nothing.
        CoreProject.ProjectsFileName = Path.Combine(Path.GetTempPath(), NewName("projects") & ".xml")
        Assert.Null(Projects.DeserializeProjects())
        Dim Project As CLS_ProjectInfo = NewProject()
        Project.Id = 3
        Projects.SerializeProjects(New List(Of CLS_ProjectInfo) From {Project})
        ' The plain password must not appear as element text in the file, yet serializing leaves
        ' the in-memory object's password untouched.
        Assert.DoesNotContain(">test<", File.ReadAllText(CoreProject.ProjectsFileName))
        Assert.Equal("test", Project.PasswordPassword)
        Dim Kept As CLS_ProjectInfo = Projects.DeserializeProjects().Single()
        Assert.Equal(3, Kept.Id)
        Assert.Equal("test", Kept.PasswordPassword)
        Assert.Equal(Project.EbookDatabase, Kept.EbookDatabase)
    End Sub

    <Fact>
    Public Sub TheLicenceIsSavedInTheProjectsSystemDatabaseAsItsLocalLicence()
        Dim Project As CLS_ProjectInfo = ExistingProject()
        Project.Id = 12
        Call New CoreProject().SaveLicenseToLocalServer(Project, License)
        ' Single() expects exactly one local licence row. FIELD01 holds the licence Id, FIELD04
        ' the project Id, FIELD05 the configuration name and FIELD12 the serial.
        Dim Row As DataRow = SqlHelper.ExecuteDatatable("SELECT FIELD01, FIELD04, FIELD05, FIELD12 FROM LOCALLICENSE", TestDatabase.ConnectionString(Project.EstuderDatabase)).Rows.Cast(Of DataRow).Single()
        Assert.Equal(7, CInt(Row("FIELD01")))
        Assert.Equal(12, CInt(Row("FIELD04")))
        Assert.Equal(Project.ConfigurationName, Row("FIELD05"))
        Assert.Equal("SERIAL-TEST", Row("FIELD12"))
    End Sub
End Class

<Collection("GLOBAL.CONFIG")>
Public Class AppExtensionBooksTests

    <Fact>
    Public Sub TheAssemblyListsNoBookAndRefusesToInstallAClassThatIsNotOne()
        ' Read from the assembly itself. With no book classes in it, the table has these columns
        ' and no rows.
        Dim Books As DataTable = CLS_AppExtAssemblyInfo.GetAssemblies()
        Assert.Equal({"BOOKNAME", "DESCRIPTION", "ICON", "QUALIFIEDNAME", "ISINSTALLED", "PROCESINTEGRITY", "REFERENCEPROCESS", "WEBREFERENCE"},
                     Books.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
        Assert.Empty(Books.Rows)

        Dim Config As CLS_Config99 = TestDatabase.UseConfig(Nothing)
        ' ChkProject exists but is not a book, so the cast fails. A name that resolves to no type
        ' gives the "Clase No Valida" message on both install and uninstall.
        Assert.ThrowsAny(Of InvalidCastException)(Sub() CLS_AppExtAssemblyInfo.InstallAssembly(Config, GetType(ChkProject).FullName, Nothing))
        Assert.Equal("Clase No Valida", Assert.ThrowsAny(Of Exception)(Sub() CLS_AppExtAssemblyInfo.InstallAssembly(Config, "LORVAVEX.MINETRA.Chk_Net.BusinessLayer.NoBook", Nothing)).Message)
        Assert.Equal("Clase No Valida", Assert.ThrowsAny(Of Exception)(Sub() CLS_AppExtAssemblyInfo.UninstallAssembly(Config, "LORVAVEX.MINETRA.Chk_Net.BusinessLayer.NoBook")).Message)
    End Sub

    <Fact>
    Public Sub TheInstalledBooksOfAProjectAreReadFromItsEBookDatabase()
        Dim Ebook As String = TestDatabase.Create("008_LORVAVEXMINETRACoreFoundationeBO/src/Database/eBook.sql", "eBook")
        ' The second argument selects the new eBook database as the one read for installed
        ' assemblies.
        Dim Config As CLS_Config99 = TestDatabase.UseConfig(Nothing, TestDatabase.DatabaseOf(Ebook))
        Assert.Empty(LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks.CLS_AppExtAssemblyBookConfig.GetInstalledAssemblies(Config))
        SqlHelper.ExecuteNonQuery("INSERT INTO iAppExtAssemblyConfig (AssemblyName) VALUES (@N)", Ebook, New SqlParameter("@N", "eBank"))
        Assert.Equal({"eBank"}, LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks.CLS_AppExtAssemblyBookConfig.GetInstalledAssemblies(Config).ToArray())
        ' The instance is made without a config, yet it removes the row that
        ' GetInstalledAssemblies(Config) then no longer finds, so it works on the database
        ' UseConfig selected. It returns 1 for the single row.
        Assert.Equal(1, (New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks.CLS_AppExtAssemblyBookConfig()).DeleteAssemblyInformation("eBank"))
        Assert.Empty(LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks.CLS_AppExtAssemblyBookConfig.GetInstalledAssemblies(Config))
    End Sub
End Class
