Imports System.IO
Imports System.Windows.Forms
Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.BusinessLayer
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.WinForms.Chk_Net
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Controls
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Forms
Imports CoreProject = LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project

''' <summary>
''' The CHK_NET wizards (006), created directly behind the licence dialog, on the SQL Server and
''' licence-service stand-ins: create a project (xCNC230010), repair one from its backups
''' (xCNC260010), and a project from a library (CC130010). The licence service refuses, so each
''' stops where the code asks it. Message boxes the code shows are read and closed by MessageBoxes.
''' </summary>
<Collection("GLOBAL.CONFIG")>
Public Class ChkNetWizardsTests

    ''' <summary>
    ''' Searches every nested level of Parent's controls for the given Name and casts the first
    ''' match to T. If nothing has that name, First throws, so a renamed designer control fails the
    ''' test here. If the match is not a T, the cast throws instead.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal Parent As Control, ByVal Name As String) As T
        Return CType(Parent.Controls.Find(Name, True).First(), T)
    End Function

    ''' <summary>Presses the wizard's Next button, as the user does.</summary>
    Private Shared Sub ClickNext(ByVal Wizard As DevExpress.XtraWizard.WizardControl)
        ' Buttons are matched by their visible caption rather than by name, against the wizard's
        ' NextText or FinishText. One helper therefore advances the middle pages and also
        ' completes the last page. Hidden buttons with the same caption are skipped because
        ' Visible is checked first.
        Dim Buttons As IEnumerable(Of Button) = Descendants(Wizard).OfType(Of Button)()
        Buttons.First(Function(b) b.Visible AndAlso (b.Text = Wizard.NextText OrElse b.Text = Wizard.FinishText)).PerformClick()
        ' DoEvents drains the queued window messages, so page-change handlers and any message box
        ' they raise have run before the caller reads SelectedPageIndex or Boxes.Texts.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The first four characters of this serial, "ABCD", are the prefix the create-project test
    ''' expects in the suggested database names. For example, the pass database is
    ''' "ABCD_PASSEVRERA_" followed by four digits.
    ''' </summary>
    Private Shared Function NewLicense() As CLS_LicenseInfo
        Return New CLS_LicenseInfo() With {.Id = 7, .ClientId = 3, .SerialKey = "ABCD-EFGH-IJKL-MNOP", .LicenseKey = "KEY", .Status = CLS_LicenseInfo.eStatus.Active}
    End Function

    ''' <summary>
    ''' Walks the create-project wizard page by page. It checks that validation keeps the wizard on
    ''' the failing page and reports through a message box. It also checks that the databases
    ''' already exist when the licence step fails.
    ''' </summary>
    <Fact>
    Public Sub CreateProjectWizardChecksNameAndCodeCreatesTheThreeDatabasesAndStopsOnTheLicenceServiceRefusal()
        Using Form As New xCNC230010() With {.LicenseInfo = NewLicense(), .LicenseServiceProxy = New CLS_LicenseServiceProxy()}, Boxes As New MessageBoxes()
            Form.Show()
            Application.DoEvents()
            Dim Wizard = Find(Of DevExpress.XtraWizard.WizardControl)(Form, "WizardControl")
            Dim Control = Find(Of CreateProjectXtraUserControl)(Form, "CreateProjectXtraUserControl")
            ' The first press leaves page 0, so the empty-name press below is made on page 1.
            ClickNext(Wizard)

            ' An empty name is refused on the first page.
            ClickNext(Wizard)
            ' The index is still 1, so the empty name blocked the move. The refusal is shown as a
            ' message box whose text contains CNC2000018, not raised as an exception.
            Assert.Equal(1, Wizard.SelectedPageIndex)
            Assert.Contains(CNC2000018, Boxes.Texts.Last())

            Dim Name As String = NewName("Proyecto")
            Form.ProjectNameTextEdit.Text = Name
            Form.ProjectCodeTextEdit.Text = "PRY1"
            ' With a name and a code the wizard moves to page 2. The create-project control there
            ' receives the same name and a pass database name suggested from the licence serial.
            ClickNext(Wizard)
            Assert.Equal(2, Wizard.SelectedPageIndex)
            Assert.Equal(Name, Control.ProjectNameTextEdit.Text)
            Assert.Matches("^ABCD_PASSEVRERA_\d{4}$", Control.PassDatabaseTextEdit.Text)

            Control.ServerTextEdit.Text = TestDatabase.Server
            Control.UserNameTextEdit.Text = "sa"
            Control.PasswordTextEdit.Text = "test"
            ' Earlier boxes are cleared so that Single below proves exactly one box was shown by
            ' this press.
            Boxes.Texts.Clear()
            ' The wizard stays on page 2 with one box mentioning "licencias". The three checks
            ' after it still find a table in each named database. The databases are therefore
            ' created before the licence step and remain after it fails.
            ClickNext(Wizard)
            Assert.Equal(2, Wizard.SelectedPageIndex)
            Assert.Contains("licencias", Boxes.Texts.Single())
            Assert.True(HasTable(Control.PassDatabaseTextEdit.Text, "usuario"))
            Assert.True(HasTable(Control.EstuderDatabaseTextEdit.Text, "CONFIG99"))
            Assert.True(HasTable(Control.eBookDatabaseTextEdit.Text, "Templates"))
        End Using
    End Sub

    ''' <summary>
    ''' Jumps straight to the administrator page of an already created project. It checks that the
    ''' client configuration is saved even when the administrator fields are empty. It also checks
    ''' that a complete administrator becomes a user joined to the Administrador role.
    ''' </summary>
    <Fact>
    Public Sub CreateProjectWizardCreatesTheAdministratorAndSavesTheClientConfiguration()
        Dim Project As CLS_ProjectInfo = ExistingProject()
        Dim Config As CLS_Config99 = New CoreProject().GetConnectionStringsObject(Project)
        Config.ClientName = NewName("cliente")
        ' The configuration file written here is deleted in the Finally block, so later tests in
        ' the GLOBAL.CONFIG collection do not read it.
        Config.Save()
        GlobalWinVariables.ClientName = Config.ClientName
        Dim Estuder As String = TestDatabase.ConnectionString(Project.EstuderDatabase)
        ' A CONFIG99 row with an empty Nombre exists before the wizard runs. The check after the
        ' first press reads Nombre from that table's first row and expects the project name there.
        SqlHelper.ExecuteNonQuery("INSERT INTO CONFIG99 (Nombre) VALUES ('')", Estuder)
        Try
            Using Form As New xCNC230010() With {.LicenseInfo = NewLicense(), .LicenseServiceProxy = New CLS_LicenseServiceProxy()}, Boxes As New MessageBoxes()
                Form.Show()
                Application.DoEvents()
                Dim Wizard = Find(Of DevExpress.XtraWizard.WizardControl)(Form, "WizardControl")
                Form.ProjectNameTextEdit.Text = "Proyecto Norte"
                ' Setting SelectedPageIndex directly skips the name and database pages, so only
                ' the administrator page's step runs on the next press.
                Wizard.SelectedPageIndex = 3
                Application.DoEvents()
                ClickNext(Wizard)
                ' Without its fields the administrator is not created, but the configuration is saved.
                Assert.Equal(0, CInt(SqlHelper.ExecuteScalar("SELECT COUNT(*) FROM usuario", TestDatabase.ConnectionString(Project.PasswordDatabase))))
                Assert.Equal("Proyecto Norte", SqlHelper.ExecuteScalar("SELECT Nombre FROM CONFIG99", Estuder))

                ' The page is forced back to 3 before the fields are filled, so the next press
                ' again runs the administrator step wherever the previous press left the wizard.
                Wizard.SelectedPageIndex = 3
                Dim Admin = Find(Of Control)(Form, "BasicCreateAdminUserUserControl1")
                Find(Of Control)(Admin, "InicialesTextEdit").Text = "ADM"
                Find(Of Control)(Admin, "NombreTextEdit").Text = "Administrador"
                Find(Of Control)(Admin, "UsuarioTextEdit").Text = "admin"
                Find(Of Control)(Admin, "ContraseñaTextEdit").Text = "secreto"
                ClickNext(Wizard)
                Assert.Equal(4, Wizard.SelectedPageIndex)
                Assert.Empty(Boxes.Texts)
                ' The query joins usuario to ROLES through REL_GROUP_USER. Single throws on zero
                ' or several rows, so the new user must be linked to exactly one role.
                Dim User As DataRow = SqlHelper.ExecuteDatatable("SELECT U.USUA_INIC, R.GROU_NOMB FROM usuario U JOIN REL_GROUP_USER G ON G.User_Id = U.USUA_ID JOIN ROLES R ON R.GROU_ID = G.Group_Id WHERE U.USUA_LOGI = 'admin'",
                                                                 TestDatabase.ConnectionString(Project.PasswordDatabase)).Rows.Cast(Of DataRow).Single()
                Assert.Equal("ADM", User("USUA_INIC"))
                Assert.Equal("Administrador", User("GROU_NOMB"))
            End Using
        Finally
            ' The global client name and the configuration file are reset even when an assertion
            ' fails, because GLOBAL state is shared by every class in the collection.
            GlobalWinVariables.ClientName = String.Empty
            File.Delete(Config.ConfigFileName)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the naming rule for suggested databases. The serial "WXYZ-1234-5678-9000" gives the
    ''' prefix WXYZ and one four-digit suffix shared by all three names, for example
    ''' WXYZ_PASSEVRERA_0427, WXYZ_MINETRA_0427 and WXYZ_INTERNALBOOKS_0427.
    ''' </summary>
    <Fact>
    Public Sub SuggestedDatabaseNamesTakeTheSerialPrefixAndOneRandomSuffix()
        Using Control As New CreateProjectXtraUserControl()
            Control.SuggestDatabaseNames("WXYZ-1234-5678-9000")
            ' The suffix is read from the pass name only, then required on the other two names as
            ' well. This proves the three names share one random number rather than drawing one
            ' each.
            Dim Suffix As String = Control.PassDatabaseTextEdit.Text.Substring(Control.PassDatabaseTextEdit.Text.Length - 4)
            Assert.Matches("^\d{4}$", Suffix)
            Assert.Equal({"WXYZ_PASSEVRERA_" & Suffix, "WXYZ_MINETRA_" & Suffix, "WXYZ_INTERNALBOOKS_" & Suffix},
                         {Control.PassDatabaseTextEdit.Text, Control.EstuderDatabaseTextEdit.Text, Control.eBookDatabaseTextEdit.Text})
        End Using
    End Sub

    ''' <summary>
    ''' Drives ValidateActualConfiguration directly on the control, without the wizard, against
    ''' databases of an existing project. The name typed in each of the three database fields
    ''' decides which check fails.
    ''' </summary>
    <Fact>
    Public Sub ConnectionChecksRefuseAServerThatDoesNotAnswerAMissingDatabaseAndOneAlreadyThere()
        Dim Project As CLS_ProjectInfo = ExistingProject()
        Using Control As New CreateProjectXtraUserControl() With {.LicenseInfo = NewLicense(), .LicenseServiceProxy = New CLS_LicenseServiceProxy()}
            Control.ProjectNameTextEdit.Text = NewName("Proyecto")
            Control.ProjectCodeTextEdit.Text = "PRY2"
            Control.UserNameTextEdit.Text = "sa"
            Control.PasswordTextEdit.Text = "test"
            Control.PassDatabaseTextEdit.Text = Project.PasswordDatabase
            Control.EstuderDatabaseTextEdit.Text = NewName("Missing")
            Control.eBookDatabaseTextEdit.Text = Project.EbookDatabase

            ' The "server,port" form points at port 1 on the loopback address, where no SQL Server
            ' answers, so validation throws. ThrowsAny accepts any exception type.
            Control.ServerTextEdit.Text = "127.0.0.1,1"
            Assert.ThrowsAny(Of Exception)(Function() Control.ValidateActualConfiguration())

            Control.ServerTextEdit.Text = TestDatabase.Server
            ' With CreateDatabases True, a database that already exists is refused. The pass
            ' database is reported with CNC2000008 even though eBook also exists, so the pass name
            ' is checked first.
            Control.CreateDatabases = True
            Assert.Equal(String.Format(CNC2000008, Project.PasswordDatabase), Assert.ThrowsAny(Of Exception)(Function() Control.ValidateActualConfiguration()).Message)
            ' With CreateDatabases False, the databases must already exist. Pass and eBook do, so
            ' the error is CNC2000009 naming the missing Estuder database.
            Control.CreateDatabases = False
            Assert.Equal(String.Format(CNC2000009, Control.EstuderDatabaseTextEdit.Text), Assert.ThrowsAny(Of Exception)(Function() Control.ValidateActualConfiguration()).Message)
            Control.EstuderDatabaseTextEdit.Text = Project.EstuderDatabase
            ' All three names now belong to existing databases and creation is off, so the method
            ' returns True instead of throwing.
            Assert.True(Control.ValidateActualConfiguration())
        End Using
    End Sub

    ''' <summary>
    ''' Backs up an existing project, empties its usuario table, and repairs the project through the
    ''' wizard. A wrong database name must stop the wizard before anything is restored. Correct
    ''' names must bring the saved row back.
    ''' </summary>
    <Fact>
    Public Sub RepairWizardRestoresTheProjectDatabasesFromTheirBackupsThenStopsOnTheLicenceServiceRefusal()
        Dim Project As CLS_ProjectInfo = ExistingProject()
        Dim Folder As String = Path.Combine(Path.GetTempPath(), NewName("backups"))
        ' BackupFolder is set on the type, so BackupProject below writes its backups into this
        ' fresh temporary folder, where the repair wizard looks for them.
        CoreProject.BackupFolder = Folder
        Dim Pass As String = TestDatabase.ConnectionString(Project.PasswordDatabase)
        ' The row is written before the backup and deleted after it. Its return after the restore
        ' is what shows the restore came from the backup.
        SqlHelper.ExecuteNonQuery("INSERT INTO usuario (USUA_LOGI, USUA_NOMB) VALUES ('kept', 'Respaldado')", Pass)
        Call New CoreProject().BackupProject(Project.PasswordServer, "sa", "test", Project.EbookDatabase, Project.PasswordDatabase, Project.EstuderDatabase)
        SqlHelper.ExecuteNonQuery("DELETE FROM usuario", Pass)

        Using Form As New xCNC260010() With {.LicenseInfo = NewLicense(), .LicenseServiceProxy = New CLS_LicenseServiceProxy()}, Boxes As New MessageBoxes()
            Form.Show()
            Application.DoEvents()
            Dim Wizard = Find(Of DevExpress.XtraWizard.WizardControl)(Form, "WizardControl1")
            Dim Restore = Find(Of LORVAVEX.MINETRA.WinForms.Common.Controls.RestoreProjectDatabaseXtraUserControl)(Form, "RestoreProjectDatabaseXtraUserControl1")
            ClickNext(Wizard)
            Restore.ServerTextEdit.Text = TestDatabase.Server
            Restore.UserNameTextEdit.Text = "sa"
            Restore.PasswordTextEdit.Text = "test"
            Restore.PassDatabaseNameTextEdit.Text = Project.PasswordDatabase
            Restore.EstuderDatabaseNameTextEdit.Text = Project.EstuderDatabase
            ' An eBook name with no backup makes the press stay on page 1 with a box mentioning
            ' eBook. usuario is still empty afterwards, so no database is restored when any one
            ' name fails.
            Restore.eBookDatabaseNameTextEdit.Text = NewName("eBook")
            ClickNext(Wizard)
            Assert.Equal(1, Wizard.SelectedPageIndex)
            Assert.Contains("eBook", Boxes.Texts.Single())
            Assert.Equal(0, CInt(SqlHelper.ExecuteScalar("SELECT COUNT(*) FROM usuario", Pass)))

            Restore.eBookDatabaseNameTextEdit.Text = Project.EbookDatabase
            Boxes.Texts.Clear()
            ClickNext(Wizard)
            Assert.Equal(2, Wizard.SelectedPageIndex)
            Assert.Equal("Respaldado", SqlHelper.ExecuteScalar("SELECT USUA_NOMB FROM usuario WHERE USUA_LOGI = 'kept'", Pass))

            ' On page 2 the create-project control is already filled with the Estuder name typed
            ' on the restore page.
            Dim Create = Find(Of CreateProjectXtraUserControl)(Form, "CreateProjectXtraUserControl1")
            Assert.Equal(Project.EstuderDatabase, Create.EstuderDatabaseTextEdit.Text)
            Create.ProjectNameTextEdit.Text = NewName("Reparado")
            Create.ProjectCodeTextEdit.Text = "REP1"
            Boxes.Texts.Clear()
            ' Naming the repaired project and pressing Next keeps the wizard on page 2, with one
            ' box about the licence service.
            ClickNext(Wizard)
            Assert.Equal(2, Wizard.SelectedPageIndex)
            Assert.Contains("licencias", Boxes.Texts.Single())
        End Using
    End Sub

    ''' <summary>
    ''' The library form is given a licence but no service proxy. Showing it raises one "Error
    ''' Inesperado" box, and the industrial categories list stays empty.
    ''' </summary>
    <Fact>
    Public Sub LibraryWizardAsksTheLicenceServiceForTheCategoriesAndStopsOnItsRefusal()
        Using Form As New CC130010() With {.LicenseInfo = NewLicense()}, Boxes As New MessageBoxes()
            Form.Show()
            Application.DoEvents()
            Assert.Contains("Error Inesperado", Boxes.Texts.Single())
            ' Categories is declared as Object, so Items.Count is late-bound and is resolved at
            ' run time against the list control's type.
            Dim Categories As Object = Find(Of Control)(Form, "listBoxCategoriasIndustriales")
            Assert.Equal(0, CInt(Categories.Items.Count))
        End Using
    End Sub
End Class
