' Keeps a set of numbered on/off permission flags for one system and moves them between that array
' and several SQL Server tables. The writers (Save, SavePermisos, SetPermisosPuesto_,
' SetPermGroup_, SaveMenuOptionPermission) replace the stored rows for one user, position, group
' or menu group code with one row per flag set in 0..99. The readers run a query and turn on each
' returned POPE_VALO or O_PERMISSION number in a new or accumulating instance.
' GetGlobalPermissions chooses between the menu-option query and the user/position/group query,
' depending on UseMenuOptionPermissions. Every writer puts Sistema into SIST_CODI, so Sistema must
' be set before any of them runs; overloads without a login or connection string take them from
' the [GLOBAL] configuration and current user.
Imports System.Text
Imports LORVAVEX.EVRERA.DataAccess

Namespace Classes
<Serializable()>
Public Class CLS_PERMISOS
    ''' <summary>
    ''' Declared with upper bound 100, so it has slots 0..100. The writers only persist 0..99, while
    ''' Copy copies all 101.
    ''' </summary>
    Private _PERMIT(100) As Boolean
    ''' <summary>
    ''' Holds the system code that the writers put into SIST_CODI. The static readers instead store
    ''' the numeric system id here, converted to text.
    ''' </summary>
    Private _SISTEMA As String
    ''' <summary>
    ''' Only GetPermissions, GetMenuOptionPermissions and GetMenuOptionGroupPermissions fill this,
    ''' from CLS_SISTEMA.GetSistemaId. A value of 0 or less stops them from loading any flags.
    ''' </summary>
    Private _IDSIST As Integer

    ''' <summary>
    ''' Default property, so perms(5) reads or writes flag 5. An index outside 0..100 raises
    ''' IndexOutOfRangeException; HasPermission turns that into False, and the other callers let it
    ''' propagate.
    ''' </summary>
    Default Public Property PERMIT(ByVal Index As Integer) As Boolean
        Get
            Return Me._PERMIT(Index)
        End Get
        Set(ByVal Value As Boolean)
            Me._PERMIT(Index) = Value
        End Set
    End Property

    Public Property Sistema() As String
        Get
            Return Me._SISTEMA
        End Get
        Set(ByVal Value As String)
            Me._SISTEMA = Value
        End Set
    End Property

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, e.g. O'Brien
    ''' becomes O''Brien. Nothing is returned unchanged.
    ''' </summary>
    Private Shared Function SqlText(ByVal Value As String) As String
        If Value Is Nothing Then Return Nothing
        Return Value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Sets Sistema before delegating, so the instance keeps the new system code after the call
    ''' returns.
    ''' </summary>
    Public Function Save(ByVal UserID As Integer, ByVal cSistema As String) As Integer
        Me._SISTEMA = cSistema
        Return Me.Save(UserID)
    End Function

    ''' <summary>
    ''' Deletes, then inserts: it removes every USUA_PERM row for this user and system, then inserts
    ''' one row per set flag. n holds the count from the last statement run. With flags 3 and 7 set
    ''' it deletes, inserts 3, inserts 7 and returns 1; with no flag set it returns the number of
    ''' deleted rows. The statements run one by one, so an exception partway leaves the delete and
    ''' any earlier inserts applied. It then shows a message box and returns 0.
    ''' </summary>
    Public Function Save(ByVal UserID As Integer) As Integer
        Try
            Dim n As Integer = SqlHelper.ExecuteNonQuery("DELETE FROM USUA_PERM WHERE SIST_CODI = '" & SqlText(Me.Sistema) & "' AND USUA_ID=" & UserID.ToString(), [GLOBAL].CONFIG.CONN_STRING_PASS)
            Dim i As Integer = 0
            ' The bound is 99, so flag 100 is never written.
            For i = 0 To 99
                If Me.PERMIT(i) Then
                    n = SqlHelper.ExecuteNonQuery("INSERT USUA_PERM (USUA_ID, SIST_CODI, POPE_VALO)VALUES(" & UserID.ToString & ", '" & SqlText(Me.Sistema) & "', " & i.ToString & ")", [GLOBAL].CONFIG.CONN_STRING_PASS)
                End If
            Next
            Return n
        Catch ex As Exception
            MessageBox.Show("Error al Insertar La Operacion. Error: " & ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Removes the user's rows for every system; Sistema plays no part. On an exception it shows a
    ''' message and reaches End Function, so VB returns the Integer default 0.
    ''' </summary>
    Public Function DeleteByUser(ByVal UserId As Integer) As Integer
        Try
            Dim n As Integer = SqlHelper.ExecuteNonQuery("DELETE FROM USUA_PERM WHERE USUA_ID=" & UserId.ToString, [GLOBAL].CONFIG.CONN_STRING_PASS)
            Return n
        Catch ex As Exception
            MessageBox.Show("No se han podido eliminar los Permisos del Usuario. Error: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Same delete-then-insert pattern as Save(UserID), against POST_PERM and keyed by position id
    ''' and Sistema. It returns the count from the last statement, or 0 after a reported error.
    ''' </summary>
    Public Function SetPermisosPuesto_(ByVal PuestoID As Integer) As Integer
        Try

            Dim n As Integer = SqlHelper.ExecuteNonQuery("DELETE FROM POST_PERM WHERE SIST_CODI = '" & SqlText(Me.Sistema) & "' AND PUES_ID=" & PuestoID.ToString(), [GLOBAL].CONFIG.CONN_STRING_PASS)
            Dim i As Integer = 0
            For i = 0 To 99
                If Me.PERMIT(i) Then
                    n = SqlHelper.ExecuteNonQuery("INSERT POST_PERM (PUES_ID, SIST_CODI, POPE_VALO)VALUES(" & PuestoID.ToString & ", '" & SqlText(Me.Sistema) & "', " & i.ToString & ")", [GLOBAL].CONFIG.CONN_STRING_PASS)
                End If
            Next
            Return n
        Catch ex As Exception
            MessageBox.Show("Error al insertar la operacion. Error: " & ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Same delete-then-insert pattern, against GPID_PERM and keyed by group id and Sistema.
    ''' </summary>
    Public Function SetPermGroup_(ByVal GroupID As Integer) As Integer
        Try

            Dim n As Integer = SqlHelper.ExecuteNonQuery("DELETE FROM GPID_PERM WHERE SIST_CODI = '" & SqlText(Me.Sistema) & "' AND GPID_ID=" & GroupID.ToString(), [GLOBAL].CONFIG.CONN_STRING_PASS)
            Dim i As Integer = 0
            For i = 0 To 99
                If Me.PERMIT(i) Then
                    n = SqlHelper.ExecuteNonQuery("INSERT GPID_PERM (GPID_ID, SIST_CODI, POPE_VALO)VALUES(" & GroupID.ToString & ", '" & SqlText(Me.Sistema) & "', " & i.ToString & ")", [GLOBAL].CONFIG.CONN_STRING_PASS)
                End If
            Next
            Return n
        Catch ex As Exception
            MessageBox.Show("Error al Insertar La Operacion. Error: " & ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Builds a new instance with the same Sistema and all 101 flags. _IDSIST is not carried over,
    ''' so the copy has 0 there. The result is Nothing only when the copy throws, after the message
    ''' box.
    ''' </summary>
    Public Function Copy() As CLS_PERMISOS
        Dim miPermisos As CLS_PERMISOS = Nothing
        Try
            Dim newMiPermisos As New CLS_PERMISOS()
            newMiPermisos.Sistema = Me.Sistema
            For i As Integer = 0 To 100
                newMiPermisos.PERMIT(i) = Me.PERMIT(i)
            Next
            miPermisos = newMiPermisos
        Catch ex As Exception
            MessageBox.Show("Error al Copiar Permiso. Error: " & ex.Message)
        End Try
        Return miPermisos
    End Function

    ''' <summary>
    ''' Identical to Save(UserID) except that it runs against the connection string the caller
    ''' passes in. Sistema must already hold the system code.
    ''' </summary>
    Public Function SavePermisos(ByVal UserID As Integer, ConexionStringsP As String) As Integer
        Try
            Dim n As Integer = SqlHelper.ExecuteNonQuery("DELETE FROM USUA_PERM WHERE SIST_CODI = '" & SqlText(Me.Sistema) & "' AND USUA_ID=" & UserID.ToString(), ConexionStringsP)
            Dim i As Integer = 0
            For i = 0 To 99
                If Me.PERMIT(i) Then
                    n = SqlHelper.ExecuteNonQuery("INSERT USUA_PERM (USUA_ID, SIST_CODI, POPE_VALO) VALUES (" & UserID.ToString & ", '" & SqlText(Me.Sistema) & "', " & i.ToString & ")", ConexionStringsP)
                End If
            Next
            Return n
        Catch ex As Exception
            MessageBox.Show("Error al Insertar La Operacion. Error: " & ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Any number outside 0..100 lands in the Catch, so HasPermission(-1) or HasPermission(150)
    ''' returns False instead of throwing.
    ''' </summary>
    Public Function HasPermission(ByVal Permission As Integer) As Boolean
        Try
            Dim isPermitted As Boolean = Me.PERMIT(Permission)
            Return isPermitted
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds one batch that clears this option's DEFAULT_MENU_PERMISOS and USUARIOS_MENU_PERMISOS
    ''' rows for the group, plus all of the group's MENU_PERMISOS rows in the system. It then adds
    ''' one multi-row INSERT of the set flags and sends everything in a single ExecuteNonQuery call.
    ''' Errors are rethrown with the message text instead of being shown in a message box.
    ''' </summary>
    Public Function SaveMenuOptionPermission(ByVal OptionKey As String, ByVal GroupCode As String) As Integer
        Try
            ' The key written to SIST_CODI comes from looking up Sistema through CLS_SISTEMA. If
            ' that key is blank, nothing is sent and numRes keeps its default 0.
            Dim systemCode As String = CLS_SISTEMA.GetClaveSistema(Me.Sistema)
            Dim numRes As Integer

            If Not String.IsNullOrWhiteSpace(systemCode) Then
                Dim sqlScript As New StringBuilder
                sqlScript.AppendFormat("DELETE FROM DEFAULT_MENU_PERMISOS WHERE OptionKey = '{0}' AND GroupCode = '{1}';{2}",
                                       SqlText(OptionKey), SqlText(GroupCode), Environment.NewLine)

                sqlScript.AppendFormat("DELETE FROM MENU_PERMISOS WHERE GroupCode = '{0}' AND SIST_CODI = '{1}';{2}",
                                       SqlText(GroupCode), SqlText(systemCode), Environment.NewLine)

                sqlScript.AppendFormat("DELETE FROM USUARIOS_MENU_PERMISOS WHERE OptionKey = '{0}' AND GroupCode = '{1}';{2}",
                                       SqlText(OptionKey), SqlText(GroupCode), Environment.NewLine)

                Dim sqlInsert As New StringBuilder
                For i As Integer = 0 To 99
                    If Me.PERMIT(i) Then
                        ' Adds a comma only before the second and later tuples. For flags 2 and 5
                        ' the result is ('G', 'S', 2), a newline, then ('G', 'S', 5).
                        If Not String.IsNullOrWhiteSpace(sqlInsert.ToString()) Then
                            sqlInsert.AppendFormat(",{0}", Environment.NewLine)
                        End If
                        sqlInsert.AppendFormat("('{0}', '{1}', {2})", SqlText(GroupCode), SqlText(systemCode), i.ToString)
                    End If
                Next

                ' With no flag set, the INSERT header is left out and the batch is only the three
                ' deletes, so the group ends with no MENU_PERMISOS rows for the system.
                If Not String.IsNullOrWhiteSpace(sqlInsert.ToString()) Then
                    sqlScript.AppendLine("INSERT MENU_PERMISOS(GroupCode, SIST_CODI, O_PERMISSION) VALUES")
                    sqlScript.Append(sqlInsert.ToString())
                End If

                numRes = SqlHelper.ExecuteNonQuery(sqlScript.ToString(), [GLOBAL].CONFIG.CONN_STRING_PASS)
            End If

            Return numRes
        Catch ex As Exception
            Throw New Exception(String.Format("Error al Insertar La Operación. Error: {0}", ex.Message))
        End Try
    End Function

#Region "Consulta de Permisos por Usuario"
    ''' <summary>
    ''' Reads the POPE_SIST definition rows for one permission number in one system. On error it
    ''' shows a message and returns Nothing.
    ''' </summary>
    Public Shared Function GetPermitById_(ByVal PermitId As Integer, nIDSIST As Integer) As DataTable
        Dim dt As DataTable = Nothing
        Try
            dt = DataAccess.SqlHelper.ExecuteDatatable("SELECT * FROM POPE_SIST WHERE SIST_ID = " + nIDSIST.ToString + " AND POPE_VALO = " & PermitId, [GLOBAL].CONFIG.CONN_STRING_PASS)

        Catch ex As Exception
            MessageBox.Show("Error al Consultar Permiso. Error: " & ex.Message)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' No Try here, so database errors reach the caller.
    ''' </summary>
    Public Shared Function GetAllPermisosBySystem_(nIDSIST As Integer) As DataTable
        Dim dt As DataTable = SqlHelper.ExecuteDatatable("SELECT * FROM POPE_SIST WHERE SIST_ID = " + nIDSIST.ToString, [GLOBAL].CONFIG.CONN_STRING_PASS)
        Return dt
    End Function

    ''' <summary>
    ''' Returns the user's raw USUA_PERM rows for all systems; database errors propagate.
    ''' </summary>
    Public Shared Function GetAllPermisosByUser_(nIDUSER As Integer) As DataTable
        Dim dt As DataTable = SqlHelper.ExecuteDatatable("SELECT * FROM USUA_PERM WHERE USUA_ID = " + nIDUSER.ToString, [GLOBAL].CONFIG.CONN_STRING_PASS)
        Return dt
    End Function
#End Region

#Region "Consultar Permisos"

    ''' <summary>
    ''' Merges three sources into one instance: the user's own rows, the rows of the given position,
    ''' then the rows of each group from CLS_GROUP.GroupsIdsByUserId. Flags are only ever turned on,
    ''' so the result is their union. Each query joins POPE_SIST, so only numbers defined for
    ''' nIDSIST count.
    ''' </summary>
    Public Shared Function GetAllPerms_(nIDSIST As Integer, nIDUSER As Integer, PositionId As Integer, GroupId As Integer) As CLS_PERMISOS
        Dim objPermisos As New CLS_PERMISOS
        Dim strsql As String
        'PERMISOS DEL ROL DEL USUARIO
        strsql = "SELECT USUA_PERM.POPE_VALO FROM USUA_PERM INNER JOIN POPE_SIST ON USUA_PERM.sist_codi = POPE_SIST.sist_codi " & _
                 "and USUA_PERM.POPE_VALO = POPE_SIST.POPE_VALO WHERE POPE_SIST.SIST_ID=" + nIDSIST.ToString & _
                 " AND USUA_PERM.USUA_ID=" + nIDUSER.ToString
        ' Uses the ByRef Sub overload. A failing query shows a message, and the later queries
        ' still run and add to the same instance.
        GetPermsFromSql_(strsql, nIDSIST, objPermisos)

        'PERMISOS DEL PUESTO DEL USUARIO
        strsql = "SELECT POST_PERM.POPE_VALO FROM POST_PERM INNER JOIN POPE_SIST ON POST_PERM.SIST_CODI = POPE_SIST.SIST_CODI" & _
                 " AND POST_PERM.POPE_VALO = POPE_SIST.POPE_VALO WHERE POPE_SIST.SIST_ID=" & nIDSIST.ToString & _
                 " AND POST_PERM.PUES_ID=" & PositionId
        GetPermsFromSql_(strsql, nIDSIST, objPermisos)

        'PERMISOS DE LOS GRUPOS DEL USUARIO
        Dim grupos As List(Of Integer) = CLS_GROUP.GroupsIdsByUserId(nIDUSER)

        ' A Nothing group list skips the group step; the user and position flags already loaded
        ' are kept.
        If Not grupos Is Nothing Then
            For Each grupoID As Integer In grupos
                strsql = "SELECT GPID_PERM.POPE_VALO FROM GPID_PERM INNER JOIN POPE_SIST ON GPID_PERM.sist_codi = POPE_SIST.sist_codi" & _
                         " AND GPID_PERM.POPE_VALO = POPE_SIST.POPE_VALO WHERE POPE_SIST.SIST_ID=" & nIDSIST.ToString & _
                         " AND GPID_PERM.GPID_ID=" & grupoID
                GetPermsFromSql_(strsql, nIDSIST, objPermisos)
            Next
        End If

        Return objPermisos
    End Function

    Public Shared Function GetPermisosByUserAndSystem_(nIDSIST As Integer, nIDUSER As Integer) As CLS_PERMISOS
        Return GetPermsFromSql_("SELECT USUA_PERM.POPE_VALO FROM USUA_PERM INNER JOIN POPE_SIST ON USUA_PERM.sist_codi = POPE_SIST.sist_codi and USUA_PERM.POPE_VALO = POPE_SIST.POPE_VALO WHERE POPE_SIST.SIST_ID=" + nIDSIST.ToString + " AND USUA_PERM.USUA_ID=" + nIDUSER.ToString, nIDSIST)
    End Function

    Public Shared Function GetPermisosByPuestoAndSystem_(nIDSIST As Integer, nID_PUES As Integer) As CLS_PERMISOS
        Return GetPermsFromSql_("SELECT POST_PERM.POPE_VALO FROM POST_PERM INNER JOIN POPE_SIST ON " + _
                                "POST_PERM.SIST_CODI = POPE_SIST.SIST_CODI AND POST_PERM.POPE_VALO = POPE_SIST.POPE_VALO WHERE POPE_SIST.SIST_ID=" + nIDSIST.ToString + _
                                " AND POST_PERM.PUES_ID=" + nID_PUES.ToString, nIDSIST)
    End Function

    Public Shared Function GetPermByGroupAndSystem_(nIDSIST As Integer, GroupId As Integer) As CLS_PERMISOS
        Return GetPermsFromSql_("SELECT GPID_PERM.POPE_VALO FROM GPID_PERM INNER JOIN POPE_SIST ON GPID_PERM.sist_codi = POPE_SIST.sist_codi" & _
                                " AND GPID_PERM.POPE_VALO = POPE_SIST.POPE_VALO WHERE POPE_SIST.SIST_ID=" + nIDSIST.ToString + _
                                " AND GPID_PERM.GPID_ID=" + GroupId.ToString, nIDSIST)
    End Function

    ''' <summary>
    ''' Creates a fresh instance and stores the system id in Sistema as text. Each POPE_VALO is
    ''' converted implicitly to the array index, so a value above 100 throws, and with no Try here
    ''' any exception reaches the caller.
    ''' </summary>
    Private Shared Function GetPermsFromSql_(ByVal strSQL As String, nIDSIST As Integer) As CLS_PERMISOS
        Dim dt As DataTable = SqlHelper.ExecuteDatatable(strSQL, [GLOBAL].CONFIG.CONN_STRING_PASS)
        Dim Permisos As New CLS_PERMISOS
        Permisos.Sistema = nIDSIST

        If Not dt Is Nothing Then
            For Each row As DataRow In dt.Rows
                Permisos.PERMIT(row("POPE_VALO")) = True
            Next
        End If
        Return Permisos
    End Function

    ''' <summary>
    ''' Accumulating variant: it never clears flags, so repeated calls OR their results together. It
    ''' overwrites Sistema on each call and reports errors in a message box instead of throwing.
    ''' </summary>
    Private Shared Sub GetPermsFromSql_(ByVal strSQL As String, nIDSIST As Integer, ByRef Permisos As CLS_PERMISOS)
        Try
            Dim dt As DataTable = SqlHelper.ExecuteDatatable(strSQL, [GLOBAL].CONFIG.CONN_STRING_PASS)
            Permisos.Sistema = nIDSIST
            If Not dt Is Nothing Then
                For Each row As DataRow In dt.Rows
                    Permisos.PERMIT(row("POPE_VALO")) = True
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Error al Consultar Permisos. Error :" + ex.Message)
        End Try

    End Sub

#End Region

#Region "Metodos Estaticos"
    ''' <summary>
    ''' The overloads that lack a login or connection string take them from [GLOBAL].gUsuario.Login
    ''' and [GLOBAL].CONFIG.PassConnectionString.
    ''' </summary>
    Public Shared Function GetGlobalPermissions(SystemCode As String) As CLS_PERMISOS
        Return GetGlobalPermissions([GLOBAL].gUsuario.Login, SystemCode, Nothing, [GLOBAL].CONFIG.PassConnectionString)
    End Function

    Public Shared Function GetGlobalPermissions(SystemCode As String, OptionKey As String) As CLS_PERMISOS
        Return GetGlobalPermissions([GLOBAL].gUsuario.Login, SystemCode, OptionKey, [GLOBAL].CONFIG.PassConnectionString)
    End Function

    Public Shared Function GetGlobalPermissions(UserLogin As String, SystemCode As String, OptionKey As String) As CLS_PERMISOS
        Return GetGlobalPermissions(UserLogin, SystemCode, OptionKey, [GLOBAL].CONFIG.PassConnectionString)
    End Function

    Public Shared Function GetGlobalPermissions(UserLogin As String, SystemCode As String,
                                                OptionKey As String, PassConnectionString As String) As CLS_PERMISOS
        Dim miPermisos As CLS_PERMISOS

        ' The menu-option path is taken only when an option key is given and the user qualifies
        ' for menu permissions. Otherwise the user/position/group table decides.
        If Not String.IsNullOrWhiteSpace(OptionKey) AndAlso UseMenuOptionPermissions(UserLogin, OptionKey, PassConnectionString) Then
            miPermisos = GetMenuOptionPermissions(UserLogin, SystemCode, OptionKey, PassConnectionString)
        Else
            miPermisos = GetPermissions(UserLogin, SystemCode, PassConnectionString)
        End If

        ' Guarantees callers get an instance, so a Nothing result is replaced by one with every
        ' flag False. Exceptions thrown by the menu-option methods are not caught and still
        ' propagate.
        If miPermisos Is Nothing Then
            miPermisos = New CLS_PERMISOS
        End If

        Return miPermisos
    End Function

    Public Shared Function GetPermissions(SystemCode As String) As CLS_PERMISOS
        Return GetPermissions([GLOBAL].gUsuario.Login, SystemCode, [GLOBAL].CONFIG.PassConnectionString)
    End Function

    Public Shared Function GetPermissions(UserLogin As String, SystemCode As String) As CLS_PERMISOS
        Return GetPermissions(UserLogin, SystemCode, [GLOBAL].CONFIG.PassConnectionString)
    End Function

    ''' <summary>
    ''' Resolves the system id first. When the lookup gives 0 or less, the method returns an
    ''' instance with every flag False and never queries the permission table.
    ''' </summary>
    Public Shared Function GetPermissions(UserLogin As String, SystemCode As String,
                                                PassConnectionString As String) As CLS_PERMISOS
        Dim Permisos As New CLS_PERMISOS
        Permisos._IDSIST = CLS_SISTEMA.GetSistemaId(SystemCode, PassConnectionString)

        If Permisos._IDSIST > 0 Then
            Permisos._SISTEMA = Permisos._IDSIST
            Dim dt As DataTable = GetPermissionsTable(UserLogin, SystemCode, PassConnectionString)

            If Not dt Is Nothing Then
                For Each row As DataRow In dt.Rows
                    ' ALLOW comes back as the text 'True' or 'False' and VB converts it to
                    ' Boolean. A number can appear in more than one row, e.g. 'False' from the
                    ' user part and 'True' from a position. A 'True' from any row grants it.
                    Permisos.PERMIT(row("POPE_VALO")) = Permisos.PERMIT(row("POPE_VALO")) OrElse row("ALLOW")
                Next
            End If
        End If

        Return Permisos
    End Function

    Public Shared Function GetPermissionsTable(SystemCode As String) As DataTable
        Return GetPermissionsTable([GLOBAL].gUsuario.Login, SystemCode)
    End Function

    Public Shared Function GetPermissionsTable(UserLogin As String, SystemCode As String) As DataTable
        Return GetPermissionsTable(UserLogin, SystemCode, [GLOBAL].CONFIG.PassConnectionString)
    End Function

    Public Shared Function GetPermissionsTable(UserLogin As String, SystemCode As String,
                                                PassConnectionString As String) As DataTable
        ' Builds a CTE of this login's USUA_PERM rows. Every POPE_SIST number of the system gets a
        ' row whose ALLOW is 'True' when the user holds it and 'False' otherwise.
        Dim sqlStr As New StringBuilder("WITH PermissionsUser")
        sqlStr.AppendLine()
        sqlStr.AppendLine("AS (")
        sqlStr.AppendFormat("SELECT USUA_PERM.* FROM USUA_PERM JOIN usuario ON USUA_PERM.USUA_ID = usuario.USUA_ID WHERE usuario.USUA_LOGI = '{0}'{1}", SqlText(UserLogin), Environment.NewLine)
        sqlStr.AppendLine(") ")
        sqlStr.AppendLine("SELECT POPE_SIST.POPE_VALO, CASE WHEN PermissionsUser.POPE_VALO IS NULL THEN 'False' ELSE 'True' END [ALLOW] FROM POPE_SIST")
        sqlStr.AppendLine("LEFT JOIN PermissionsUser ON POPE_SIST.POPE_VALO = PermissionsUser.POPE_VALO  AND POPE_SIST.sist_codi = PermissionsUser.sist_codi")
        sqlStr.AppendFormat("WHERE POPE_SIST.sist_codi = '{0}'{1}", SqlText(SystemCode), Environment.NewLine)
        ' UNION adds a 'True' row for each POST_PERM number of the user's position and each
        ' GPID_PERM number of the groups from fnGetGroupsRelated. These rows are not checked
        ' against POPE_SIST. UNION removes exact duplicates only, so number 4 can come back as
        ' both (4, 'False') and (4, 'True').
        sqlStr.AppendLine("UNION")
        sqlStr.AppendLine(String.Format("SELECT POST_PERM.POPE_VALO, 'True' as [ALLOW] FROM POST_PERM JOIN usuario on POST_PERM.PUES_ID = usuario.PUES_ID AND usuario.USUA_LOGI = '{0}'", SqlText(UserLogin)))
        sqlStr.AppendLine(String.Format("WHERE POST_PERM.PUES_ID = usuario.PUES_ID AND POST_PERM.sist_codi = '{0}'", SqlText(SystemCode)))
        sqlStr.AppendLine("UNION")
        sqlStr.AppendLine(String.Format("SELECT GPID_PERM.POPE_VALO, 'True' as [ALLOW] FROM dbo.fnGetGroupsRelated('{0}') as GR", SqlText(UserLogin)))
        sqlStr.AppendLine(String.Format("JOIN GPID_PERM on GR.ID = GPID_PERM.GPID_ID WHERE GPID_PERM.sist_codi = '{0}'", SqlText(SystemCode)))

        Dim dt As DataTable = SqlHelper.ExecuteDatatable(sqlStr.ToString(), PassConnectionString)
        Return dt
    End Function
#End Region

#Region "Menu Permisos"
    Public Shared Function GetMenuOptionPermissions(SystemCode As String, OptionKey As String) As CLS_PERMISOS
        Return GetMenuOptionPermissions([GLOBAL].gUsuario.Login, SystemCode, OptionKey)
    End Function

    Public Shared Function GetMenuOptionPermissions(UserLogin As String, SystemCode As String, OptionKey As String) As CLS_PERMISOS
        Return GetMenuOptionPermissions(UserLogin, SystemCode, OptionKey, [GLOBAL].CONFIG.PassConnectionString)
    End Function

    ''' <summary>
    ''' Same shape as GetPermissions, but ALLOW is assigned instead of ORed. When the system id
    ''' lookup gives 0 or less, the method returns an instance with every flag False.
    ''' </summary>
    Public Shared Function GetMenuOptionPermissions(UserLogin As String, SystemCode As String,
                                                    OptionKey As String, PassConnectionString As String) As CLS_PERMISOS
        Dim Permisos As New CLS_PERMISOS
        Permisos._IDSIST = CLS_SISTEMA.GetSistemaId(SystemCode, PassConnectionString)

        If Permisos._IDSIST > 0 Then
            Permisos._SISTEMA = Permisos._IDSIST
            Dim dt As DataTable = GetMenuOptionPermissionsTable(UserLogin, SystemCode, OptionKey, PassConnectionString)

            If Not dt Is Nothing Then
                For Each row As DataRow In dt.Rows
                    ' Plain assignment is enough here. The query's 'True'-only menu branch yields
                    ' rows only when the option key is registered in DEFAULT_MENU_PERMISOS for the
                    ' system, while the POPE_SIST branch yields rows only when it is not. So a
                    ' single call never mixes the two sources for a number.
                    Permisos.PERMIT(row("POPE_VALO")) = row("ALLOW")
                Next
            End If
        End If

        Return Permisos
    End Function

    Public Shared Function GetMenuOptionPermissionsTable(SystemCode As String, OptionKey As String)
        Return GetMenuOptionPermissionsTable([GLOBAL].gUsuario.Login, SystemCode, OptionKey)
    End Function

    Public Shared Function GetMenuOptionPermissionsTable(UserLogin As String, SystemCode As String, OptionKey As String)
        Return GetMenuOptionPermissionsTable(UserLogin, SystemCode, OptionKey, [GLOBAL].CONFIG.PassConnectionString)
    End Function

    ''' <summary>
    ''' Declared without a return type, so callers receive an Object holding the DataTable. Errors
    ''' are rethrown with the message in the text.
    ''' </summary>
    Public Shared Function GetMenuOptionPermissionsTable(UserLogin As String, SystemCode As String,
                                                         OptionKey As String, PassConnectionString As String)
        Try
            Dim sqlStr As New StringBuilder
            ' Values are quote-doubled into T-SQL variables. Because of VARCHAR(30) and
            ' VARCHAR(8), a longer login or system code is truncated when it is assigned.
            sqlStr.AppendLine(String.Format("DECLARE @UserLogin VARCHAR(30) = '{0}'", SqlText(UserLogin)))
            sqlStr.AppendLine(String.Format("DECLARE @SystemCode VARCHAR(8) = '{0}'", SqlText(SystemCode)))
            sqlStr.AppendLine(String.Format("DECLARE @OptionKey VARCHAR(MAX) = '{0}'", SqlText(OptionKey)))

            sqlStr.AppendLine("WITH PermissionsUser ")
            sqlStr.AppendLine("AS ( ")
            ' Limits the user's own rows to this system, so the LEFT JOIN at 437 matches only
            ' numbers held in this system.
            sqlStr.AppendLine("	SELECT USUA_PERM.* FROM USUA_PERM JOIN usuario ON USUA_PERM.USUA_ID = usuario.USUA_ID")
            sqlStr.AppendLine("	WHERE usuario.USUA_LOGI = @UserLogin AND USUA_PERM.[sist_codi] = @SystemCode")
            sqlStr.AppendLine("), PermissionsMenu ")
            sqlStr.AppendLine("AS ( ")
            ' First menu source: permission numbers of this option's default groups that
            ' USUARIOS_MENU_PERMISOS links to the login.
            sqlStr.AppendLine("	SELECT DEFAULT_MENU_PERMISOS.O_PERMISSION [POPE_VALO] , 'True' as ALLOW FROM DEFAULT_MENU_PERMISOS")
            sqlStr.AppendLine("	JOIN USUARIOS_MENU_PERMISOS ON DEFAULT_MENU_PERMISOS.GroupCode = USUARIOS_MENU_PERMISOS.GroupCode")
            sqlStr.AppendLine("	WHERE USUARIOS_MENU_PERMISOS.LogName = @UserLogin")
            sqlStr.AppendLine("	AND DEFAULT_MENU_PERMISOS.OptionKey = @OptionKey")
            sqlStr.AppendLine("	AND DEFAULT_MENU_PERMISOS.SIST_CODI = @SystemCode")
            sqlStr.AppendLine("	UNION")
            ' Second menu source: MENU_PERMISOS numbers of groups that are both defaults for this
            ' option and among the role group codes of the user's related groups.
            sqlStr.AppendLine("	SELECT MP.O_PERMISSION [POPE_VALO], 'True' as ALLOW FROM MENU_PERMISOS as MP")
            sqlStr.AppendLine("	LEFT JOIN PermissionsUser as PU ON PU.[POPE_VALO] = MP.O_PERMISSION")
            sqlStr.AppendLine("	WHERE  MP.SIST_CODI = @SystemCode")
            sqlStr.AppendLine("	AND MP.GroupCode IN (SELECT GroupCode from dbo.DEFAULT_MENU_PERMISOS WHERE OptionKey = @OptionKey AND SIST_CODI = @SystemCode)")
            sqlStr.AppendLine("	AND MP.GroupCode IN (SELECT DISTINCT R.GroupCode FROM dbo.fnGetGroupsRelated(@UserLogin) as GR")
            sqlStr.AppendLine("						 JOIN dbo.ROLES as R ON GR.ID = R.[GROU_ID])")
            sqlStr.AppendLine("), MenuPermisos ")
            sqlStr.AppendLine("AS ( ")
            sqlStr.AppendLine("	SELECT * FROM PermissionsMenu ")
            ' Drops menu rows whose permission number is NULL, since they could not index the flag
            ' array.
            sqlStr.AppendLine("	WHERE POPE_VALO IS NOT NULL")
            sqlStr.AppendLine("	UNION")
            sqlStr.AppendLine("	SELECT POPE_SIST.POPE_VALO, CASE WHEN PU.POPE_VALO IS NULL THEN 'False' ELSE 'True' END [ALLOW] FROM POPE_SIST")
            sqlStr.AppendLine("	LEFT JOIN PermissionsUser as PU ON POPE_SIST.POPE_VALO = PU.POPE_VALO  AND POPE_SIST.sist_codi = PU.sist_codi")
            sqlStr.AppendLine("	WHERE POPE_SIST.sist_codi = @SystemCode")
            ' The POPE_SIST fallback applies only when the option key has no default groups in
            ' this system. An option with, for example, zero matching groups for the user
            ' therefore yields no rows, and every flag stays False.
            sqlStr.AppendLine("	AND @OptionKey NOT IN (SELECT OptionKey from dbo.DEFAULT_MENU_PERMISOS WHERE SIST_CODI = @SystemCode)")
            sqlStr.AppendLine(")")
            sqlStr.AppendLine("SELECT * FROM MenuPermisos")

            Dim dt As DataTable = SqlHelper.ExecuteDatatable(sqlStr.ToString(), PassConnectionString)
            Return dt
        Catch ex As Exception
            Throw New Exception(String.Format("Error al Consultar Los Permisos. Details: {0}", ex.Message))
        End Try
    End Function

    Public Shared Function GetMenuOptionGroupPermissions(GroupCode As String, SystemCode As String) As CLS_PERMISOS
        Return GetMenuOptionGroupPermissions(GroupCode, SystemCode, [GLOBAL].CONFIG.PassConnectionString)
    End Function

    ''' <summary>
    ''' Reads the MENU_PERMISOS numbers stored for one group code and system, the table
    ''' SaveMenuOptionPermission writes. When the system id lookup gives 0 or less, it returns an
    ''' instance with every flag False.
    ''' </summary>
    Public Shared Function GetMenuOptionGroupPermissions(GroupCode As String, SystemCode As String,
                                                         PassConnectionString As String) As CLS_PERMISOS
        Try
            Dim Permisos As New CLS_PERMISOS
            Permisos._IDSIST = CLS_SISTEMA.GetSistemaId(SystemCode, PassConnectionString)

            If Permisos._IDSIST > 0 Then
                Permisos._SISTEMA = Permisos._IDSIST
                Dim sqlStr As New System.Text.StringBuilder
                sqlStr.AppendFormat("SELECT MENU_PERMISOS.O_PERMISSION FROM MENU_PERMISOS WHERE GroupCode = '{0}' AND SIST_CODI = '{1}'",
                                               SqlText(GroupCode), SqlText(SystemCode))
                Dim dt As DataTable = SqlHelper.ExecuteDatatable(sqlStr.ToString(), PassConnectionString)

                If Not dt Is Nothing Then
                    For Each row As DataRow In dt.Rows
                        Permisos.PERMIT(row("O_PERMISSION")) = True
                    Next
                End If
            End If
            Return Permisos
        Catch ex As Exception
            Throw New Exception(String.Format("Error al Consultar Los Permisos. Details: {0}", ex.Message))
        End Try
    End Function

    Public Shared Function UseMenuOptionPermissions(OptionKey As String) As Boolean
        Return UseMenuOptionPermissions([GLOBAL].gUsuario.Login, OptionKey)
    End Function

    Public Shared Function UseMenuOptionPermissions(UserLogin As String, OptionKey As String) As Boolean
        Return UseMenuOptionPermissions(UserLogin, OptionKey, [GLOBAL].CONFIG.PassConnectionString)
    End Function

    ''' <summary>
    ''' Returns True when the batch finds at least one row. That happens either when this option's
    ''' default groups are linked to the login, or when some O_PERMISSION number appears more than
    ''' once across MENU_PERMISOS of the user's related role groups.
    ''' </summary>
    Public Shared Function UseMenuOptionPermissions(UserLogin As String, OptionKey As String,
                                                    PassConnectionString As String) As Boolean
        Try
            Dim sqlStr As New StringBuilder
            sqlStr.AppendLine(String.Format("DECLARE @UserLogin VARCHAR(30) = '{0}'", SqlText(UserLogin)))
            sqlStr.AppendLine(String.Format("DECLARE @OptionKey VARCHAR(MAX) = '{0}'", SqlText(OptionKey)))
            sqlStr.AppendLine("SELECT CAST(CASE WHEN COUNT(*) > 0 THEN 1 ELSE 0 END AS BIT) as [USE_MENU_PERMISSION] FROM (")
            sqlStr.AppendLine("SELECT DEFAULT_MENU_PERMISOS.O_PERMISSION [POPE_VALO]  FROM DEFAULT_MENU_PERMISOS")
            sqlStr.AppendLine("JOIN USUARIOS_MENU_PERMISOS ON DEFAULT_MENU_PERMISOS.GroupCode = USUARIOS_MENU_PERMISOS.GroupCode")
            sqlStr.AppendLine("WHERE USUARIOS_MENU_PERMISOS.LogName = @UserLogin")
            sqlStr.AppendLine("AND DEFAULT_MENU_PERMISOS.OptionKey = @OptionKey")
            sqlStr.AppendLine("UNION")
            sqlStr.AppendLine(" SELECT O_PERMISSION [POPE_VALO] FROM (")
            ' COUNT over the partition counts rows sharing a number. If groups A and B both hold
            ' number 3, Amount is 2 and 3 qualifies. This branch does not read @OptionKey, so such
            ' a user gets True for any non-blank option key.
            sqlStr.AppendLine("  SELECT MENU_PERMISOS.O_PERMISSION, COUNT(*) OVER (PARTITION BY MENU_PERMISOS.O_PERMISSION) as [Amount] FROM MENU_PERMISOS WHERE GroupCode IN (")
            sqlStr.AppendLine("  SELECT DISTINCT R.GroupCode FROM dbo.fnGetGroupsRelated(@UserLogin) as GR JOIN dbo.ROLES as R ON GR.ID= R.[GROU_ID])")
            sqlStr.AppendLine(" ) AS Total WHERE Total.Amount > 1")
            sqlStr.AppendLine(") as [PermMenu]")

            ' The query returns one BIT, which CBool turns into the Boolean result; neither branch
            ' filters by system.
            Dim SystemHasPermissionsByMenu As Boolean = CBool(SqlHelper.ExecuteScalar(sqlStr.ToString(), PassConnectionString))
            Return SystemHasPermissionsByMenu
        Catch ex As Exception
            Throw New Exception(String.Format("Error al Consultar Los Permisos. Details: {0}", ex.Message))
        End Try
    End Function
#End Region

#Region "Default Menu Permiso"

    ''' <summary>
    ''' Declared without a return type, so it returns an Object holding a DataTable of the group
    ''' codes registered for the option across all systems.
    ''' </summary>
    Public Shared Function GetMenuOptionGroups(OptionKey As String)
        Return GetMenuOptionGroups(OptionKey, [GLOBAL].CONFIG.PassConnectionString)
    End Function

    Public Shared Function GetMenuOptionGroups(OptionKey As String, PassConnectionString As String)
        Try
            Dim sqlStr As New StringBuilder
            sqlStr.AppendFormat("SELECT DEFAULT_MENU_PERMISOS.GroupCode FROM DEFAULT_MENU_PERMISOS WHERE OptionKey = '{0}'", SqlText(OptionKey))
            Dim dt As DataTable = SqlHelper.ExecuteDatatable(sqlStr.ToString(), PassConnectionString)
            Return dt
        Catch ex As Exception
            Throw New Exception(String.Format("Error al Consultar Los Grupos Permitidos: {0}", ex.Message))
        End Try
    End Function

    Public Shared Sub ClearMenuOptionGroups(OptionKey As String)
        ClearMenuOptionGroups(OptionKey, [GLOBAL].CONFIG.PassConnectionString)
    End Sub

    ''' <summary>
    ''' Deletes every default group of the option in every system. The DELETE is sent through
    ''' ExecuteDatatable and its result is discarded, and failures are rethrown with the message in
    ''' the text.
    ''' </summary>
    Public Shared Sub ClearMenuOptionGroups(OptionKey As String, PassConnectionString As String)
        Try
            Dim sqlStr As String = String.Format("DELETE FROM DEFAULT_MENU_PERMISOS WHERE DEFAULT_MENU_PERMISOS.OptionKey = '{0}'", SqlText(OptionKey))
            SqlHelper.ExecuteDatatable(sqlStr, PassConnectionString)
        Catch ex As Exception
            Throw New Exception(String.Format("Error al Eliminar los Permisos del Menu: {0}", ex.Message))
        End Try
    End Sub

#End Region

End Class
End Namespace
