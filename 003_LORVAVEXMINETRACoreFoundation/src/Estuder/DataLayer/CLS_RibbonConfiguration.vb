Imports System.Data.SqlClient
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects

Namespace Estuder.DataLayer
    ''' <summary>
    ''' The ribbon (table RibbonConfiguration): pages (ItemType 0, parent 0), their groups (1) and
    ''' the groups' items (2), each item pointing at a menu node (MenuOptionId = NIVMEN00.Id).
    ''' </summary>
    Public Class CLS_RibbonConfiguration
        ''' <summary>
        ''' ItemType values. A page holds groups and a group holds items, each linked through
        ''' ParentId.
        ''' </summary>
        Public Const PageType As Integer = 0
        Public Const GroupType As Integer = 1
        Public Const ItemType As Integer = 2

        ''' <summary>
        ''' Backing field for ConnectionString. Empty or Nothing falls back to the default Estuder
        ''' connection.
        ''' </summary>
        Private _ConnectionString As String

        Public Property ConnectionString As String
            Get
                Return If(String.IsNullOrEmpty(_ConnectionString), DB.EstuderConnectionString(), _ConnectionString)
            End Get
            Set(ByVal value As String)
                _ConnectionString = value
            End Set
        End Property

        ''' <summary>
        ''' Order is bracketed because ORDER is a reserved word in SQL. ToInfo reads these same
        ''' column names.
        ''' </summary>
        Private Const Columns As String = "Id, ParentId, Description, MenuOptionId, [Order], ItemType, ProgramCode"

        Public Function GetSimpleTable() As DataTable
            ' Sorting by ItemType first returns all pages, then groups, then items. A consumer can
            ' build every parent before its children.
            Return DB.Table("SELECT " & Columns & " FROM RibbonConfiguration ORDER BY ItemType, ParentId, [Order], Id", ConnectionString)
        End Function

        ''' <summary>The menu nodes with an option that no ribbon item shows yet (Id, caption).</summary>
        Public Function GetUnassignedOptionMenu() As DataTable
            ' A node qualifies when it has at least one FILE01 row and no item row points at it.
            ' Pages and groups are excluded from the NOT IN by the ItemType filter.
            Return DB.Table("SELECT N.Id, N.Opcion00 FROM NIVMEN00 N WHERE N.Id IN (SELECT IdPadre01 FROM FILE01) " &
                            "AND N.Id NOT IN (SELECT MenuOptionId FROM RibbonConfiguration WHERE ItemType = @Item) ORDER BY N.Opcion00", ConnectionString, DB.P("@Item", ItemType))
        End Function

        ''' <summary>The menu nodes with an option (Id, caption).</summary>
        Public Function GetOptionMenu() As DataTable
            ' Same node set as above without the ribbon check, sorted by Id instead of by caption.
            Return DB.Table("SELECT N.Id, N.Opcion00 FROM NIVMEN00 N WHERE N.Id IN (SELECT IdPadre01 FROM FILE01) ORDER BY N.Id", ConnectionString)
        End Function

        ''' <summary>The id of the program's menu node with this caption, or 0.</summary>
        Public Function GetOptionMenu(ByVal Description As String, ByVal ProgramCode As String) As Integer
            ' ISNULL makes Nothing, "" and NULL program codes all match the product's own nodes.
            ' The lowest id is taken first.
            Dim Id As Object = DB.Scalar("SELECT Id FROM NIVMEN00 WHERE Opcion00 = @Option AND ISNULL(ProgramCode00, '') = @Program ORDER BY Id", ConnectionString,
                                         DB.P("@Option", Description), DB.P("@Program", If(ProgramCode, String.Empty)))
            Return If(Id Is Nothing, 0, CInt(Id))
        End Function

        Public Function PageAlreadyExists(ByVal PageName As String) As Boolean
            ' Only page names are checked, across all programs.
            Return CInt(DB.Scalar("SELECT COUNT(*) FROM RibbonConfiguration WHERE ItemType = @Page AND Description = @Name", ConnectionString,
                                  DB.P("@Page", PageType), DB.P("@Name", PageName))) > 0
        End Function

        ''' <summary>The page with this name (of this program, when given), its groups and their items.</summary>
        Public Function GetPageConfiguration(ByVal PageName As String, ByVal ProgramCode As String) As Object
            ' With ProgramCode Nothing there is no program filter at all. With "" only pages whose
            ' code is NULL or empty match.
            Dim Parameters As New List(Of SqlParameter) From {DB.P("@Page", PageType), DB.P("@Name", PageName)}
            Dim PageFilter As String = "ItemType = @Page AND Description = @Name"
            If ProgramCode IsNot Nothing Then PageFilter &= " AND ISNULL(ProgramCode, '') = @Program" : Parameters.Add(DB.P("@Program", ProgramCode))
            Dim Pages As String = "SELECT Id FROM RibbonConfiguration WHERE " & PageFilter
            ' The groups are the rows whose parent is one of the matched pages. The third OR below
            ' picks up the items whose parent is one of those groups.
            Dim Groups As String = "SELECT Id FROM RibbonConfiguration WHERE ParentId IN (" & Pages & ")"
            ' One command reuses @Page, @Name and @Program in each nested subquery. If several
            ' pages share the name, all of them and their contents are returned together, with
            ' pages sorted first.
            Return DB.Table("SELECT " & Columns & " FROM RibbonConfiguration WHERE Id IN (" & Pages & ") OR Id IN (" & Groups & ") OR ParentId IN (" & Groups & ") " &
                            "ORDER BY ItemType, ParentId, [Order], Id", ConnectionString, Parameters.ToArray())
        End Function

        Private Shared Function ToInfo(ByVal Row As DataRow) As CLS_RibbonConfigurationInfo
            ' A missing row becomes Nothing, so RibbonGetElementById returns Nothing for an
            ' unknown id.
            If Row Is Nothing Then Return Nothing
            Return New CLS_RibbonConfigurationInfo() With {.Id = DB.Int(Row, "Id"), .ParentId = DB.Int(Row, "ParentId"), .Descripcion = DB.Str(Row, "Description"),
                                                           .MenuOptionId = DB.Int(Row, "MenuOptionId"), .Order = DB.Int(Row, "Order"), .ItemType = DB.Int(Row, "ItemType"),
                                                           .ProgramCode = DB.Str(Row, "ProgramCode")}
        End Function

        Public Function RibbonGetElementById(ByVal Id As Integer) As CLS_RibbonConfigurationInfo
            Return ToInfo(DB.FirstRow("SELECT " & Columns & " FROM RibbonConfiguration WHERE Id = @Id", ConnectionString, DB.P("@Id", Id)))
        End Function

        Public Function FindProgramCodeItem(ByVal ItemId As Integer) As String
            Dim Code As Object = DB.Scalar("SELECT ProgramCode FROM RibbonConfiguration WHERE Id = @Id", ConnectionString, DB.P("@Id", ItemId))
            ' An id that matches no row yields an empty string.
            Return If(Code Is Nothing, String.Empty, CStr(Code))
        End Function

        Private Function Parameters(ByVal Info As CLS_RibbonConfigurationInfo) As SqlParameter()
            ' Shared by Insert and Update. Only Update's SQL references @Id.
            Return {DB.P("@Parent", Info.ParentId), DB.P("@Desc", Info.Descripcion), DB.P("@Option", Info.MenuOptionId), DB.P("@Order", Info.Order),
                    DB.P("@Type", Info.ItemType), DB.P("@Program", Info.ProgramCode), DB.P("@Id", Info.Id)}
        End Function

        Private Function Insert(ByVal Info As CLS_RibbonConfigurationInfo) As Integer
            ' Pages, groups and items all go through this one INSERT. The kind comes only from the
            ' ItemType and ParentId the caller sets on Info.
            Dim Id As Integer = DB.InsertIdentity("INSERT INTO RibbonConfiguration (ParentId, Description, MenuOptionId, [Order], ItemType, ProgramCode) " &
                                                  "VALUES (@Parent, @Desc, @Option, @Order, @Type, @Program)", ConnectionString, Parameters(Info))
            ' The id is written back so the caller can use it as ParentId. For example, a page
            ' inserted as 10 gets a group with ParentId 10, inserted as 11, whose items use
            ' ParentId 11.
            Info.Id = Id
            Return Id
        End Function

        Private Function Update(ByVal Info As CLS_RibbonConfigurationInfo) As Integer
            ' Every column is overwritten, including ItemType and ParentId.
            DB.Exec("UPDATE RibbonConfiguration SET ParentId = @Parent, Description = @Desc, MenuOptionId = @Option, [Order] = @Order, ItemType = @Type, ProgramCode = @Program " &
                    "WHERE Id = @Id", ConnectionString, Parameters(Info))
            Return Info.Id
        End Function

        ''' <summary>Adds a page or a group; returns its id.</summary>
        Public Function InsertParent(ByVal Info As CLS_RibbonConfigurationInfo) As Integer
            ' Same INSERT as InsertChild; the two names do not change what is stored.
            Return Insert(Info)
        End Function

        ''' <summary>Adds an item; returns its id.</summary>
        Public Function InsertChild(ByVal Info As CLS_RibbonConfigurationInfo) As Integer
            Return Insert(Info)
        End Function

        Public Function UpdateParent(ByVal Info As CLS_RibbonConfigurationInfo) As Integer
            ' Same UPDATE as UpdateChild.
            Return Update(Info)
        End Function

        Public Function UpdateChild(ByVal Info As CLS_RibbonConfigurationInfo) As Integer
            Return Update(Info)
        End Function

        ''' <summary>The id of the element of this program, type, caption and parent, or 0.</summary>
        Public Function RibbonGetElementId(ByVal ProgramCode As String, ByVal ItemType As Integer, ByVal Description As String, ByVal ParentId As Integer) As Integer
            ' All four fields must match, and a program code of Nothing is treated as "". When
            ' duplicates exist, the lowest id comes first.
            Dim Id As Object = DB.Scalar("SELECT Id FROM RibbonConfiguration WHERE ISNULL(ProgramCode, '') = @Program AND ItemType = @Type AND Description = @Desc AND ParentId = @Parent ORDER BY Id",
                                         ConnectionString, DB.P("@Program", If(ProgramCode, String.Empty)), DB.P("@Type", ItemType), DB.P("@Desc", Description), DB.P("@Parent", ParentId))
            Return If(Id Is Nothing, 0, CInt(Id))
        End Function

        ''' <summary>One field of an element; "ID_ORDER" is its order.</summary>
        Public Function RibbonGetFieldValue(ByVal Id As Integer, ByVal FieldName As String) As Object
            Dim Column As String
            ' The name is matched case-insensitively against a fixed list, so FieldName itself
            ' never enters the SQL. For example, "id_order" maps to [Order]. An unknown name
            ' throws before any query, and Nothing fails on ToUpperInvariant.
            Select Case FieldName.ToUpperInvariant()
                Case "ID_ORDER", "ORDER" : Column = "[Order]"
                Case "ID_PARENT", "PARENTID" : Column = "ParentId"
                Case "ITEMTYPE" : Column = "ItemType"
                Case "MENUOPTIONID" : Column = "MenuOptionId"
                Case "DESCRIPTION" : Column = "Description"
                Case "PROGRAMCODE" : Column = "ProgramCode"
                Case Else : Throw New ArgumentException(String.Format("Unknown ribbon field {0}", FieldName))
            End Select
            ' The stored value comes back untyped, as DB.Scalar returns it.
            Return DB.Scalar("SELECT " & Column & " FROM RibbonConfiguration WHERE Id = @Id", ConnectionString, DB.P("@Id", Id))
        End Function

        Public Sub RibbonUpdateOrder(ByVal Id As Integer, ByVal Order As Integer)
            ' Only this element changes; siblings keep their order values.
            DB.Exec("UPDATE RibbonConfiguration SET [Order] = @Order WHERE Id = @Id", ConnectionString, DB.P("@Order", Order), DB.P("@Id", Id))
        End Sub

        ''' <summary>Deletes the page's groups that hold no item.</summary>
        Public Sub RibbonRemoveEmptyGroups(ByVal PageId As Integer)
            ' A group survives if any item in the table names it as parent. The page itself is
            ' never deleted here.
            DB.Exec("DELETE FROM RibbonConfiguration WHERE ItemType = @Group AND ParentId = @Page AND Id NOT IN (SELECT ParentId FROM RibbonConfiguration WHERE ItemType = @Item)",
                    ConnectionString, DB.P("@Group", GroupType), DB.P("@Page", PageId), DB.P("@Item", ItemType))
        End Sub

        ''' <summary>Deletes the group's items whose caption is not in the list (all of them for Nothing).</summary>
        Public Sub RibbonRemoveMissingItems(ByVal GroupId As Integer, ByVal CurrentOptionsList As List(Of String))
            Dim Parameters As New List(Of SqlParameter) From {DB.P("@Item", ItemType), DB.P("@Group", GroupId)}
            Dim SQL As String = "DELETE FROM RibbonConfiguration WHERE ItemType = @Item AND ParentId = @Group"
            ' With a Nothing or empty list, every item of the group is deleted. For example, items
            ' "Open", "Save" and "Print" with list {"Open", "Save"} lose only "Print".
            If CurrentOptionsList IsNot Nothing AndAlso CurrentOptionsList.Count > 0 Then
                SQL &= " AND Description NOT IN (" & DB.InList("Keep", CurrentOptionsList, Parameters) & ")"
            End If
            ' Only items directly under GroupId are affected. Groups and pages stay even when left
            ' empty.
            DB.Exec(SQL, ConnectionString, Parameters.ToArray())
        End Sub

        ''' <summary>Gives the page's groups the program code.</summary>
        Public Sub RibbonFixGroupProgramCode(ByVal PageId As Integer, ByVal ProgramCode As String)
            ' Only the page's groups change; the page and its items keep their own program codes.
            DB.Exec("UPDATE RibbonConfiguration SET ProgramCode = @Program WHERE ItemType = @Group AND ParentId = @Page", ConnectionString,
                    DB.P("@Program", ProgramCode), DB.P("@Group", GroupType), DB.P("@Page", PageId))
        End Sub

        ''' <summary>Deletes the items that show the listed menu nodes.</summary>
        Public Sub RibbonRemoveItems(ByVal ListItems As List(Of Integer))
            Dim Parameters As New List(Of SqlParameter) From {DB.P("@Item", ItemType)}
            ' Only item rows are deleted. Pages and groups are untouched whatever their
            ' MenuOptionId holds.
            DB.Exec("DELETE FROM RibbonConfiguration WHERE ItemType = @Item AND MenuOptionId IN (" & DB.InList("Menu", ListItems, Parameters) & ")",
                    ConnectionString, Parameters.ToArray())
        End Sub

        ''' <summary>Deletes the program's items that show the listed menu nodes.</summary>
        Public Sub RibbonRemoveItems(ByVal ProgramCode As String, ByVal ListItems As List(Of Integer))
            Dim Parameters As New List(Of SqlParameter) From {DB.P("@Item", ItemType), DB.P("@Program", ProgramCode)}
            ' ProgramCode is compared without ISNULL, so items with a NULL program code never
            ' match this overload.
            DB.Exec("DELETE FROM RibbonConfiguration WHERE ItemType = @Item AND ProgramCode = @Program AND MenuOptionId IN (" & DB.InList("Menu", ListItems, Parameters) & ")",
                    ConnectionString, Parameters.ToArray())
        End Sub

        ''' <summary>Deletes the groups without items, then the pages without groups.</summary>
        Public Sub RibbonRemoveEmtyPagesAndGroups()
            ' Groups are purged before pages. A page whose groups were all empty therefore loses
            ' them here and is itself deleted by the next statement. For example, page 10 with an
            ' empty group 11 loses 11, then 10.
            DB.Exec("DELETE FROM RibbonConfiguration WHERE ItemType = @Group AND Id NOT IN (SELECT ParentId FROM RibbonConfiguration WHERE ItemType = @Item)",
                    ConnectionString, DB.P("@Group", GroupType), DB.P("@Item", ItemType))
            ' A page is kept while any group names it as parent.
            DB.Exec("DELETE FROM RibbonConfiguration WHERE ItemType = @Page AND Id NOT IN (SELECT ParentId FROM RibbonConfiguration WHERE ItemType = @Group)",
                    ConnectionString, DB.P("@Page", PageType), DB.P("@Group", GroupType))
        End Sub
    End Class
End Namespace
