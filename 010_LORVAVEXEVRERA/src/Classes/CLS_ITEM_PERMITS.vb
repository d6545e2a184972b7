' Reads and writes which items a user group may access, stored as rows of SEG_ITENS_PERFIL keyed
' by group code, item type and item code. One path loads a group's full list with
' GetMenuOptionGroupPermissions, lets the caller edit Items, and writes it back with
' SavePermissions. The other asks whether one user may use one item through
' GetMenuOptionPermissions, then tests the result with HasPermission. Every query is a SQL string
' built with single quotes doubled and run through SqlHelper; the short overloads supply
' CONFIG.PassConnectionString and, where asked, gUsuario.Login.
Imports System.Text
Imports LORVAVEX.EVRERA.DataAccess
Namespace Classes
Public Class CLS_ITEM_PERMITS
    ''' <summary>
    ''' One item entry. Only Type, Code and Permit are filled in or read by the methods shown, and
    ''' Permit decides whether SavePermissions stores the entry.
    ''' </summary>
    Public Class CLS_ITEM_INFO
        Public Property Type As String
        Public Property Code As String
        Public Property Description As String
        Public Property Permit As Boolean
        Public Property PageName As String
    End Class
    ''' <summary>
    ''' Stays Nothing until a caller or GetMenuOptionPermissions assigns it. Every method here
    ''' treats Nothing like an empty list.
    ''' </summary>
    Public Property Items As List(Of CLS_ITEM_INFO)
    ''' <summary>
    ''' Matches on code alone and ignores Type and the Permit flag, so any entry with that code
    ''' counts. Both sides are trimmed and compared case-insensitively: an entry coded ' abc '
    ''' matches 'ABC'. Blank input or an empty list gives False.
    ''' </summary>
    Public Function HasPermission(ItemCode As String)
        If Items Is Nothing OrElse Items.Count <= 0 OrElse String.IsNullOrWhiteSpace(ItemCode) Then Return False
        Return Items.Find(Function(NodoTemp) Not String.IsNullOrWhiteSpace(NodoTemp.Code) AndAlso NodoTemp.Code.Trim().Equals(ItemCode.Trim(), StringComparison.OrdinalIgnoreCase)) IsNot Nothing
    End Function
    ''' <summary>
    ''' Both the trimmed type and the trimmed code must match within a single entry. Entries with a
    ''' blank type or code can never match.
    ''' </summary>
    Public Function HasPermission(ItemType As String, ItemCode As String)
        If Items Is Nothing OrElse Items.Count <= 0 OrElse String.IsNullOrWhiteSpace(ItemType) OrElse String.IsNullOrWhiteSpace(ItemCode) Then Return False
        Return Items.Find(Function(NodoTemp) Not String.IsNullOrWhiteSpace(NodoTemp.Type) AndAlso Not String.IsNullOrWhiteSpace(NodoTemp.Code) AndAlso NodoTemp.Type.Trim().Equals(ItemType.Trim(), StringComparison.OrdinalIgnoreCase) AndAlso NodoTemp.Code.Trim().Equals(ItemCode.Trim(), StringComparison.OrdinalIgnoreCase)) IsNot Nothing
    End Function
    Public Function SavePermissions(GroupCode As String) As Integer
        Return SavePermissions(GroupCode, CONFIG.PassConnectionString)
    End Function
    Public Function SavePermissions(GroupCode As String, PassConnectionString As String) As Integer
        Try
            ' A blank group code skips all SQL, and the function ends returning the Integer
            ' default 0.
            If Not String.IsNullOrWhiteSpace(GroupCode) Then
                Dim SQL As New StringBuilder()
                ' The delete comes first in the same batch, so the stored set is replaced rather
                ' than merged. With no qualifying items, the group is left with no rows.
                SQL.AppendLine(String.Format("DELETE FROM SEG_ITENS_PERFIL WHERE [PERFIL_CODIGO]='{0}' ", Replace(GroupCode.Trim(), "'", "''")))
                If Not Me.Items Is Nothing Then
                    If Me.Items.Count > 0 Then
                        Dim PermitInsert As New StringBuilder()
                        For Each Permit In Me.Items
                            ' Only entries flagged Permit with a non-blank type and code become
                            ' rows. Items built by GetMenuOptionPermissions have Permit False and
                            ' would be dropped here.
                            If Permit.Permit AndAlso Not String.IsNullOrWhiteSpace(Permit.Type) AndAlso Not String.IsNullOrWhiteSpace(Permit.Code) Then
                                ' A comma goes before every row but the first, so two items for
                                ' group G give ('G', 'T1', 'C1'), a comma and new line, then ('G',
                                ' 'T2', 'C2'). Quotes are doubled, so A'B becomes A''B inside the
                                ' literal.
                                If Not String.IsNullOrWhiteSpace(PermitInsert.ToString()) Then PermitInsert.AppendLine(",")
                                PermitInsert.AppendFormat("('{0}', '{1}', '{2}')", Replace(GroupCode.Trim(), "'", "''"), Replace(Permit.Type.Trim(), "'", "''"), Replace(Permit.Code.Trim(), "'", "''"))
                            End If
                        Next
                        If Not String.IsNullOrWhiteSpace(PermitInsert.ToString()) Then
                            SQL.AppendLine("INSERT INTO SEG_ITENS_PERFIL ([PERFIL_CODIGO], [TIPO_ITEM], [ITEM]) VALUES ")
                            SQL.AppendLine(PermitInsert.ToString())
                        End If
                    End If
                End If
                ' The delete and the insert go to the server as one batch, and the returned count
                ' comes from SqlHelper.ExecuteNonQuery.
                Return SqlHelper.ExecuteNonQuery(SQL.ToString(), PassConnectionString)
            End If
        Catch ex As Exception
            ' Only the message of the caught exception is carried into the new one.
            Throw New Exception(String.Format("Se produjo un error al almacenar los permisos del perfil. Error: {0}", ex.Message))
        End Try
    End Function
    Public Shared Function GetMenuOptionGroupPermissions(GroupCode As String) As List(Of CLS_ITEM_PERMITS.CLS_ITEM_INFO)
        Return GetMenuOptionGroupPermissions(GroupCode, CONFIG.PassConnectionString)
    End Function
    Public Shared Function GetMenuOptionGroupPermissions(GroupCode As String, PassConnectionString As String) As List(Of CLS_ITEM_PERMITS.CLS_ITEM_INFO)
        Try
            Dim ListPermits As New List(Of CLS_ITEM_PERMITS.CLS_ITEM_INFO)()
            Dim SQL As New StringBuilder()
            ' Unlike SavePermissions, the group code is not trimmed before it goes into the query.
            SQL.AppendLine(String.Format("SELECT [TIPO_ITEM], [ITEM] FROM SEG_ITENS_PERFIL WHERE [PERFIL_CODIGO]='{0}' ", Replace(GroupCode, "'", "''")))
            Dim TablePermits As DataTable = SqlHelper.ExecuteDatatable(SQL.ToString(), PassConnectionString)
            If Not TablePermits Is Nothing Then
                If TablePermits.Rows.Count > 0 Then
                    For Each RowTemp As DataRow In TablePermits.Rows
                        Dim PermitTemp As New CLS_ITEM_PERMITS.CLS_ITEM_INFO()
                        With PermitTemp
                            ' Every loaded row is marked permitted, so saving the list unchanged
                            ' writes the same rows back. A NULL column leaves Type or Code as
                            ' Nothing, and SavePermissions and HasPermission then skip that entry.
                            .Permit = True
                            If Not IsDBNull(RowTemp("TIPO_ITEM")) Then .Type = RowTemp("TIPO_ITEM").ToString()
                            If Not IsDBNull(RowTemp("ITEM")) Then .Code = RowTemp("ITEM").ToString()
                        End With
                        ListPermits.Add(PermitTemp)
                    Next
                End If
            End If
            Return ListPermits
        Catch ex As Exception
            Throw New Exception(String.Format("Se produjo un error al consultar los permisos del perfil. Error: {0}", ex.Message))
        End Try
    End Function
    Public Shared Function GetMenuOptionPermissions(ItemType As String, OptionKey As String) As CLS_ITEM_PERMITS
        ' Uses the login of the current user held in gUsuario.
        Return GetMenuOptionPermissions(gUsuario.Login, ItemType, OptionKey)
    End Function
    Public Shared Function GetMenuOptionPermissions(UserLogin As String, ItemType As String, OptionKey As String) As CLS_ITEM_PERMITS
        Return GetMenuOptionPermissions(UserLogin, ItemType, OptionKey, CONFIG.PassConnectionString)
    End Function
    Public Shared Function GetMenuOptionPermissions(UserLogin As String, ItemType As String, OptionKey As String, PassConnectionString As String) As CLS_ITEM_PERMITS
        Try
            Dim ItemPermits As New CLS_ITEM_PERMITS()
            With ItemPermits
                ' Items is always created here, so an empty list, not Nothing, means the item is
                ' not granted.
                .Items = New List(Of CLS_ITEM_INFO)()
                Dim TablePermits As DataTable = CLS_ITEM_PERMITS.GetMenuOptionPermissionsTable(UserLogin, ItemType, OptionKey, PassConnectionString)
                If Not TablePermits Is Nothing Then
                    If TablePermits.Rows.Count > 0 Then
                        For Each RowTemp As DataRow In TablePermits.Rows
                            Dim PermitTemp As New CLS_ITEM_PERMITS.CLS_ITEM_INFO()
                            ' Type is the ItemType argument, not the type description the query
                            ' returns. HasPermission(ItemType, OptionKey) on the result therefore
                            ' compares against the same values that were passed in. Permit is left
                            ' False.
                            PermitTemp.Type = ItemType
                            PermitTemp.Code = RowTemp("ITEM").ToString()
                            .Items.Add(PermitTemp)
                        Next
                    End If
                End If
            End With
            Return ItemPermits
        Catch ex As Exception
            Throw New Exception(String.Format("Se produjo un error al consultar los permisos disponibles para el usuario. Error: {0}", ex.Message))
        End Try
    End Function
    Public Shared Function GetMenuOptionPermissionsTable(ItemType As String, OptionKey As String) As DataTable
        Return GetMenuOptionPermissionsTable(gUsuario.Login, ItemType, OptionKey)
    End Function
    Public Shared Function GetMenuOptionPermissionsTable(UserLogin As String, ItemType As String, OptionKey As String) As DataTable
        Return GetMenuOptionPermissionsTable(UserLogin, ItemType, OptionKey, CONFIG.PassConnectionString)
    End Function
    ''' <summary>
    ''' The result describes one requested item when the user's group holds it, and is empty
    ''' otherwise. It does not list all of the group's items.
    ''' </summary>
    Public Shared Function GetMenuOptionPermissionsTable(UserLogin As String, ItemType As String, OptionKey As String, PassConnectionString As String) As DataTable
        Try
            Dim SQL As New StringBuilder()
            SQL.AppendLine(String.Format("DECLARE @CODIGO_USUARIO VARCHAR(35) ='{0}' ", Replace(UserLogin, "'", "''")))
            SQL.AppendLine(String.Format("DECLARE @ITEM VARCHAR(150) ='{0}' ", Replace(OptionKey, "'", "''")))
            ' ItemType is written as a quoted string into an INT variable, so SQL Server converts
            ' it. A non-numeric value makes the batch fail, and the error surfaces as the wrapped
            ' exception below.
            SQL.AppendLine(String.Format("DECLARE @TIPO_ITEM INT ='{0}' ", Replace(ItemType, "'", "''")))
            SQL.AppendLine("DECLARE @ITEMS TABLE(PERFIL_CODIGO VARCHAR(20), ITEM VARCHAR(100), COD_TIPO_ITEM INT, TIPO_ITEM VARCHAR(100), ORDEN_TIPO_ITEM INT) ")
            ' If the user has no SEG_PERFILES row, @PERFIL_USUARIO stays NULL and no row is
            ' returned.
            SQL.AppendLine("DECLARE @PERFIL_USUARIO VARCHAR(20) SELECT @PERFIL_USUARIO=[PERFIL_CODIGO] FROM SEG_PERFILES WHERE [CODIGO_USUARIO]=@CODIGO_USUARIO ")
            ' Exactly one candidate row is built from the variables. If the user has several
            ' SEG_PERFILES rows, the earlier assignment keeps only one profile value.
            SQL.AppendLine("INSERT INTO @ITEMS ([PERFIL_CODIGO], [ITEM], [COD_TIPO_ITEM] ) SELECT [PERFIL_CODIGO]=@PERFIL_USUARIO, [ITEM]=@ITEM, [COD_TIPO_ITEM]=@TIPO_ITEM ")
            ' The candidate row survives only if that profile holds this exact type and item in
            ' SEG_ITENS_PERFIL.
            SQL.AppendLine("DELETE FROM @ITEMS WHERE NOT EXISTS( SELECT 1 FROM SEG_ITENS_PERFIL WHERE [PERFIL_CODIGO]=@PERFIL_USUARIO AND [TIPO_ITEM]=@TIPO_ITEM AND [ITEM]=@ITEM ) ")
            ' Swaps in the type's description and sort order from SEG_TIPOS_ITEM. The returned
            ' TIPO_ITEM column therefore holds text, and it stays NULL when no type row matches.
            SQL.AppendLine("UPDATE @ITEMS SET [TIPO_ITEM]=[AC].[DESCRIPCION], [ORDEN_TIPO_ITEM]=[AC].[ORDEN] FROM SEG_TIPOS_ITEM AS [AC] WHERE [COD_TIPO_ITEM]=[AC].[TIPO_ITEM] ")
            SQL.AppendLine("SELECT [PERFIL_CODIGO], [TIPO_ITEM], [ITEM], [DESCRIPCION_ITEM]=[BR].DESCRIPCION ")
            SQL.AppendLine("FROM @ITEMS AS [AR] ")
            ' Menu option details are looked up only when the item type is 1. The item is compared
            ' with ARGUMENTO1, OPCION or CODIGO when TIPO_ITEM is 2, 3 or 1. OUTER APPLY keeps the
            ' row, with a NULL DESCRIPCION_ITEM, when nothing matches, and it yields one row per
            ' matching option, so several rows are possible.
            SQL.AppendLine("OUTER APPLY( SELECT * FROM SEG_OPCIONES_MENU AS [BR] WHERE [AR].COD_TIPO_ITEM=1 AND ( (TIPO_ITEM=2 AND [BR].[ARGUMENTO1]=[AR].[ITEM]) OR (TIPO_ITEM=3 AND [BR].[OPCION]=[AR].[ITEM]) OR (TIPO_ITEM=1 AND [BR].[CODIGO]=[AR].[ITEM]) )")
            SQL.AppendLine(") AS [BR] ")
            ' The ordering only matters when several menu options matched and the single item row
            ' was repeated.
            SQL.AppendLine("ORDER BY [ORDEN_TIPO_ITEM] ASC, [ITEM] ASC ")
            Return SqlHelper.ExecuteDatatable(SQL.ToString(), PassConnectionString)
        Catch ex As Exception
            Throw New Exception(String.Format("Se produjo un error al consultar los permisos disponibles para el usuario. Error: {0}", ex.Message))
        End Try
    End Function
End Class
End Namespace
