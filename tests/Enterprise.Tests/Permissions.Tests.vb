Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.Classes
Imports LORVAVEX.EVRERA.DataAccess

''' <summary>
''' A Passwords database on the SQL Server stand-in with one system (SIS1, permissions 1 to 6), a
''' user "ana" in position 10 and group G1, and a user "nadie" with nothing.
''' </summary>
Public Class PasswordsFixture
    ''' <summary>
    ''' Connection string of the Passwords database built from the script. Tests hand it to raw SQL
    ''' and to GetPermissionsTable, and the test class points the global config at the database it
    ''' names.
    ''' </summary>
    Public ReadOnly Connection As String
    ''' <summary>
    ''' Identity of the SIS1 row. Some permission calls take this number and others take the code
    ''' "SIS1", so tests carry both.
    ''' </summary>
    Public ReadOnly SystemId As Integer
    Public ReadOnly AnaId As Integer
    Public ReadOnly NadieId As Integer
    Public ReadOnly GroupId As Integer

    ''' <summary>
    ''' xUnit builds a class fixture once and shares it with every test of the class, so rows
    ''' written by one test are still there in the next, and each test re-saves what it later reads.
    ''' The system must exist before its POPE_SIST rows, and both ana and the group must exist
    ''' before the link row.
    ''' </summary>
    Public Sub New()
        Connection = TestDatabase.Create("003_LORVAVEXMINETRACoreFoundation/src/Database/Passwords.sql", "Passwords")
        ' ExecuteScalar returns SCOPE_IDENTITY as a Decimal, hence CInt.
        SystemId = CInt(SqlHelper.ExecuteScalar("INSERT INTO SISTEMA (SIST_CODI, SIST_NOMB) VALUES (@Code, @Name); SELECT SCOPE_IDENTITY()",
                                                Connection, New SqlParameter("@Code", "SIS1"), New SqlParameter("@Name", "Sistema uno")))
        ' Adds permission values 1 to 6 for SIS1, each row carrying both the system id and its
        ' code. Every flag the tests grant lies in this range.
        For Permission As Integer = 1 To 6
            SqlHelper.ExecuteNonQuery("INSERT INTO POPE_SIST (SIST_ID, SIST_CODI, POPE_VALO) VALUES (@Id, @Code, @Value)", Connection,
                                      New SqlParameter("@Id", SystemId), New SqlParameter("@Code", "SIS1"), New SqlParameter("@Value", Permission))
        Next
        ' Tests pass these same position numbers straight to the position calls, e.g.
        ' SetPermisosPuesto_(10) and GetAllPerms_(…, 20, 0).
        AnaId = AddUser("ana", 10)
        NadieId = AddUser("nadie", 20)
        GroupId = CInt(SqlHelper.ExecuteScalar("INSERT INTO ROLES (GroupCode, GROU_NOMB) VALUES (@Code, @Name); SELECT @@IDENTITY",
                                               Connection, New SqlParameter("@Code", "G1"), New SqlParameter("@Name", "Grupo uno")))
        ' Only ana joins G1. nadie is in no group, which is why tests pass group 0 for that user.
        SqlHelper.ExecuteNonQuery("INSERT INTO REL_GROUP_USER (Group_Id, User_Id) VALUES (@Group, @User)", Connection,
                                  New SqlParameter("@Group", GroupId), New SqlParameter("@User", AnaId))
    End Sub

    ''' <summary>
    ''' Inserts a user whose name is the login upper-cased ("ana" gives "ANA") in the given
    ''' position, and returns its new identity.
    ''' </summary>
    Private Function AddUser(ByVal Login As String, ByVal Position As Integer) As Integer
        Return CInt(SqlHelper.ExecuteScalar("INSERT INTO usuario (USUA_LOGI, USUA_NOMB, PUES_ID) VALUES (@Login, @Name, @Position); SELECT SCOPE_IDENTITY()",
                                            Connection, New SqlParameter("@Login", Login), New SqlParameter("@Name", Login.ToUpper()),
                                            New SqlParameter("@Position", Position)))
    End Function
End Class

''' <summary>Tests that set GLOBAL.CONFIG run one at a time.</summary>
<CollectionDefinition("GLOBAL.CONFIG")>
Public Class GlobalConfigCollection
End Class

