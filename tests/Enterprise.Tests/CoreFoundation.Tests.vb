Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.BusinessLayer
Imports LORVAVEX.EVRERA.Classes
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.DORVOVIK.EntityObjects

''' <summary>
''' The three databases of a project (Passwords, System/Estuder) and a corporate DbMinetra on the
''' SQL Server stand-in, made from the scripts the code ships.
''' </summary>
Public Class CoreFoundationFixture
    ''' <summary>
    ''' Connection strings of the three databases built from the shipped scripts. xUnit builds one
    ''' fixture for each test class that declares it, so each class below gets its own databases,
    ''' shared by that class's tests.
    ''' </summary>
    Public ReadOnly Passwords As String
    Public ReadOnly System As String
    Public ReadOnly DbMinetra As String

    Public Sub New()
        Passwords = TestDatabase.Create("003_LORVAVEXMINETRACoreFoundation/src/Database/Passwords.sql", "Passwords")
        System = TestDatabase.Create("003_LORVAVEXMINETRACoreFoundation/src/Database/System.sql", "Estuder")
        DbMinetra = TestDatabase.Create("003_LORVAVEXMINETRACoreFoundation/src/Database/DbMinetra.sql", "DbMinetra")
    End Sub

    ''' <summary>Opens the project (GLOBAL.CONFIG) and signs a user in (GLOBAL.gUsuario).</summary>
    Public Sub Open()
        ' The names of the Passwords and System databases go into the project configuration, and
        ' the System name is passed for both of the last two arguments.
        TestDatabase.UseConfig(TestDatabase.DatabaseOf(Passwords), TestDatabase.DatabaseOf(System), TestDatabase.DatabaseOf(System))
        [GLOBAL].CONFIG.ProjectCode = "7"
        [GLOBAL].CONFIG.LicenseSerial = "SERIAL-TEST"
        ' The initials AN, position P1 and group G1 of this signed-in user are the keys the menu
        ' permissions and bitacora reports are matched against.
        [GLOBAL].gUsuario = New CLS_USUARIO() With {.Id = 5, .Login = "ana", .Nombre = "Ana", .Iniciales = "AN", .Nivel = 1, .PositionCode = "P1", .GroupCode = "G1"}
        [GLOBAL].SateliteProductName = String.Empty
    End Sub
End Class

