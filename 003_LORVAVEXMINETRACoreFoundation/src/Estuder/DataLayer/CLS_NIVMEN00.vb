Imports System.Data.SqlClient
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects

Namespace Estuder.DataLayer
    ''' <summary>
    ''' The menu tree (table NIVMEN00): each node has a parent (0 for the top level), a caption and
    ''' the program (add-on) that installed it; its option, when it runs something, is in FILE01.
    ''' </summary>
    Public Class CLS_NIVMEN00
        ''' <summary>
        ''' Backing field for ConnectionString. Nothing or empty means the default Estuder
        ''' connection is used.
        ''' </summary>
        Private _ConnectionString As String

        ''' <summary>
        ''' With this constructor the instance uses DB.EstuderConnectionString() until
        ''' ConnectionString is set.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(ByVal ConnectionString As String)
            ' An empty string passed here still falls back to the default connection on read.
            _ConnectionString = ConnectionString
        End Sub

        Public Property ConnectionString As String
            Get
                ' The fallback is evaluated on every read, so clearing the property restores the
                ' default.
                Return If(String.IsNullOrEmpty(_ConnectionString), DB.EstuderConnectionString(), _ConnectionString)
            End Get
            Set(ByVal value As String)
                _ConnectionString = value
            End Set
        End Property

        ''' <summary>
        ''' ToInfo reads these columns by the names in CLS_MenuInfo.FieldName, so every query whose
        ''' rows go through ToInfo must select this list.
        ''' </summary>
        Private Const Columns As String = "Id, IdPadre00, Claves00, Opcion00, Descri00, Activa00, ProgramCode00, UniqueName00"

        Private Shared Function ToInfo(ByVal Row As DataRow) As CLS_MenuInfo
            ' A missing row becomes Nothing. GetEntityObject(Id) therefore returns Nothing for an
            ' unknown id.
            If Row Is Nothing Then Return Nothing
            ' SystemId is always set to 1; it is not read from the row.
            Return New CLS_MenuInfo() With {
                .Id = DB.Int(Row, CLS_MenuInfo.FieldName.Id), .ParentId = DB.Int(Row, CLS_MenuInfo.FieldName.ParentId), .Code = DB.Str(Row, CLS_MenuInfo.FieldName.Code),
                .OptionName = DB.Str(Row, CLS_MenuInfo.FieldName.OptionName), .Description = DB.Str(Row, CLS_MenuInfo.FieldName.OptionDescription),
                .IsActive = DB.Bool(Row, CLS_MenuInfo.FieldName.IsActive), .ProgramCode = DB.Str(Row, CLS_MenuInfo.FieldName.ProgramCode),
                .UniqueName = DB.Str(Row, CLS_MenuInfo.FieldName.UniqueName), .SystemId = 1}
        End Function

        Public Function GetEntityObject(ByVal Id As Integer) As CLS_MenuInfo
            Return ToInfo(DB.FirstRow("SELECT " & Columns & " FROM NIVMEN00 WHERE Id = @Id", ConnectionString, DB.P("@Id", Id)))
        End Function

        ''' <summary>The id of the node with this parent, caption and program, or 0.</summary>
        Public Function GetEntityObject(ByVal MenuInfo As CLS_MenuInfo) As Integer
            ' ISNULL makes a NULL ProgramCode00 compare as empty. A ProgramCode of Nothing or ""
            ' thus finds the product's own nodes. ORDER BY Id puts the lowest matching id first
            ' when captions repeat under one parent.
            Dim Id As Object = DB.Scalar("SELECT Id FROM NIVMEN00 WHERE IdPadre00 = @Parent AND Opcion00 = @Option AND ISNULL(ProgramCode00, '') = @Program ORDER BY Id",
                                         ConnectionString, DB.P("@Parent", MenuInfo.ParentId), DB.P("@Option", MenuInfo.OptionName), DB.P("@Program", If(MenuInfo.ProgramCode, String.Empty)))
            Return If(Id Is Nothing, 0, CInt(Id))
        End Function

        Public Function GetSimpleMenuTable() As DataTable
            ' Nodes are grouped by parent, and the top level (parent 0) sorts first.
            Return DB.Table("SELECT " & Columns & " FROM NIVMEN00 ORDER BY IdPadre00, Id", ConnectionString)
        End Function

        ''' <summary>The tree with each node's option: type, parameters, file and icon.</summary>
        Public Function GetTreeMenuTable() As DataTable
            ' The LEFT JOIN keeps nodes without an option, with NULL option columns. A node with
            ' several FILE01 rows appears once per row.
            Return DB.Table("SELECT N.Id, N.IdPadre00, N.Claves00, N.Opcion00, N.Descri00, N.Activa00, N.ProgramCode00, N.UniqueName00, " &
                            "F.Id AS OptionId, F.Tipo01, F.Param01, F.archivo01, F.Icon01, F.Clave01, F.UrlDocumentation " &
                            "FROM NIVMEN00 N LEFT JOIN FILE01 F ON F.IdPadre01 = N.Id ORDER BY N.IdPadre00, N.Id", ConnectionString)
        End Function

        Private Function NewParameters(ByVal Info As CLS_MenuInfo) As SqlParameter()
            ' Shared by insert and update. The INSERT text never references @Id, so that parameter
            ' only matters for Update.
            Return {DB.P("@Parent", Info.ParentId), DB.P("@Code", Info.Code), DB.P("@Option", Info.OptionName), DB.P("@Desc", Info.Description),
                    DB.P("@Active", Info.IsActive), DB.P("@Program", Info.ProgramCode), DB.P("@Unique", Info.UniqueName), DB.P("@Id", Info.Id)}
        End Function

        ''' <summary>Adds a node and, when given, its option; returns the node's id.</summary>
        Public Function CreateMenuItem(ByVal MenuInfo As CLS_MenuInfo, ByVal OptionInfo As CLS_MenuOptionInfo) As Integer
            ' The id generated for the new row comes back from DB.InsertIdentity.
            Dim Id As Integer = DB.InsertIdentity("INSERT INTO NIVMEN00 (IdPadre00, Claves00, Opcion00, Descri00, Activa00, ProgramCode00, UniqueName00) " &
                                                  "VALUES (@Parent, @Code, @Option, @Desc, @Active, @Program, @Unique)", ConnectionString, NewParameters(MenuInfo))
            ' The new id is written back into the caller's MenuInfo.
            MenuInfo.Id = Id
            If OptionInfo IsNot Nothing Then
                ' The option can only be linked after the node insert, because its MenuId is the
                ' id just generated.
                OptionInfo.MenuId = Id
                ' The same connection string is used, so the option is written to the same
                ' database as its node.
                Dim Files As New CLS_FILE01(ConnectionString)
                Files.Insert(OptionInfo)
            End If
            Return Id
        End Function

        Public Function Update(ByVal MenuInfo As CLS_MenuInfo) As Integer
            ' Every column is overwritten, including IdPadre00, so Update can also move a node
            ' under another parent. The result is the id passed in, not the return value of
            ' DB.Exec.
            DB.Exec("UPDATE NIVMEN00 SET IdPadre00 = @Parent, Claves00 = @Code, Opcion00 = @Option, Descri00 = @Desc, Activa00 = @Active, ProgramCode00 = @Program, " &
                    "UniqueName00 = @Unique WHERE Id = @Id", ConnectionString, NewParameters(MenuInfo))
            Return MenuInfo.Id
        End Function

        ''' <summary>Deletes the node, the nodes below it and their options.</summary>
        Public Function Delete(ByVal Id As Integer) As Integer
            ' Count adds up only the DB.Exec results of the node deletes. The FILE01 deletes are
            ' not counted.
            Dim Count As Integer = 0
            ' Children are removed depth-first before their parent. For node 5 with children 8 and
            ' 9, where 9 has child 12, rows 8, 12 and 9 go before 5. Ribbon items that point at
            ' these nodes are not touched here.
            For Each Row As DataRow In DB.Table("SELECT Id FROM NIVMEN00 WHERE IdPadre00 = @Id", ConnectionString, DB.P("@Id", Id)).Rows
                Count += Delete(DB.Int(Row, "Id"))
            Next
            ' The node's options are removed before the node itself.
            DB.Exec("DELETE FROM FILE01 WHERE IdPadre01 = @Id", ConnectionString, DB.P("@Id", Id))
            Count += DB.Exec("DELETE FROM NIVMEN00 WHERE Id = @Id", ConnectionString, DB.P("@Id", Id))
            Return Count
        End Function

        ''' <summary>Deletes every node an add-on installed, with its options.</summary>
        Public Function DeleteSatelliteMenu(ByVal ProgramCode As String) As Boolean
            ' Options go first because the subquery needs the program's NIVMEN00 rows to still
            ' exist. Reversing the two statements would leave those FILE01 rows behind. True is
            ' returned regardless of what was deleted.
            DB.Exec("DELETE FROM FILE01 WHERE IdPadre01 IN (SELECT Id FROM NIVMEN00 WHERE ProgramCode00 = @Program)", ConnectionString, DB.P("@Program", ProgramCode))
            DB.Exec("DELETE FROM NIVMEN00 WHERE ProgramCode00 = @Program", ConnectionString, DB.P("@Program", ProgramCode))
            Return True
        End Function

        ''' <summary>The nodes matching the id, parent, key, caption and program given (empty ones match all).</summary>
        Public Function FindBy(ByVal MenuInfo As CLS_MenuInfo) As List(Of CLS_MenuInfo)
            Dim SQL As String = "SELECT " & Columns & " FROM NIVMEN00 WHERE 1 = 1"
            Dim Parameters As New List(Of SqlParameter)
            ' Id and ParentId filter only when greater than 0. A ParentId of 0 therefore matches
            ' every node instead of only the top level.
            If MenuInfo.Id > 0 Then SQL &= " AND Id = @Id" : Parameters.Add(DB.P("@Id", MenuInfo.Id))
            If MenuInfo.ParentId > 0 Then SQL &= " AND IdPadre00 = @Parent" : Parameters.Add(DB.P("@Parent", MenuInfo.ParentId))
            ' Description is never used as a filter. An empty MenuInfo returns every node ordered
            ' by Id.
            If Not String.IsNullOrEmpty(MenuInfo.Code) Then SQL &= " AND Claves00 = @Code" : Parameters.Add(DB.P("@Code", MenuInfo.Code))
            If Not String.IsNullOrEmpty(MenuInfo.OptionName) Then SQL &= " AND Opcion00 = @Option" : Parameters.Add(DB.P("@Option", MenuInfo.OptionName))
            If Not String.IsNullOrEmpty(MenuInfo.ProgramCode) Then SQL &= " AND ProgramCode00 = @Program" : Parameters.Add(DB.P("@Program", MenuInfo.ProgramCode))
            If Not String.IsNullOrEmpty(MenuInfo.UniqueName) Then SQL &= " AND UniqueName00 = @Unique" : Parameters.Add(DB.P("@Unique", MenuInfo.UniqueName))
            Dim Result As New List(Of CLS_MenuInfo)
            For Each Row As DataRow In DB.Table(SQL & " ORDER BY Id", ConnectionString, Parameters.ToArray()).Rows
                Result.Add(ToInfo(Row))
            Next
            Return Result
        End Function

        ''' <summary>The id of the node given (the configured start option), or 0 when it is gone.</summary>
        Public Function GetIdNIVMEN00(ByVal OptionTypeId As Object) As Integer
            ' CInt(Nothing) is 0 in VB, which this query compares against Id like any other value.
            ' A value that cannot be converted throws before the query runs.
            Dim Id As Object = DB.Scalar("SELECT Id FROM NIVMEN00 WHERE Id = @Id", ConnectionString, DB.P("@Id", CInt(OptionTypeId)))
            Return If(Id Is Nothing, 0, CInt(Id))
        End Function

        Public Function FindProgramCodeItem(ByVal ItemId As Integer) As String
            Dim Code As Object = DB.Scalar("SELECT ProgramCode00 FROM NIVMEN00 WHERE Id = @Id", ConnectionString, DB.P("@Id", ItemId))
            ' An id that matches no row yields an empty string.
            Return If(Code Is Nothing, String.Empty, CStr(Code))
        End Function

        ''' <summary>How many nodes the program has in the menu.</summary>
        Public Function ExistProgramCode(ByVal ProgramCode As String) As Integer
            ' Returns 0 when the program has no nodes.
            Return CInt(DB.Scalar("SELECT COUNT(*) FROM NIVMEN00 WHERE ProgramCode00 = @Program", ConnectionString, DB.P("@Program", ProgramCode)))
        End Function

        ''' <summary>Deletes the product's own nodes (no program code) that are not in the list.</summary>
        Public Sub RemoveMissingItem(ByVal ListMenu As List(Of Integer))
            ' No program code is passed, so no @Program parameter is added. The condition matches
            ' both NULL and empty codes.
            RemoveMissing("ISNULL(ProgramCode00, '') = ''", Nothing, ListMenu)
        End Sub

        ''' <summary>Deletes the program's nodes that are not in the list.</summary>
        Public Sub RemoveMissingItem(ByVal ProgramCode As String, ByVal ListMenu As List(Of Integer))
            RemoveMissing("ProgramCode00 = @Program", ProgramCode, ListMenu)
        End Sub

        ''' <summary>
        ''' Condition is always one of the two fixed strings from the overloads. Only ProgramCode
        ''' and the kept ids reach the SQL, as parameters.
        ''' </summary>
        Private Sub RemoveMissing(ByVal Condition As String, ByVal ProgramCode As String, ByVal ListMenu As List(Of Integer))
            Dim Parameters As New List(Of SqlParameter)
            If ProgramCode IsNot Nothing Then Parameters.Add(DB.P("@Program", ProgramCode))
            Dim SQL As String = "SELECT Id FROM NIVMEN00 WHERE " & Condition
            ' With a Nothing or empty list, every node under Condition is selected and deleted.
            ' For example, product nodes 1, 2 and 3 with list {1, 3} select only node 2.
            If ListMenu IsNot Nothing AndAlso ListMenu.Count > 0 Then SQL &= " AND Id NOT IN (" & DB.InList("Keep", ListMenu, Parameters) & ")"
            For Each Row As DataRow In DB.Table(SQL, ConnectionString, Parameters.ToArray()).Rows
                ' Delete recurses, so a removed node takes its whole subtree with it, even
                ' children that are in the list. A node already deleted as a descendant in an
                ' earlier pass finds no rows on its own pass.
                Delete(DB.Int(Row, "Id"))
            Next
        End Sub
    End Class
End Namespace
