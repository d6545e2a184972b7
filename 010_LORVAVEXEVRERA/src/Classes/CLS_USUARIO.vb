Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess

Namespace Classes
    ''' <summary>
    ''' A user of the Passwords database (table usuario).
    ''' </summary>
    <Serializable()>
    Public Class CLS_USUARIO
        Public Property Id As Integer
        Public Property Login As String
        Public Property Nombre As String
        Public Property PuestoId As Integer
        Public Property Password As String
        Public Property Iniciales As String
        Public Property Nivel As Integer
        Public Property PositionCode As String = String.Empty
        Public Property GroupCode As String = String.Empty
        Public Property Codigo As String
        Public Property IdJefe As Integer

        ''' <summary>
        ''' Reads the user with this login from the open project's Passwords database; Nothing when
        ''' there is none.
        ''' </summary>
        Public Shared Function GetUsuaurioByLogin_(ByVal Login As String) As CLS_USUARIO
            Dim Table As DataTable = SqlHelper.ExecuteDatatable("SELECT USUA_ID, USUA_LOGI, USUA_NOMB, PUES_ID, USUA_PASS, USUA_INIC FROM usuario WHERE USUA_LOGI = @Login",
                                                                [GLOBAL].CONFIG.PassConnectionString, New SqlParameter("@Login", Login))
            If Table.Rows.Count = 0 Then Return Nothing
            Dim Row As DataRow = Table.Rows(0)
            Return New CLS_USUARIO() With {.Id = CInt(Row("USUA_ID")), .Login = CStr(Row("USUA_LOGI")),
                                           .Nombre = If(IsDBNull(Row("USUA_NOMB")), String.Empty, CStr(Row("USUA_NOMB"))),
                                           .PuestoId = If(IsDBNull(Row("PUES_ID")), 0, CInt(Row("PUES_ID"))),
                                           .Password = If(IsDBNull(Row("USUA_PASS")), String.Empty, CStr(Row("USUA_PASS"))),
                                           .Iniciales = If(IsDBNull(Row("USUA_INIC")), String.Empty, CStr(Row("USUA_INIC")))}
        End Function

        ''' <summary>
        ''' The initials of the user and of everyone under them (their subordinates, and theirs in
        ''' turn, by USUA_JEFE), as a list for a filter's IN (...): 'AB','CD'.
        ''' </summary>
        Public Function GetInicialesYSusSubordinados(ByVal Usuario As CLS_USUARIO) As String
            Return GetYSusSubordinados(Usuario, "USUA_INIC", Usuario.Iniciales)
        End Function

        ''' <summary>The logins of the user and of everyone under them, as GetInicialesYSusSubordinados.</summary>
        Public Function GetLoginYSusSubordinados(ByVal Usuario As CLS_USUARIO) As String
            Return GetYSusSubordinados(Usuario, "USUA_LOGI", Usuario.Login)
        End Function

        Private Shared Function GetYSusSubordinados(ByVal Usuario As CLS_USUARIO, ByVal Column As String, ByVal OwnValue As String) As String
            Dim Values As New List(Of String) From {OwnValue}
            Dim Seen As New HashSet(Of Integer) From {Usuario.Id}
            Dim Chiefs As New Queue(Of Integer)({Usuario.Id})
            While Chiefs.Count > 0
                Dim Table As DataTable = SqlHelper.ExecuteDatatable("SELECT USUA_ID, " & Column & " FROM usuario WHERE USUA_JEFE = @JefeId",
                                                                    [GLOBAL].CONFIG.PassConnectionString, New SqlParameter("@JefeId", Chiefs.Dequeue()))
                For Each Row As DataRow In Table.Rows
                    If Seen.Add(CInt(Row("USUA_ID"))) Then
                        Chiefs.Enqueue(CInt(Row("USUA_ID")))
                        If Not IsDBNull(Row(Column)) Then Values.Add(CStr(Row(Column)))
                    End If
                Next
            End While
            Return String.Join(",", Values.ConvertAll(Function(Value) "'" & If(Value, String.Empty).Replace("'", "''") & "'"))
        End Function

        ''' <summary>The user with the lowest id in the project's Passwords database, or Nothing when there is none.</summary>
        Public Shared Function GetFirstUser() As CLS_USUARIO
            Dim Login As Object = SqlHelper.ExecuteScalar("SELECT TOP 1 USUA_LOGI FROM usuario ORDER BY USUA_ID", [GLOBAL].CONFIG.PassConnectionString)
            If Login Is Nothing OrElse IsDBNull(Login) Then Return Nothing
            Return GetUsuaurioByLogin_(CStr(Login))
        End Function

        ' The users of a project's Passwords database as the migration to the corporate DbMinetra
        ' reads them, and their import there.

        ''' <summary>The user's group in DbMinetra, set before ImportToDbMinetra.</summary>
        Public Property GroupId As Integer
        ''' <summary>The user's position (puesto) in DbMinetra, set before ImportToDbMinetra.</summary>
        Public Property Puesto As Integer
        Public Property Email As String = String.Empty

        ''' <summary>
        ''' The users of a project's Passwords database: Id and IdMinetra (the user's id there),
        ''' Usuario (login), Nombre, Iniciales, Password, Email (from the DORVOVIK USUARIOS row of the
        ''' same login), PUES_ID and Puesto (the position's name), Nivel, and Descripcion (the name of
        ''' the user's first group).
        ''' </summary>
        Public Shared Function GetAllUsuario_(ByVal ConnectionString As String) As DataTable
            Return SqlHelper.ExecuteDatatable("SELECT u.USUA_ID AS Id, u.USUA_LOGI AS Usuario, u.USUA_NOMB AS Nombre, u.USUA_INIC AS Iniciales, u.USUA_PASS AS Password, " &
                                              "ISNULL(x.EMAIL, '') AS Email, u.PUES_ID, p.PUES_NOMB AS Puesto, p.NIVEL AS Nivel, " &
                                              "(SELECT MIN(r.GROU_NOMB) FROM REL_GROUP_USER g JOIN ROLES r ON r.GROU_ID = g.Group_Id WHERE g.User_Id = u.USUA_ID) AS Descripcion, " &
                                              "u.USUA_ID AS IdMinetra " &
                                              "FROM usuario u LEFT JOIN PUESTOS p ON p.PUES_ID = u.PUES_ID LEFT JOIN USUARIOS x ON x.LOGIN = u.USUA_LOGI ORDER BY u.USUA_ID", ConnectionString)
        End Function

        ''' <summary>The users of the corporate DbMinetra: Id, Usuario, Nombre, Iniciales, Email, PUES_ID.</summary>
        Public Shared Function GetAllUsuarioDbMinetra(ByVal ConnectionString As String) As DataTable
            Return SqlHelper.ExecuteDatatable("SELECT USUA_ID AS Id, USUA_LOGI AS Usuario, USUA_NOMB AS Nombre, USUA_INIC AS Iniciales, ISNULL(EMAIL, '') AS Email, PUES_ID " &
                                              "FROM usuario ORDER BY USUA_ID", ConnectionString)
        End Function

        ''' <summary>The user of a row of GetAllUsuario_.</summary>
        Public Shared Function GetEntityObject(ByVal Row As DataRow) As CLS_USUARIO
            Dim Text = Function(Column As String) As String
                           Return If(Row.Table.Columns.Contains(Column) AndAlso Not IsDBNull(Row(Column)), CStr(Row(Column)), String.Empty)
                       End Function
            Dim Number = Function(Column As String) As Integer
                             Return If(Row.Table.Columns.Contains(Column) AndAlso IsNumeric(Row(Column)), CInt(Row(Column)), 0)
                         End Function
            Return New CLS_USUARIO() With {.Id = Number("Id"), .Login = Text("Usuario"), .Nombre = Text("Nombre"), .Iniciales = Text("Iniciales"),
                                           .Password = Text("Password"), .Email = Text("Email"), .PuestoId = Number("PUES_ID"), .Puesto = Number("PUES_ID"),
                                           .Nivel = Number("Nivel")}
        End Function

        ''' <summary>
        ''' Writes the user into the corporate DbMinetra (GLOBAL.CONFIG_CORP) under the licence, in
        ''' its group (GroupId) and position (Puesto); a login already there keeps its row. The
        ''' relation row is the user's membership in its project's group (GetAllRelations), whose
        ''' initials the user takes when it has none. Returns the user's id in DbMinetra.
        ''' </summary>
        Public Function ImportToDbMinetra(ByVal Relation As DataRow, ByVal LicenseSerial As String) As Integer
            Dim Cs As String = [GLOBAL].CONFIG_CORP.DbMinetraConnectionString
            If String.IsNullOrEmpty(Me.Iniciales) AndAlso Relation IsNot Nothing AndAlso Relation.Table.Columns.Contains("GrupoIniciales") AndAlso Not IsDBNull(Relation("GrupoIniciales")) Then
                Me.Iniciales = CStr(Relation("GrupoIniciales"))
            End If
            Dim Existing As Object = SqlHelper.ExecuteScalar("SELECT USUA_ID FROM usuario WHERE USUA_LOGI = @Login", Cs, New SqlParameter("@Login", Me.Login))
            Dim UserId As Integer
            If Existing IsNot Nothing AndAlso Not IsDBNull(Existing) Then
                UserId = CInt(Existing)
            Else
                UserId = CInt(SqlHelper.ExecuteScalar("INSERT INTO usuario (USUA_LOGI, USUA_NOMB, USUA_INIC, USUA_PASS, PUES_ID, NIVEL, EMAIL, LICENSESERIAL) " &
                                                      "VALUES (@Login, @Name, @Initials, @Password, @Puesto, @Nivel, @Email, @Serial); SELECT SCOPE_IDENTITY()", Cs,
                                                      New SqlParameter("@Login", Me.Login), New SqlParameter("@Name", If(Me.Nombre, String.Empty)),
                                                      New SqlParameter("@Initials", If(Me.Iniciales, String.Empty)), New SqlParameter("@Password", If(Me.Password, String.Empty)),
                                                      New SqlParameter("@Puesto", Me.Puesto), New SqlParameter("@Nivel", Me.Nivel),
                                                      New SqlParameter("@Email", If(Me.Email, String.Empty)), New SqlParameter("@Serial", If(LicenseSerial, String.Empty))))
            End If
            If Me.GroupId > 0 AndAlso SqlHelper.ExecuteScalar("SELECT COUNT(*) FROM REL_GROUP_USER WHERE Group_Id = @Group AND User_Id = @User", Cs,
                                                               New SqlParameter("@Group", Me.GroupId), New SqlParameter("@User", UserId)) = 0 Then
                SqlHelper.ExecuteNonQuery("INSERT INTO REL_GROUP_USER (Group_Id, User_Id) VALUES (@Group, @User)", Cs, New SqlParameter("@Group", Me.GroupId), New SqlParameter("@User", UserId))
            End If
            Return UserId
        End Function
    End Class
End Namespace