''' <summary>
''' Every class that changes [GLOBAL] belongs to this collection. xUnit runs the tests of one
''' collection one after another, so they never overwrite each other's global configuration.
''' </summary>
<Collection("GLOBAL.CONFIG")>
Public Class CoreFoundationMenuTests
    Implements IClassFixture(Of CoreFoundationFixture)

    Private ReadOnly Db As CoreFoundationFixture

    Public Sub New(ByVal Fixture As CoreFoundationFixture)
        Db = Fixture
        ' xUnit creates the test class anew for each test, so Open resets the project
        ' configuration and signed-in user before every test.
        Db.Open()
    End Sub

    ''' <summary>
    ''' Projects the Id column of a menu table into a list so it can be compared with the ids
    ''' returned by the create calls.
    ''' </summary>
    Private Shared Function MenuIds(ByVal Table As DataTable) As List(Of Integer)
        Return Table.AsEnumerable().Select(Function(Row) CInt(Row("Id"))).ToList()
    End Function

    ''' <summary>
    ''' Builds one root item and four options under a saved option type. Each option is granted
    ''' through a different route, and the menu shown for user AN in position P1 and group G1 must
    ''' be the union of the user, position and group grants.
    ''' </summary>
    <Fact>
    Public Sub MenuOptionsAreCreatedUnderTheirTypeAndShownByTheMergedPermissionsOfUserPositionAndGroup()
        Dim Types As New Estuder.BusinessLayer.CLS_OptionType()
        Dim TypeId As Integer = Types.Save(New CLS_OptionTypeInfo() With {.OptionType = "TABLA", .Path = "tabla.dll"})
        Assert.Equal(TypeId, Types.GetId("TABLA"))

        Dim Menu As New Estuder.BusinessLayer.CLS_MENU()
        Dim Root As Integer = Menu.CreateMenuItem(0, "Catalogos", "Catalogos", "PRG1")
        ' The type name " TABLA " carries spaces, yet the option gets TypeId, so the type lookup
        ' trims the name. The number 25 is stored as Parameters "id=25", and the icon bytes
        ' round-trip unchanged.
        Dim ByUser As Integer = Menu.CreateMenuOption(Root, "Clientes", "Clientes", " TABLA ", 25, New Byte() {1, 2}, "", "PRG1")
        Dim ByPosition As Integer = Menu.CreateMenuOption(Root, "Bancos", "Bancos", "TABLA", 26, Nothing, "", "PRG1")
        Dim ByGroup As Integer = Menu.CreateMenuOption(Root, "Paises", "Paises", "TABLA", 27, Nothing, "", "PRG1")
        Dim Nobody As Integer = Menu.CreateMenuOption(Root, "Estados", "Estados", "TABLA", 28, Nothing, "", "PRG1")
        ' An option type that does not exist makes CreateMenuOption return 0 instead of an id.
        Assert.Equal(0, Menu.CreateMenuOption(Root, "Otro", "Otro", "NO_EXISTE", 1, Nothing, "", "PRG1"))

        Dim Option1 As CLS_MenuOptionInfo = New Estuder.BusinessLayer.CLS_MENU_FILE().GetMenuOption(ByUser)
        Assert.Equal("id=25", Option1.Parameters)
        Assert.Equal(TypeId, Option1.ItemType)
        Assert.Equal(New Byte() {1, 2}, Option1.Icon)

        Dim Permitions As New Estuder.BusinessLayer.CLS_MenuPermitions()
        ' Root and ByUser are granted to initials AN, ByPosition to P1 and ByGroup to G1. Nobody
        ' is granted only to G2, which the signed-in user does not belong to.
        Permitions.SaveMenuPermition("AN", Root, True)
        Permitions.SaveMenuPermition("AN", ByUser, True)
        Permitions.SavePositionMenuPermition("P1", ByPosition, True)
        Permitions.SaveGroupMenuPermition("G1", ByGroup, True)
        Permitions.SaveGroupMenuPermition("G2", Nobody, True)

        Dim Shown As List(Of Integer) = MenuIds(Menu.GetMenuForUser([GLOBAL].gUsuario))
        ' Ids below Root are filtered out so rows from the script or from the other menu test are
        ' ignored. Nobody is absent, so a grant to another group has no effect.
        Assert.Equal(New List(Of Integer) From {Root, ByUser, ByPosition, ByGroup}, Shown.Where(Function(Id) Id >= Root).OrderBy(Function(Id) Id).ToList())

        ' Saving the grant with False revokes it, and the option disappears from the string
        ' overload's result while the group grant still shows ByGroup.
        Permitions.SavePositionMenuPermition("P1", ByPosition, False)
        Shown = MenuIds(Menu.GetMenuForUser("AN", "P1", "G1"))
        Assert.DoesNotContain(ByPosition, Shown)
        Assert.Contains(ByGroup, Shown)

        ' DeleteSatelliteMenu removes everything created under the program code, after which
        ' ExistProgramCode reports 0.
        Assert.True(Menu.DeleteSatelliteMenu("PRG1"))
        Assert.Equal(0, Menu.ExistProgramCode("PRG1"))
    End Sub

    ''' <summary>
    ''' Checks that a ribbon page keeps only the names of existing options, numbered in list order.
    ''' Adding a page or group twice reuses the same row, and the clean-up steps remove groups and
    ''' pages left without items.
    ''' </summary>
    <Fact>
    Public Sub RibbonPageKeepsOnlyKnownOptionsInOrderAndItsCleanUpsRemoveWhatIsEmptyOrMissing()
        Dim Menu As New Estuder.BusinessLayer.CLS_MENU()
        Dim Types As New Estuder.BusinessLayer.CLS_OptionType()
        ' The FORMA type is saved only when absent, because both tests in this class share the
        ' fixture's databases.
        If Types.GetId("FORMA") = 0 Then Types.Save(New CLS_OptionTypeInfo() With {.OptionType = "FORMA"})
        Dim Root As Integer = Menu.CreateMenuItem(0, "Ventas", "Ventas", "RIB")
        Dim A As Integer = Menu.CreateMenuOption(Root, "Pedidos", "Pedidos", "FORMA", 1, Nothing, "", "RIB")
        Dim C As Integer = Menu.CreateMenuOption(Root, "Facturas", "Facturas", "FORMA", 2, Nothing, "", "RIB")

        Dim Ribbon As New Estuder.BusinessLayer.CLS_RibbonConfiguration()
        ' "NoExiste" matches no option and is dropped. Facturas therefore gets Order 1, not 2, so
        ' orders count only the options kept.
        Assert.True(Ribbon.CreateRibbonPageOptions("Ventas", New List(Of String) From {"Pedidos", "NoExiste", "Facturas"}, "RIB"))
        Assert.True(Ribbon.PageAlreadyExists("Ventas"))
        Dim Page As DataTable = CType(Ribbon.GetPageConfiguration("Ventas", "RIB"), DataTable)
        Dim Items = Page.Select("ItemType = 2", "Order")
        Assert.Equal(2, Items.Length)
        Assert.Equal(A, CInt(Items(0)("MenuOptionId")))
        Assert.Equal(0, CInt(Items(0)("Order")))
        Assert.Equal(C, CInt(Items(1)("MenuOptionId")))
        Assert.Equal(1, CInt(Items(1)("Order")))

        ' The same page added again is the same row; a group added again only moves.
        Dim PageId As Integer = Ribbon.RibbonAddPage("Compras", "RIB")
        Assert.Equal(PageId, Ribbon.RibbonAddPage("Compras", "RIB"))
        Dim GroupId As Integer = Ribbon.RibbonAddGroup(PageId, 0, "Ordenes", "RIB")
        ' Adding "Ordenes" again with order 3 returns the first call's id and moves that group to
        ' order 3 instead of creating a second group.
        Assert.Equal(GroupId, Ribbon.RibbonAddGroup(PageId, 3, "Ordenes", "RIB"))
        Assert.Equal(3, Ribbon.RibbonGetElementById(GroupId).Order)
        Ribbon.RibbonAddItems(GroupId, New List(Of String) From {"Pedidos", "Facturas"}, "RIB")

        ' An obsolete group loses its items and sinks; the empty group and page then go.
        Ribbon.RibbonCleanObsoleteGroup(PageId, "Ordenes", "RIB")
        ' An obsolete group keeps its row but loses its items and gets Order 9999.
        ' RibbonRemoveEmtyPagesAndGroups then deletes it and the page left empty, while Ventas
        ' keeps its items and survives.
        Assert.Equal(9999, Ribbon.RibbonGetElementById(GroupId).Order)
        Ribbon.RibbonRemoveEmtyPagesAndGroups()
        Assert.Null(Ribbon.RibbonGetElementById(GroupId))
        Assert.Null(Ribbon.RibbonGetElementById(PageId))
        Assert.True(Ribbon.PageAlreadyExists("Ventas"))
    End Sub
End Class

