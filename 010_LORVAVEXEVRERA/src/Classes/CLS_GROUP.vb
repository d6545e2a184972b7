Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess

Namespace Classes
    ''' <summary>
    ''' The user groups (roles) of the Passwords database: table ROLES, with the users' membership in
    ''' REL_GROUP_USER.
    ''' </summary>
    Public Class CLS_GROUP
        Public Property Id As Integer
        Public Property GroupCode As String = String.Empty
        Public Property Description As String = String.Empty

        ''' <summary>The ids of the groups the user belongs to.</summary>
        Public Shared Function GroupsIdsByUserId(ByVal UserId As Integer) As List(Of Integer)
            Dim Table As DataTable = SqlHelper.ExecuteDatatable("SELECT Group_Id FROM REL_GROUP_USER WHERE User_Id = @UserId",
                                                                [GLOBAL].CONFIG.PassConnectionString, New SqlParameter("@UserId", UserId))
            Return Table.AsEnumerable().Select(Function(Row) CInt(Row("Group_Id"))).ToList()
        End Function

        ' The groups (ROLES) of a project's Passwords database or of the corporate DbMinetra, as the
        ' migration reads and writes them.

        ''' <summary>
        ''' The groups of the database: Id, GroupCode, Descripcion (the name), IdinTable (the name,
        ''' which users' Descripcion refers to) and EstudiosId (0: groups are not kept per project).
        ''' </summary>
        Public Shared Function GetAllGroups(ByVal ConnectionString As String) As DataTable
            Return SqlHelper.ExecuteDatatable("SELECT GROU_ID AS Id, GroupCode, GROU_NOMB AS Descripcion, GROU_NOMB AS IdinTable, 0 AS EstudiosId FROM ROLES ORDER BY GROU_ID", ConnectionString)
        End Function

        ''' <summary>
        ''' The users' memberships in the project's groups: IdinTable (the user's id), GrupoIniciales
        ''' (the user's initials), GrupoIdinTable (the group's id) and DepartamentoIdinTable (the
        ''' group's code).
        ''' </summary>
        Public Shared Function GetAllRelations(ByVal ConnectionString As String) As DataTable
            Return SqlHelper.ExecuteDatatable("SELECT g.User_Id AS IdinTable, u.USUA_INIC AS GrupoIniciales, g.Group_Id AS GrupoIdinTable, r.GroupCode AS DepartamentoIdinTable " &
                                              "FROM REL_GROUP_USER g JOIN usuario u ON u.USUA_ID = g.User_Id JOIN ROLES r ON r.GROU_ID = g.Group_Id ORDER BY g.User_Id, g.Group_Id", ConnectionString)
        End Function

        ''' <summary>The group of a row of GetAllGroups.</summary>
        Public Shared Function GetEntityObject(ByVal Row As DataRow) As CLS_GROUP
            Return New CLS_GROUP() With {.Id = If(IsNumeric(Row("Id")), CInt(Row("Id")), 0),
                                         .GroupCode = If(IsDBNull(Row("GroupCode")), String.Empty, CStr(Row("GroupCode"))),
                                         .Description = If(IsDBNull(Row("Descripcion")), String.Empty, CStr(Row("Descripcion")))}
        End Function

        ''' <summary>
        ''' Writes the group of a project into the corporate DbMinetra (GLOBAL.CONFIG_CORP) under the
        ''' licence; a group of the same name there is the same group. Returns its id there.
        ''' </summary>
        Public Function SaveInDbMinetra(ByVal ProjectId As Integer, ByVal LicenseSerial As String) As Integer
            Dim Cs As String = [GLOBAL].CONFIG_CORP.DbMinetraConnectionString
            Dim Existing As Object = SqlHelper.ExecuteScalar("SELECT GROU_ID FROM ROLES WHERE GROU_NOMB = @Name", Cs, New SqlParameter("@Name", Me.Description))
            If Existing IsNot Nothing AndAlso Not IsDBNull(Existing) Then Return CInt(Existing)
            Return CInt(SqlHelper.ExecuteScalar("INSERT INTO ROLES (GroupCode, GROU_NOMB, PROJECTID, LICENSESERIAL) VALUES (@Code, @Name, @Project, @Serial); SELECT SCOPE_IDENTITY()", Cs,
                                                New SqlParameter("@Code", Me.GroupCode), New SqlParameter("@Name", Me.Description),
                                                New SqlParameter("@Project", ProjectId), New SqlParameter("@Serial", If(LicenseSerial, String.Empty))))
        End Function
    End Class
End Namespace
