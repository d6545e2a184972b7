Imports LORVAVEX.EVRERA.Classes
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer

Namespace Corp.DataLayer
    ''' <summary>
    ''' The users of the corporate DbMinetra (table usuario, with their groups in REL_GROUP_USER and
    ''' ROLES).
    ''' </summary>
    Public NotInheritable Class CLS_User_DAL
        ''' <summary>
        ''' The constructor is private, so the class is never instantiated and is used only through
        ''' its shared members.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Every lookup in this class appends its own WHERE and ORDER BY to this query. The
        ''' correlated subquery returns the smallest GroupCode among the user's roles, so a user in
        ''' several groups still yields one row, and a user in none gets a NULL GroupCode.
        ''' </summary>
        Private Const UserSQL As String = "SELECT U.USUA_ID, U.USUA_LOGI, U.USUA_NOMB, U.USUA_INIC, U.PUES_ID, U.PUES_CODI, U.NIVEL, U.CODIGO, U.USUA_JEFE, " &
                                          "(SELECT MIN(R.GroupCode) FROM REL_GROUP_USER G INNER JOIN ROLES R ON R.GROU_ID = G.Group_Id WHERE G.User_Id = U.USUA_ID) AS GroupCode " &
                                          "FROM usuario U"

        Private Shared Function ToUser(ByVal Row As DataRow) As CLS_USUARIO
            If Row Is Nothing Then Return Nothing
            ' The column names read here must match the aliases selected in UserSQL; renaming a
            ' column in one place means renaming it in the other.
            Return New CLS_USUARIO() With {
                .Id = DB.Int(Row, "USUA_ID"), .Login = DB.Str(Row, "USUA_LOGI"), .Nombre = DB.Str(Row, "USUA_NOMB"), .Iniciales = DB.Str(Row, "USUA_INIC"),
                .PuestoId = DB.Int(Row, "PUES_ID"), .PositionCode = DB.Str(Row, "PUES_CODI"), .Nivel = DB.Int(Row, "NIVEL"), .Codigo = DB.Str(Row, "CODIGO"),
                .IdJefe = DB.Int(Row, "USUA_JEFE"), .GroupCode = DB.Str(Row, "GroupCode")}
        End Function

        Public Shared Function GetAllUsers() As DataTable
            Return DB.Table(UserSQL & " ORDER BY U.USUA_LOGI", DB.CorpConnectionString())
        End Function

        Public Shared Function GetUserByLogin(ByVal Login As String) As CLS_USUARIO
            ' A Nothing row becomes a Nothing user through ToUser. If several users share a login,
            ' only the first row the query returns is used, and the query sets no order.
            Return ToUser(DB.FirstRow(UserSQL & " WHERE U.USUA_LOGI = @Login", DB.CorpConnectionString(), DB.P("@Login", Login)))
        End Function

        Public Shared Function GetUserByInitials(ByVal Initials As String) As CLS_USUARIO
            Return ToUser(DB.FirstRow(UserSQL & " WHERE U.USUA_INIC = @Initials", DB.CorpConnectionString(), DB.P("@Initials", Initials)))
        End Function

        Public Shared Function GetUsersByGroup(ByVal GroupCode As String) As List(Of CLS_USUARIO)
            Dim Result As New List(Of CLS_USUARIO)
            ' This filters on membership in the requested group rather than on the MIN subquery. A
            ' user in groups A and B is therefore found when asking for B, even though UserSQL
            ' reports A.
            For Each Row As DataRow In DB.Table(UserSQL & " WHERE U.USUA_ID IN (SELECT G.User_Id FROM REL_GROUP_USER G INNER JOIN ROLES R ON R.GROU_ID = G.Group_Id " &
                                                "WHERE R.GroupCode = @Group) ORDER BY U.USUA_LOGI", DB.CorpConnectionString(), DB.P("@Group", GroupCode)).Rows
                Dim User As CLS_USUARIO = ToUser(Row)
                ' The reported group is overwritten with the requested one, so every returned user
                ' shows the group it was found by.
                User.GroupCode = GroupCode
                Result.Add(User)
            Next
            Return Result
        End Function
    End Class
End Namespace