<Collection("GLOBAL.CONFIG")>
Public Class CoreFoundationDorvovikTests
    Implements IClassFixture(Of CoreFoundationFixture)

    Private ReadOnly Db As CoreFoundationFixture

    Public Sub New(ByVal Fixture As CoreFoundationFixture)
        Db = Fixture
        Db.Open()
    End Sub

    ''' <summary>
    ''' Follows one message through its read state for recipient 41 and sender 5.
    ''' </summary>
    <Fact>
    Public Sub MessageIsUnreadUntilOpenedAndCanBeMarkedUnreadAgain()
        Dim Messages As New DORVOVIK.BusinessLayer.CLS_Message()
        Dim Id As Integer = Messages.Save(New CLS_MessageInfo() With {
            .MessageType = CLS_MessageInfo.eMessageType.Message, .DestinationId = 41, .SenderId = 5, .SenderName = "Ana",
            .Asunto = "Cierre", .HTMLField = "<p>Cierre</p>", .Message = "Linea 1" & vbCrLf & "Linea 2", .NeedReadConfirmation = True})
        Assert.True(Id > 0)
        Assert.Equal(1, Messages.GetNewMessageCount(41))

        ' Opening a message marks it read, so the new count for 41 drops to 0. The text keeps its
        ' CRLF line break. With NeedReadConfirmation set, IdConfirmationMessage equals the
        ' message's own Id.
        Dim Opened As CLS_MessageInfo = Messages.GetMessage(Id)
        Assert.Equal("Linea 1" & vbCrLf & "Linea 2", Opened.Message)
        Assert.Equal(Id, Opened.IdConfirmationMessage)
        Assert.Equal(0, Messages.GetNewMessageCount(41))

        Messages.SetNotReaded(Id)
        Assert.Equal(1, Messages.GetNewMessageCount(41))
        Assert.Equal(1, Messages.GetAllSendedMessageByUser(5).Select("ID = " & Id).Length)
        ' Deleting from the sender's list leaves the recipient's copy: 41 still has one message.
        Messages.DeleteSendedMail(Id)
        Assert.Equal(0, Messages.GetAllSendedMessageByUser(5).Select("ID = " & Id).Length)
        Assert.Equal(1, Messages.GetAllMessageByUser(41).Rows.Count)
    End Sub

    <Fact>
    Public Sub FlagNeedsItsDatesAndAnEndBeforeItsStartBecomesHalfAnHourAfterIt()
        Dim Messages As New DORVOVIK.BusinessLayer.CLS_Message()
        Dim Flag As New CLS_MessageInfo() With {.MessageType = CLS_MessageInfo.eMessageType.Flag, .DestinationId = 42, .SenderId = 5, .SenderName = "Ana",
                                                .Message = "Junta", .InitialDate = #2026-03-02 10:00:00#, .FinalDate = #2026-03-02 09:00:00#}
        Dim Id As Integer = Messages.Save(Flag)
        ' The corrected end date is read back from the same object passed to Save, so Save changes
        ' the caller's object.
        Assert.Equal(#2026-03-02 10:30:00#, Flag.FinalDate)
        Assert.Equal(1, Messages.GetNewFlagsCount(42))
        Assert.Equal(Id, Messages.GetNewFlags(42).Single().Id)

        Dim NoDates As New CLS_MessageInfo() With {.MessageType = CLS_MessageInfo.eMessageType.Flag, .DestinationId = 42, .SenderId = 5, .SenderName = "Ana", .Message = "x"}
        ' A flag without dates is refused with a plain Exception whose message is the text checked
        ' below.
        Dim Failure = Assert.Throws(Of Exception)(Sub() Messages.Save(NoDates))
        Assert.Equal("EXCEPCION: EXCEPCION_INVALIDO_FECHAINIVACIO", Failure.Message)
    End Sub

    <Fact>
    Public Sub FailedLoginsAreCountedPerMachineUntilReset()
        Assert.True(DORVOVIK.BusinessLayer.CLS_LockTable.ExitsTable())
        Assert.False(Common.BusinessLayer.CLS_SQL.TableExists("NO_SUCH_TABLE", Db.Passwords))
        For Attempt As Integer = 1 To 3
            DORVOVIK.BusinessLayer.CLS_LockTable.IncreaseLoginRetries("00-11-22-33-44-55", "PC-A")
        Next
        DORVOVIK.BusinessLayer.CLS_LockTable.IncreaseLoginRetries("66-77-88-99-AA-BB", "PC-B")
        Assert.Equal(3, DORVOVIK.BusinessLayer.CLS_LockTable.GetLoginRetries("00-11-22-33-44-55"))
        Assert.Equal(1, DORVOVIK.BusinessLayer.CLS_LockTable.GetLoginRetries("66-77-88-99-AA-BB"))
        DORVOVIK.BusinessLayer.CLS_LockTable.ResetLoginRetries("00-11-22-33-44-55", "PC-A")
        Assert.Equal(0, DORVOVIK.BusinessLayer.CLS_LockTable.GetLoginRetries("00-11-22-33-44-55"))
        Assert.Equal(1, DORVOVIK.BusinessLayer.CLS_LockTable.GetLoginRetries("66-77-88-99-AA-BB"))
    End Sub

    <Fact>
    Public Sub SystemPermissionIsDefinedOncePerSystemAndIndex()
        Dim Permissions As New DORVOVIK.BusinessLayer.CLS_Permission()
        Dim Id As Integer = Permissions.CreateSystemPermission(3, 1, "Consultar", True)
        Assert.Equal(Id, Permissions.CreateSystemPermission(3, 1, "Consultar todo", False))
        Assert.NotEqual(Id, Permissions.CreateSystemPermission(4, 1, "Consultar", False))
        Dim Read As CLS_PermissionInfo = Permissions.GetEntityObject(3, 1)
        Assert.Equal("Consultar todo", Read.Description)
        Assert.Equal(Id, Read.Id)
    End Sub
End Class

<Collection("GLOBAL.CONFIG")>
Public Class CoreFoundationConfigurationTests
    Implements IClassFixture(Of CoreFoundationFixture)

    Private ReadOnly Db As CoreFoundationFixture

    Public Sub New(ByVal Fixture As CoreFoundationFixture)
        Db = Fixture
        Db.Open()
    End Sub

    ''' <summary>
    ''' Round-trips the client configuration and its logo. UpdateOptionTypeId sets the stored option
    ''' type from 12 back to 0.
    ''' </summary>
    <Fact>
    Public Sub ConfigurationKeepsItsSettingsAndPublishesTheInstalledLogoWhereItWasTaken()
        Dim Configuration As New Estuder.BusinessLayer.CLS_ClientConfiguration()
        Dim Id As Integer = Configuration.Save(New CLS_EstuderConfigurationInfo() With {.ClientName = "Cliente", .SmtpServer = "smtp.example", .SmtpPort = 587, .SmtpSSL = True,
                                                                                      .OptionTypeId = 12, .BitacoraDays = 30})
        Dim Stored As CLS_EstuderConfigurationInfo = Configuration.GetConfig()
        Assert.Equal(Id, Stored.Id)
        Assert.Equal("smtp.example", Stored.SmtpServer)
        Assert.True(Stored.SmtpSSL)
        Assert.Equal(12, Configuration.GetOptionType())
        Configuration.UpdateOptionTypeId()
        Assert.Equal(0, Configuration.GetOptionType())

        ' A fresh folder per run keeps the logo path from colliding with earlier runs.
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "cf-logo-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Folder)
        Dim Logo As String = IO.Path.Combine(Folder, "logo cliente.png")
        IO.File.WriteAllBytes(Logo, New Byte() {1, 2, 3})
        ' The original logo file is deleted right after installing it. Reading back the bytes 1,
        ' 2, 3 at the same path after GetPublishedLogoImageName shows that the installed image is
        ' written back where it was taken.
        Assert.True(Configuration.InstallLogoImage(Logo))
        IO.File.Delete(Logo)

        Assert.Equal(Logo, Configuration.GetPublishedLogoImageName(Configuration.GetConfig()))
        Assert.Equal(New Byte() {1, 2, 3}, IO.File.ReadAllBytes(Logo))

        Configuration.ClearLogoImage()
        ' After ClearLogoImage the stored file name is a single space, not an empty string.
        Assert.Equal(" ", Configuration.GetConfig().LogoFileName)
        IO.Directory.Delete(Folder, True)
    End Sub
End Class

<Collection("GLOBAL.CONFIG")>
Public Class CoreFoundationCorporateTests
    Implements IClassFixture(Of CoreFoundationFixture)

    Private ReadOnly Db As CoreFoundationFixture

    Public Sub New(ByVal Fixture As CoreFoundationFixture)
        Db = Fixture
        Db.Open()
        ' The corporate configuration is pointed at a uniquely named XML file and at this
        ' fixture's DbMinetra database, so the corporate business layer reads users and groups
        ' from there.
        [GLOBAL].CONFIG_CORP = New CLS_ConfigCorp(IO.Path.Combine(IO.Path.GetTempPath(), "ConfigCorp-" & Guid.NewGuid().ToString("N") & ".xml")) With {
            .DbMinetraServer = TestDatabase.Server, .DbMinetraUser = "sa", .DbMinetraPassword = "test", .DbRalriRaBase = TestDatabase.DatabaseOf(Db.DbMinetra)}
    End Sub

    ''' <summary>
    ''' Inserts a corporate user with position P9, level 2 and its login in upper case as name, and
    ''' returns the new id from SCOPE_IDENTITY. A Group of 0 or less leaves the user without a group
    ''' link.
    ''' </summary>
    Private Function AddUser(ByVal Login As String, ByVal Initials As String, ByVal Group As Integer) As Integer
        Dim Id As Integer = CInt(SqlHelper.ExecuteScalar("INSERT INTO usuario (USUA_LOGI, USUA_NOMB, USUA_INIC, PUES_CODI, NIVEL) VALUES (@Login, @Name, @Initials, 'P9', 2); SELECT SCOPE_IDENTITY()",
                                                         Db.DbMinetra, New SqlParameter("@Login", Login), New SqlParameter("@Name", Login.ToUpper()), New SqlParameter("@Initials", Initials)))
        If Group > 0 Then
            SqlHelper.ExecuteNonQuery("INSERT INTO REL_GROUP_USER (Group_Id, User_Id) VALUES (@Group, @User)", Db.DbMinetra, New SqlParameter("@Group", Group), New SqlParameter("@User", Id))
        End If
        Return Id
    End Function

    ''' <summary>
    ''' Reads corporate users by login, initials and group. The group lookup also fills the user's
    ''' GroupCode through REL_GROUP_USER.
    ''' </summary>
    <Fact>
    Public Sub CorporateUsersAreReadByLoginInitialsAndGroup()
        Dim Group As Integer = CInt(SqlHelper.ExecuteScalar("INSERT INTO ROLES (GroupCode, GROU_NOMB) VALUES ('VENTAS', 'Ventas'); SELECT SCOPE_IDENTITY()", Db.DbMinetra))
        Dim Luis As Integer = AddUser("luis", "LU", Group)
        Dim Eva As Integer = AddUser("eva", "EV", Group)
        AddUser("raul", "RA", 0)

        Dim Ventas As CLS_GROUP = Corp.BusinessLayer.CLS_Group_BAL.GetGroupByCode("VENTAS")
        Assert.Equal(Group, Ventas.Id)
        Assert.Equal("Ventas", Ventas.Description)

        Dim ByLogin As CLS_USUARIO = Corp.BusinessLayer.CLS_User_BAL.GetUserByLogin("luis")
        Assert.Equal(Luis, ByLogin.Id)
        Assert.Equal("VENTAS", ByLogin.GroupCode)
        Assert.Equal("P9", ByLogin.PositionCode)
        Assert.Equal(Eva, CType(Corp.BusinessLayer.CLS_User_BAL.GetUserByInitials("EV"), CLS_USUARIO).Id)
        ' Only the two users linked to VENTAS are listed, eva before luis although luis was
        ' inserted first. raul has no group and is left out.
        Assert.Equal(New List(Of String) From {"eva", "luis"}, Corp.BusinessLayer.CLS_User_BAL.GetUsersByGroup("VENTAS").Select(Function(U) U.Login).ToList())
        Assert.Equal(3, Corp.BusinessLayer.CLS_User_BAL.GetAllUsers().Rows.Count)
    End Sub