''' <summary>EVRERA's permission jobs (CLS_PERMISOS, CLS_ITEM_PERMITS) on the SQL Server stand-in.</summary>
<Collection("GLOBAL.CONFIG")>
Public Class PermissionsTests
    Implements IClassFixture(Of PasswordsFixture)

    Private ReadOnly Db As PasswordsFixture

    ''' <summary>
    ''' xUnit makes a new instance for every test, so the global config is pointed at this fixture's
    ''' database before each one. The GLOBAL.CONFIG collection keeps other classes that change it
    ''' from running at the same time.
    ''' </summary>
    Public Sub New(ByVal Fixture As PasswordsFixture)
        Db = Fixture
        TestDatabase.UseConfig(TestDatabase.DatabaseOf(Fixture.Connection))
    End Sub

    ''' <summary>
    ''' Checks indices 0 to 100 (Range(0, 101) yields 101 values) and joins the granted ones in
    ''' ascending order. For example, flags 2, 4 and 5 give "2,4,5", and nothing granted gives "".
    ''' </summary>
    Private Shared Function Flags(ByVal Permisos As CLS_PERMISOS) As String
        Return String.Join(",", Enumerable.Range(0, 101).Where(Function(i) Permisos(i)))
    End Function

    ''' <summary>
    ''' With no arguments the result grants nothing, which tests use to clear a position or group.
    ''' </summary>
    Private Shared Function NewPermisos(ByVal ParamArray Granted() As Integer) As CLS_PERMISOS
        Dim Permisos As New CLS_PERMISOS()
        For Each i As Integer In Granted
            Permisos(i) = True
        Next
        Return Permisos
    End Function

    <Fact>
    Public Sub UserPositionAndGroupFlags_AreSavedPerSystem_AndASecondSaveReplacesTheFirst()
        Dim User As CLS_PERMISOS = NewPermisos(1, 3)
        User.Save(Db.AnaId, "SIS1")
        Assert.Equal("1,3", Flags(CLS_PERMISOS.GetPermisosByUserAndSystem_(Db.SystemId, Db.AnaId)))
        ' The second Save grants only 2 and returns 1. Reading back "2" rather than "1,2,3" shows
        ' the earlier rows for ana and SIS1 are replaced, not merged.
        Assert.Equal(1, NewPermisos(2).Save(Db.AnaId, "SIS1"))
        Assert.Equal("2", Flags(CLS_PERMISOS.GetPermisosByUserAndSystem_(Db.SystemId, Db.AnaId)))

        Dim Position As CLS_PERMISOS = NewPermisos(4)
        ' SetPermisosPuesto_ and SetPermGroup_ take only the position or group id, so the system
        ' code has to be on the object first.
        Position.Sistema = "SIS1"
        Position.SetPermisosPuesto_(10)
        Assert.Equal("4", Flags(CLS_PERMISOS.GetPermisosByPuestoAndSystem_(Db.SystemId, 10)))

        Dim Group As CLS_PERMISOS = NewPermisos(5)
        Group.Sistema = "SIS1"
        Group.SetPermGroup_(Db.GroupId)
        Assert.Equal("5", Flags(CLS_PERMISOS.GetPermByGroupAndSystem_(Db.SystemId, Db.GroupId)))
    End Sub

    <Fact>
    Public Sub GlobalPermissions_JoinUserPositionAndGroup_AGroupGrantOutweighsTheUsersMissingRow()
        ' Resets all three sources, since the shared fixture may still hold rows from the first
        ' test.
        NewPermisos(2).Save(Db.AnaId, "SIS1")
        Dim Position As CLS_PERMISOS = NewPermisos(4)
        Position.Sistema = "SIS1"
        Position.SetPermisosPuesto_(10)
        Dim Group As CLS_PERMISOS = NewPermisos(5)
        Group.Sistema = "SIS1"
        Group.SetPermGroup_(Db.GroupId)

        ' Permission 5 comes as 'False' from the user's part and 'True' from the group's.
        Dim Table As DataTable = CLS_PERMISOS.GetPermissionsTable("ana", "SIS1", Db.Connection)
        ' Sorting makes the check independent of row order, with "False" sorting before "True".
        Assert.Equal({"False", "True"}, Table.Select("POPE_VALO = 5").Select(Function(r) CStr(r("ALLOW"))).OrderBy(Function(s) s).ToArray())

        Dim Global_ As CLS_PERMISOS = CLS_PERMISOS.GetGlobalPermissions("ana", "SIS1", Nothing)
        ' The expected union of user 2, position 4 and group 5: a True from any source wins over a
        ' False row for the same value.
        Assert.Equal("2,4,5", Flags(Global_))
        Assert.Equal("2,4,5", Flags(CLS_PERMISOS.GetAllPerms_(Db.SystemId, Db.AnaId, 10, Db.GroupId)))
        ' An unknown system code yields no flags, so Flags returns an empty string.
        Assert.Equal(0, Flags(CLS_PERMISOS.GetGlobalPermissions("ana", "OTRO", Nothing)).Length)
    End Sub

    <Fact>
    Public Sub GlobalPermissions_WithAMenuOptionKey_TakeTheGroupsMenuPermissions()
        NewPermisos(2).Save(Db.AnaId, "SIS1")
        ' One empty object clears both position 10 and group G1, leaving ana's own 2 as the only
        ' general flag.
        Dim NoPosition As CLS_PERMISOS = NewPermisos()
        NoPosition.Sistema = "SIS1"
        NoPosition.SetPermisosPuesto_(10)
        NoPosition.SetPermGroup_(Db.GroupId)
        Dim Menu As CLS_PERMISOS = NewPermisos(3, 6)
        ' Saving takes the system as its numeric id in text form, while the read below takes the
        ' code "SIS1". The call returns 2 for the two flags 3 and 6.
        Menu.Sistema = Db.SystemId.ToString()
        Assert.Equal(2, Menu.SaveMenuOptionPermission("OPT1", "G1"))
        Assert.Equal("3,6", Flags(CLS_PERMISOS.GetMenuOptionGroupPermissions("G1", "SIS1")))

        ' Without a default entry for the option the user's general permissions apply.
        Assert.False(CLS_PERMISOS.UseMenuOptionPermissions("ana", "OPT1"))
        Assert.Equal("2", Flags(CLS_PERMISOS.GetGlobalPermissions("ana", "SIS1", "OPT1")))

        ' Both a default row for OPT1 and a row linking ana to it are inserted before
        ' UseMenuOptionPermissions is expected to turn True.
        SqlHelper.ExecuteNonQuery("INSERT INTO DEFAULT_MENU_PERMISOS (OptionKey, GroupCode, SIST_CODI, O_PERMISSION) VALUES (@Key, @Group, @System, @Permission)",
                                  Db.Connection, New SqlParameter("@Key", "OPT1"), New SqlParameter("@Group", "G1"),
                                  New SqlParameter("@System", "SIS1"), New SqlParameter("@Permission", 1))
        SqlHelper.ExecuteNonQuery("INSERT INTO USUARIOS_MENU_PERMISOS (OptionKey, GroupCode, LogName) VALUES (@Key, @Group, @Login)",
                                  Db.Connection, New SqlParameter("@Key", "OPT1"), New SqlParameter("@Group", "G1"), New SqlParameter("@Login", "ana"))
        Try
            Assert.True(CLS_PERMISOS.UseMenuOptionPermissions("ana", "OPT1"))
            ' The option's default (1) and the group's menu permissions (3, 6); the user's own 2 is left out.
            Assert.Equal("1,3,6", Flags(CLS_PERMISOS.GetGlobalPermissions("ana", "SIS1", "OPT1")))
            ' OTRA has no default entry, so ana's general flags still apply to it.
            Assert.Equal("2", Flags(CLS_PERMISOS.GetGlobalPermissions("ana", "SIS1", "OTRA")))
        Finally
            ' Runs even when an assertion fails, so the menu rows cannot leak into later tests of
            ' the class that read OPT1.
            SqlHelper.ExecuteNonQuery("DELETE FROM DEFAULT_MENU_PERMISOS; DELETE FROM USUARIOS_MENU_PERMISOS", Db.Connection)
        End Try
    End Sub

    <Fact>
    Public Sub ALoginWithNoPermissions_GetsNone_WithOrWithoutAMenuOption()
        Assert.Equal("", Flags(CLS_PERMISOS.GetGlobalPermissions("nadie", "SIS1", Nothing)))
        Assert.Equal("", Flags(CLS_PERMISOS.GetGlobalPermissions("nadie", "SIS1", "OPT1")))
        ' nadie is in position 20 and in no group, so 0 is passed as the group id.
        Assert.Equal("", Flags(CLS_PERMISOS.GetAllPerms_(Db.SystemId, Db.NadieId, 20, 0)))
    End Sub

    <Fact>
    Public Sub ItemPermits_AreSavedAndReadPerGroup_OnlyPermittedItemsStay()
        Dim Permits As New CLS_ITEM_PERMITS() With {.Items = New List(Of CLS_ITEM_PERMITS.CLS_ITEM_INFO) From {
            New CLS_ITEM_PERMITS.CLS_ITEM_INFO() With {.Type = "1", .Code = "MENU_A", .Permit = True},
            New CLS_ITEM_PERMITS.CLS_ITEM_INFO() With {.Type = "2", .Code = "ARG_B", .Permit = True},
            New CLS_ITEM_PERMITS.CLS_ITEM_INFO() With {.Type = "1", .Code = "MENU_C", .Permit = False}}}
        ' Only the two items with Permit True are stored, so the call returns 2 and MENU_C is
        ' dropped.
        Assert.Equal(2, Permits.SavePermissions("PERF1"))
        Dim Other As New CLS_ITEM_PERMITS() With {.Items = New List(Of CLS_ITEM_PERMITS.CLS_ITEM_INFO) From {
            New CLS_ITEM_PERMITS.CLS_ITEM_INFO() With {.Type = "3", .Code = "OPC_D", .Permit = True}}}
        ' A second profile, to show that reads and re-saves of PERF1 leave PERF2 alone.
        Other.SavePermissions("PERF2")

        Dim Read As New CLS_ITEM_PERMITS() With {.Items = CLS_ITEM_PERMITS.GetMenuOptionGroupPermissions("PERF1")}
        Assert.Equal(2, Read.Items.Count)
        ' The lower-case code still matches, so the code comparison ignores case.
        Assert.True(Read.HasPermission("1", "menu_a"))
        Assert.True(Read.HasPermission("2", "ARG_B"))
        Assert.False(Read.HasPermission("1", "MENU_C"))
        ' OPC_D was saved under PERF2 and is not visible through PERF1.
        Assert.False(Read.HasPermission("3", "OPC_D"))

        Permits.Items.RemoveAt(0)
        ' Saving PERF1 again with MENU_A removed replaces its stored set.
        Permits.SavePermissions("PERF1")
        Dim Again As New CLS_ITEM_PERMITS() With {.Items = CLS_ITEM_PERMITS.GetMenuOptionGroupPermissions("PERF1")}
        Assert.False(Again.HasPermission("MENU_A"))
        Assert.True(Again.HasPermission("ARG_B"))
        Assert.Single(CLS_ITEM_PERMITS.GetMenuOptionGroupPermissions("PERF2"))
        ' Deleting first leaves luis with exactly one profile row, PERF1.
        SqlHelper.ExecuteNonQuery("DELETE FROM SEG_PERFILES WHERE CODIGO_USUARIO = 'luis'; INSERT INTO SEG_PERFILES (CODIGO_USUARIO, PERFIL_CODIGO) VALUES ('luis', 'PERF1')", Db.Connection)
        ' Looks permissions up by user through SEG_PERFILES. luis gets PERF1's items but not
        ' PERF2's, and an unknown user gets none.
        Assert.True(CLS_ITEM_PERMITS.GetMenuOptionPermissions("luis", "2", "ARG_B", Db.Connection).HasPermission("2", "ARG_B"))
        Assert.False(CLS_ITEM_PERMITS.GetMenuOptionPermissions("luis", "3", "OPC_D", Db.Connection).HasPermission("3", "OPC_D"))
        Assert.False(CLS_ITEM_PERMITS.GetMenuOptionPermissions("nobody", "2", "ARG_B", Db.Connection).HasPermission("2", "ARG_B"))
    End Sub
End Class