End Class

<Collection("GLOBAL.CONFIG")>
Public Class CoreFoundationBitacoraTests
    Implements IClassFixture(Of CoreFoundationFixture)

    Private ReadOnly Db As CoreFoundationFixture

    Public Sub New(ByVal Fixture As CoreFoundationFixture)
        Db = Fixture
        Db.Open()
    End Sub

    ''' <summary>
    ''' Counts the statistics queued in the System database. The test compares against a count taken
    ''' first, because other tests also push bitacora entries.
    ''' </summary>
    Private Function QueuedStatistics() As Integer
        Return CInt(SqlHelper.ExecuteScalar("SELECT COUNT(*) FROM BitacoraEstadisticas", Db.System))
    End Function

    ''' <summary>
    ''' Pushes two entries, then checks the report, the lookups, the size measure and the clean-up.
    ''' It ends by sending the queued statistics.
    ''' </summary>
    <Fact>
    Public Sub BitacoraEntriesAreReportedMeasuredAndCleanedAndEachOneQueuesAStatisticThatTheUploadSends()
        Dim Bitacora As New Estuder.BusinessLayer.CLS_Bitacora()
        Dim Before As Integer = QueuedStatistics()
        Dim First As Integer = Bitacora.PushBitacora([GLOBAL].gUsuario, CLS_BitacoraInfo.eType.Login, "Entrada", "Login", CLS_OptionTypeInfo.eMinetraElement.Book)
        Bitacora.PushBitacora([GLOBAL].gUsuario, CLS_BitacoraInfo.eType.Process, "Proceso de cierre")
        Assert.True(First > 0)
        Assert.Equal(Before + 2, QueuedStatistics())

        ' The report for initials AN over today up to a minute from now lists both descriptions in
        ' the order they were pushed.
        Dim Report As DataTable = Bitacora.GetSimpleReport(Today, Now.AddMinutes(1), "AN")
        Assert.Equal(New List(Of String) From {"Entrada", "Proceso de cierre"}, Report.AsEnumerable().Select(Function(Row) CStr(Row("DescBita"))).ToList())
        Assert.True(Bitacora.ExisteEnBitacora(Today, Now.AddMinutes(1), CLS_BitacoraInfo.eType.Login))
        Dim Entry As CLS_BitacoraInfo = Bitacora.GetBitacora(Today, Now.AddMinutes(1), CLS_BitacoraInfo.eType.Login, "Entrada").Single()
        Assert.Equal("AN", Entry.UsriniBita)
        Assert.Equal("Login", Entry.FormBita)
        Assert.Equal(CInt(CLS_OptionTypeInfo.eMinetraElement.Book), Entry.ElmtBita)

        ' Entries of today are not older than a day: nothing to measure or clean for 1 day; all for -1.
        Assert.Equal(0.0F, Bitacora.SpaceUsed(1))
        Assert.True(Bitacora.SpaceUsed(-1) > 0)
        Assert.True(Bitacora.CleanBitacora(1))
        ' The double negation asserts that the Process entry still exists after cleaning with 1
        ' day.
        Assert.False(Bitacora.ExisteEnBitacora(Today, Now.AddMinutes(1), CLS_BitacoraInfo.eType.Process) = False)
        Assert.True(Bitacora.CleanBitacora(-1))
        Assert.False(Bitacora.ExisteEnBitacora(Today, Now.AddMinutes(1), CLS_BitacoraInfo.eType.Process))

        ' The upload sends each queued entry once (the web-service stand-in keeps them) and empties the queue.
        Dim Statistics As New Corp.BusinessLayer.CLS_BitacoraEstadisticas_BAL()
        ' SendStatistics uploads every queued row once. The rows are read back from Statistics.xml
        ' under the folder named by the WEB_STANDIN_DATA environment variable, in push order, and
        ' the queue is then empty.
        Statistics.SendStatistics()
        Dim Sent As XElement = XElement.Load(IO.Path.Combine(Environment.GetEnvironmentVariable("WEB_STANDIN_DATA"), "StatisticalService", "Statistics.xml"))
        Assert.Equal({"Entrada", "Proceso de cierre"}, Sent.Elements("row").Select(Function(Row) CStr(Row.Element("descbita"))))
        Assert.Equal(0, QueuedStatistics())
    End Sub
End Class

<Collection("GLOBAL.CONFIG")>
Public Class CoreFoundationLicenceTests
    Implements IClassFixture(Of CoreFoundationFixture)

    Private ReadOnly Db As CoreFoundationFixture
    ''' <summary>
    ''' The description under which expiry warnings are logged. Warnings counts
    ''' ExpirationVerification entries with exactly this description over the past year.
    ''' </summary>
    Private Const ExpiryWarning As String = "#-2026282028"

    Public Sub New(ByVal Fixture As CoreFoundationFixture)
        Db = Fixture
        Db.Open()
    End Sub

    Private Function Warnings() As Integer
        Return New Estuder.BusinessLayer.CLS_Bitacora().GetBitacora(Today.AddYears(-1), Now.AddMinutes(1), CLS_BitacoraInfo.eType.ExpirationVerification, ExpiryWarning).Count
    End Function

    ''' <summary>
    ''' An add-on without a serial key may run up to ten days past expiry. At eleven days, with
    ''' three warnings already logged, the check fails and logs another warning. ADDON2 has a key
    ''' and is never held to that grace.
    ''' </summary>
    <Fact>
    Public Sub AddOnWithoutKeyRunsTenDaysPastExpiryAndIsDeniedAfterThreeLoggedWarnings()
        Dim Satellites As New Chk_Net.BusinessLayer.CLS_SatelliteBAL()
        Assert.True(Satellites.RegisterSatellite("ADDON1", "1.0.0.0"))
        Assert.True(Satellites.RegisterSatellite("ADDON2", "1.0.0.0"))
        Assert.True(Satellites.RegisterSatelliteSerialKey("ADDON2", "KEY-2"))
        Satellites.UpdateSatellite("ADDON2", Today.AddDays(-40), Today, True)
        Dim Start As Integer = Warnings()

        ' Ten days past expiry is still within the grace: no warning.
        Satellites.UpdateSatellite("ADDON1", Today.AddDays(-10), Today, True)
        ' "addon1 " in lower case with a trailing space still finds ADDON1, so the product name is
        ' matched without regard to case or surrounding spaces.
        Assert.True(Satellites.VerifyProductExpiration("addon1 "))
        Assert.Equal(Start, Warnings())
        ' An add-on with a key is not held to the grace.
        Assert.True(Satellites.VerifyProductExpiration("ADDON2"))
        Assert.Equal(Start, Warnings())

        ' Eleven days past expiry, with three warnings already logged since: denied, and the fourth is logged.
        Satellites.UpdateSatellite("ADDON1", Today.AddDays(-11), Today, True)
        Dim Bitacora As New Estuder.BusinessLayer.CLS_Bitacora()
        ' Pushes only as many warnings as needed to reach three in total. With Start 0 it pushes
        ' three, with Start 2 one, and with Start 3 or more none.
        For Warning As Integer = Start + 1 To 3
            Bitacora.PushBitacora([GLOBAL].gUsuario, CLS_BitacoraInfo.eType.ExpirationVerification, ExpiryWarning)
        Next
        ' The denial adds one warning, so the count becomes 4.
        Assert.False(Satellites.VerifyProductExpiration("ADDON1"))
        Assert.Equal(4, Warnings())

        Assert.True(Satellites.UnregisterSatellite("ADDON1"))
        Assert.Null(Satellites.GetSatellite("ADDON1"))
    End Sub

    <Fact>
    Public Sub LicenceUnverifiedForThirtyDaysRaisesTheWarningAndTheRefusingServiceEnablesNothing()
        ' Makes a local licence that is disabled, last verified 40 days ago and expired yesterday.
        ' The verification then runs in the background and reports through the callback.
        Dim LocalLicense As New Chk_Net.BusinessLayer.CLS_LocalLicense()
        If LocalLicense.GetEntityObject() Is Nothing Then
            LocalLicense.Save(New LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_LocalLicenseInfo() With {.LicenseId = 1, .ProjectId = 7, .ProjectName = "Proyecto"})
        End If
        Dim Info = LocalLicense.GetEntityObject()
        Info.Enabled = False
        Info.LastVerification = Now.AddDays(-40)
        Info.ExpirationDate = Today.AddDays(-1)
        Assert.Equal(1, LocalLicense.Update(Info))

        ' The callback is raised on another thread, so the test waits up to 10 seconds on this
        ' event before reading Detail.
        Dim Received As New Threading.ManualResetEventSlim(False)
        Dim Detail As String = Nothing
        Dim Callback As New LORVAVEX.EVRERA.BackgroundTask.CLS_BackgroundCallBack()
        AddHandler Callback.GralCallBack, Sub(Sender, Args)
                                              Detail = Args.Response.MssgDet
                                              Received.Set()
                                          End Sub
        Dim Verification As New Chk_Net.BusinessLayer.CLS_LicenseVerification() With {.Callback = Callback}
        Verification.VerifyAllLicenses()

        Assert.True(Received.Wait(10000))
        Assert.Equal("Local License have not been verified in 40 days", Detail)
        ' The verification leaves the licence disabled, keeps its project and does not move
        ' LastVerification.
        Dim After = LocalLicense.GetEntityObject()
        Assert.False(After.Enabled)
        Assert.Equal(Info.LastVerification.Date, After.LastVerification.Date)
        Assert.Equal(7, After.ProjectId)
    End Sub
End Class

<Collection("GLOBAL.CONFIG")>
Public Class CoreFoundationTaskListTests
    Implements IClassFixture(Of CoreFoundationFixture)

    Private ReadOnly Db As CoreFoundationFixture

    Public Sub New(ByVal Fixture As CoreFoundationFixture)
        Db = Fixture
        Db.Open()
    End Sub

    ''' <summary>
    ''' Reads one session variable from SESS_VARS. It returns Nothing when the row is absent, which
    ''' is how the check after CloseSession sees that variables were removed.
    ''' </summary>
    Private Function SessionVariable(ByVal Session As Integer, ByVal Name As String) As Object
        Return SqlHelper.ExecuteScalar("SELECT Var_Value FROM SESS_VARS WHERE Sess_Id = @Session AND Var_Name = @Name", Db.System,
                                       New SqlParameter("@Session", Session), New SqlParameter("@Name", Name))
    End Function

    ''' <summary>
    ''' Saves a three-step list, runs its first two steps inside a session, and checks the stored
    ''' run status of each step and the event log. The list is then reset, updated and deleted.
    ''' </summary>
    <Fact>
    Public Sub TaskListRunsItsStepsInOrderWithSessionVariablesAndRecordsAFailedStep()
        ' In InputVariables, "mes='03'" stores the quoted literal 03. "quien=Task_Param_0" takes
        ' the first parameter passed to InitTaskListExecution, here "ana". Each assignment ends
        ' with a semicolon.
        Dim Definition As New Estuder.BusinessLayer.CLS_TaskList() With {.Code = "CIERRE", .Name = "Cierre mensual"}
        Definition.ListDetail = New List(Of CLS_TaskItemInfo) From {
            New CLS_TaskItemInfo() With {.ItemDescription = "Respaldar", .ItemParam = "respaldo.exe", .ItemTypeId = 1, .InputVariables = "mes='03';quien=Task_Param_0;"},
            New CLS_TaskItemInfo() With {.ItemDescription = "Cerrar", .ItemParam = "cierre.exe", .ItemTypeId = 1},
            New CLS_TaskItemInfo() With {.ItemDescription = "Avisar", .ItemParam = "aviso.exe", .ItemTypeId = 1}}
        Dim Id As Integer = Definition.SaveTaskList()
        Assert.Equal(Id, Definition.Id)
        Assert.Equal(Id, Definition.GetTaskListId("Cierre mensual"))

        Dim Run As New Estuder.BusinessLayer.CLS_TaskList(Id)
        Assert.Equal(New String() {"Respaldar", "Cerrar", "Avisar"}, Run.ItemDesc)
        Assert.Equal(3, Run.nbrPending)

        Run.InitTaskListExecution(New String() {"ana"})
        Dim Session As Integer = Run.SessionId()
        Assert.True(Session > 0)
        Assert.Equal(3, Run.Pre_ProcessTask_Item(0))
        Assert.Equal("03", SessionVariable(Session, "mes"))
        Assert.Equal("ana", SessionVariable(Session, "quien"))
        ' Task_current_step is stored as "1" after step 0 is prepared, so the step number counts
        ' from one.
        Assert.Equal("1", SessionVariable(Session, "Task_current_step"))

        Dim Status As String = Nothing
        Dim RunDate As Date
        ' Status is filled by reference. A result of 0 for step 0 gives the OK text, and 1 for
        ' step 1 gives the error text.
        Run.Post_ProcessTask_Item(0, 0, Status, RunDate, 0)
        Assert.Equal(Estuder.BusinessLayer.CLS_TaskList.StringItemRunStatusOK, Status)
        Run.Post_ProcessTask_Item(1, 1, Status, RunDate, 0)
        Assert.Equal(Estuder.BusinessLayer.CLS_TaskList.StringItemRunStatusError, Status)
        Run.CloseSession()
        Assert.Null(SessionVariable(Session, "mes"))

        Dim Reloaded As New Estuder.BusinessLayer.CLS_TaskList(Id)
        ' Reloading by id shows the stored status codes: 1 for the OK step, 2 for the failed one,
        ' and 0 for the step never run. One error is counted.
        Assert.Equal(New Integer() {1, 2, 0}, Reloaded.ItemRunStatus)
        Assert.Equal(1, Reloaded.nbrRunError)
        Assert.Equal(Estuder.BusinessLayer.CLS_TaskList.StringItemRunStatusError, Reloaded.StringItemRunStatus(1))

        ' ResetList returns all three steps to pending and is logged after the start and the two
        ' executed steps.
        Reloaded.ResetList()
        Assert.Equal(3, New Estuder.BusinessLayer.CLS_TaskList(Id).nbrPending)
        Dim Log As DataTable = Estuder.BusinessLayer.CLS_TaskList.GetLogMain(Id)
        Assert.Equal(New String() {"Iniciar ejecución lista Cierre mensual", "Ejecución del paso Respaldar", "Ejecución del paso Cerrar", "Resetear lista Cierre mensual"},
                     Log.AsEnumerable().Select(Function(Row) CStr(Row("Event_Desc"))).ToArray())

        Reloaded.UpdateTaskList()
        Assert.Equal(3, Reloaded.ListDetail.Count)
        Assert.True(Reloaded.DeleteTaskList(Id))
        ' Once the list is deleted, constructing it from its id throws a plain Exception.
        Assert.Throws(Of Exception)(Function() New Estuder.BusinessLayer.CLS_TaskList(Id))
    End Sub

    <Fact>
    Public Sub ModuleVariablesAreOfferedPerModuleAndNumberedByModuleWhenSeveralRun()
        ' Saves module variables for two modules in IN and OUT modes. GetModuleVars filters by
        ' module and mode, so NOMINA's OUT variable TOTAL is not offered.
        Dim Variables As New Estuder.BusinessLayer.CLS_ModuleVariablesBAL()
        Variables.Insert(New CLS_ModuleVariablesInfo() With {.ModuleName = "NOMINA", .VariableName = "PERIODO", .Description = "Periodo", .Type = "int", .Mode = "IN"})
        Variables.Insert(New CLS_ModuleVariablesInfo() With {.ModuleName = "NOMINA", .VariableName = "TOTAL", .Description = "Total", .Type = "dec", .Mode = "OUT"})
        Variables.Insert(New CLS_ModuleVariablesInfo() With {.ModuleName = "CONTA", .VariableName = "POLIZA", .Description = "Poliza", .Type = "str", .Mode = "IN"})

        Dim Inputs As DataTable = Estuder.BusinessLayer.CLS_TaskList.GetModuleVars("NOMINA", "IN")
        Assert.Equal(New String() {"PERIODO"}, Inputs.AsEnumerable().Select(Function(Row) CStr(Row("Var_Name"))).ToArray())

        ' With CONTA then NOMINA, each module's IN variable comes back with Id 1 and 2, numbered
        ' by the modules' position in the array.
        Dim Prior As DataTable = Estuder.BusinessLayer.CLS_TaskList.GetPriorModuleVars(New String() {"CONTA", "NOMINA"}, "IN")
        Assert.Equal(New Integer() {1, 2}, Prior.AsEnumerable().Select(Function(Row) CInt(Row("Id"))).ToArray())

        ' Deleting by module and variable name removes PERIODO, leaving NOMINA with no IN
        ' variable.
        Variables.Delete(New CLS_ModuleVariablesInfo() With {.ModuleName = "NOMINA", .VariableName = "PERIODO"})
        Assert.Empty(Variables.findBy(New CLS_ModuleVariablesInfo() With {.ModuleName = "NOMINA", .Mode = "IN"}))
    End Sub
End Class

<Collection("GLOBAL.CONFIG")>
Public Class CoreFoundationProjectTests
    Implements IClassFixture(Of CoreFoundationFixture)

    Private ReadOnly Db As CoreFoundationFixture

    Public Sub New(ByVal Fixture As CoreFoundationFixture)
        Db = Fixture
        Db.Open()
    End Sub

    <Fact>
    Public Sub ProductVersionIsKeptInOneRecord()
        Dim Product As New Estuder.BusinessLayer.CLS_ProductInfo()
        Dim Id As Integer = Product.Save()
        Assert.True(Id > 0)
        Assert.Equal(Id, Product.Save())
        Assert.Equal("1.0.0.0", Product.GetEntityObject().EstuderVersion)
    End Sub

    <Fact>
    Public Sub CorporateProjectsAreReadThroughTheConnectionKeptInTheConfigCorpFile()
        ' The project password is stored AES-256 encrypted. GetProject returns it decrypted as
        ' "secreto".
        SqlHelper.ExecuteNonQuery("INSERT INTO PROJECTS (PROJECTID, PROJECTCODE, PROJECTNAME, CONFIGSERVER, CONFIGDATABASE, CONFIGUSER, CONFIGPASSWORD, PASSWORDDATABASE, EBOOKDATABASE) " &
                                  "VALUES (31, 'P31', 'Planta', 'srv31', 'Estuder31', 'sa', @Password, 'Pass31', 'Ebook31')", Db.DbMinetra,
                                  New SqlParameter("@Password", CLS_Encryption.AES256_Encrypt("secreto")))
        ' Built with an empty path, the corporate configuration is saved to its default FilePath.
        ' CONFIG_CORP is then cleared, so GetProject must load the connection from that file, as
        ' the following assertion confirms.
        Dim File As New CLS_ConfigCorp(String.Empty) With {.DbMinetraServer = TestDatabase.Server, .DbMinetraUser = "sa", .DbMinetraPassword = "test",
                                                          .DbRalriRaBase = TestDatabase.DatabaseOf(Db.DbMinetra)}
        File.Save()
        Try
            [GLOBAL].CONFIG_CORP = Nothing
            Dim Project As LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo = Corp.BusinessLayer.CLS_Projects_BAL.GetProject(31)
            Assert.Equal(TestDatabase.DatabaseOf(Db.DbMinetra), [GLOBAL].CONFIG_CORP.DbRalriRaBase)
            Assert.Equal("Planta", Project.ProjectName)
            Assert.Equal("secreto", Project.EstuderPassword)
            Assert.Contains(Corp.BusinessLayer.CLS_Projects_BAL.GetProjects(), Function(P) P.ProjectCode = "P31")

            ' Connection strings built from the corporate project name its own Estuder31 and
            ' Pass31 catalogs.
            Dim Connections As CLS_Config99 = New Chk_Net.BusinessLayer.CLS_Project().GetConnectionStringsObject(Project)
            Assert.Contains("Initial Catalog=Estuder31", Connections.EstuderConnectionString)
            Assert.Contains("Initial Catalog=Pass31", Connections.PassConnectionString)
        Finally
            IO.File.Delete(File.FilePath)
            [GLOBAL].CONFIG_CORP = Nothing
        End Try
    End Sub
    <Fact>
    Public Sub CorporateConnectionIsFetchedFromDbMinetraWSAndKeptInTheConfigCorpFile()
        ' A unique serial keeps this connection record apart from other runs. The service stores
        ' the fixture's DbMinetra connection under it.
        Dim Serial As String = "CORP-" & Guid.NewGuid().ToString("N")
        Using Service As New DbMinetraWS.Service()
            Service.SaveDbMinetraConnection(Serial, 1, New DbMinetraWS.CLS_SQLConnectionInfo With {.Server = TestDatabase.Server, .UserName = "sa", .Password = "test", .Database = TestDatabase.DatabaseOf(Db.DbMinetra)})
        End Using
        Dim Previous As String = [GLOBAL].CONFIG.LicenseSerial
        Dim File As New CLS_ConfigCorp(String.Empty)
        Try
            [GLOBAL].CONFIG.LicenseSerial = Serial
            [GLOBAL].CONFIG_CORP = Nothing
            ' With CONFIG_CORP cleared, HasConnectionDbMinetra fetches the connection for the
            ' current licence serial and writes it to the configuration file, which File.Read then
            ' loads.
            Assert.True(Corp.BusinessLayer.CLS_MinetraCorpWebService_BAL.HasConnectionDbMinetra())
            File.Read()
            Assert.Equal(TestDatabase.DatabaseOf(Db.DbMinetra), File.DbRalriRaBase)
            Assert.Equal(TestDatabase.Server, File.DbMinetraServer)

            IO.File.Delete(File.FilePath)
            [GLOBAL].CONFIG_CORP = Nothing
            ' With the file deleted and a serial that has no stored connection,
            ' HasConnectionDbMinetra returns False.
            [GLOBAL].CONFIG.LicenseSerial = "CORP-UNKNOWN"
            Assert.False(Corp.BusinessLayer.CLS_MinetraCorpWebService_BAL.HasConnectionDbMinetra())
        Finally
            [GLOBAL].CONFIG.LicenseSerial = Previous
            IO.File.Delete(File.FilePath)
            [GLOBAL].CONFIG_CORP = Nothing
        End Try
    End Sub
End Class

''' <summary>
''' This class has no collection attribute and touches no [GLOBAL] state.
''' </summary>
Public Class CoreFoundationWaitFormTests
    <Fact>
    Public Sub WaitFormShowsItsCaptionAndDescriptionOnItsProgressPanel()
        Using Form As New LORVAVEX.MINETRA.CoreFoundation.WaitForm1()
            Form.SetCaption("Cargando")
            Form.SetDescription("Libros del proyecto")
            ' Single requires exactly one progress panel among the children of the form's first
            ' control. SetCaption sets both the form's Caption and the panel's Caption.
            Dim Panel As DevExpress.XtraWaitForm.ProgressPanel = Form.Controls(0).Controls.OfType(Of DevExpress.XtraWaitForm.ProgressPanel)().Single()
            Assert.Equal("Cargando", Form.Caption)
            Assert.Equal("Cargando", Panel.Caption)
            Assert.Equal("Libros del proyecto", Panel.Description)
            Assert.True(Panel.AutoHeight)
        End Using
    End Sub
End Class

''' <summary>A project whose System database holds the eBook tables (008's script), for its project variables.</summary>
Public Class CoreFoundationEBookFixture
    ''' <summary>
    ''' The field initializer creates the EBook database when xUnit builds the fixture.
    ''' </summary>
    Public ReadOnly EBook As String = TestDatabase.Create("008_LORVAVEXMINETRACoreFoundationeBO/src/Database/eBook.sql", "EBook")
End Class

<Collection("GLOBAL.CONFIG")>
Public Class CoreFoundationEnvironmentTests
    Implements IClassFixture(Of CoreFoundationFixture), IClassFixture(Of CoreFoundationEBookFixture)

    ''' <summary>
    ''' The project is opened as usual, then DbSystem is switched to the EBook database, so project
    ''' variables are read from there.
    ''' </summary>
    Public Sub New(ByVal Fixture As CoreFoundationFixture, ByVal EBook As CoreFoundationEBookFixture)
        Fixture.Open()
        [GLOBAL].CONFIG.DbSystem = TestDatabase.DatabaseOf(EBook.EBook)
    End Sub

    <Fact>
    Public Sub EnvironmentVariablesGiveTheSessionUserAndTheProjectCodeFromTheProjectVariables()
        Dim Variables As New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks.CLS_ProjectVariableBAL()
        ' The program, section and variable names of the project code are hidden strings (mb markers).
        Variables.Save(New LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks.CLS_ProjectVariableInfo() With {
            .ProgramName = "#-2026282253", .SectionName = "#-2026282253", .VariableName = "#-2026282267", .VariableType = "N", .NumeroValue = 31})

        ' The project code is the NumeroValue 31 saved above. The project name has no saved
        ' variable and comes back as Nothing. The user variable returns the signed-in login "ana".
        Dim Environment As New Common.BusinessLayer.CLS_EnvironmentVariablesBAL()
        Assert.Equal(31.0, CDbl(Environment.GetEnvironmentVariableValue(Common.EntityObjects.CLS_EnvironmentVariables.eVariable.MINETRA_ProjectCode)))
        Assert.Null(Environment.GetEnvironmentVariableValue(Common.EntityObjects.CLS_EnvironmentVariables.eVariable.MINETRA_ProjectName))
        Assert.Equal("ana", Environment.GetEnvironmentVariableValue(Common.EntityObjects.CLS_EnvironmentVariables.eVariable.Usuario))
    End Sub
End Class
