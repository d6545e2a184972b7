Imports System.Data.SqlClient
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer

Namespace Estuder.DataLayer
    ''' <summary>
    ''' The menu permissions (table MENU_PERMITIONS): which menu nodes a user (by initials), a
    ''' position or a group may see, each row with the taskbar shortcut and favourite it carries.
    ''' </summary>
    Public Class CLS_MenuPermitions
        ''' <summary>
        ''' Holder type codes stored in HolderType. The same Code can exist under U, P and G without
        ''' clashing, because every query pairs Code with HolderType.
        ''' </summary>
        Public Const ByUser As String = "U"
        Public Const ByPosition As String = "P"
        Public Const ByGroup As String = "G"

        ''' <summary>
        ''' Backing value for ConnectionString. Nothing or an empty string means the default Estuder
        ''' connection is used.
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

        ''' <summary>Grants (True) or withdraws (False) one menu node to one holder.</summary>
        Private Function SavePermition(ByVal HolderType As String, ByVal Code As String, ByVal ItemId As Integer, ByVal Permition As Boolean) As Boolean
            ' The delete always runs first, so granting or withdrawing leaves at most one row for
            ' this holder and node. Re-granting a node resets its Taskbar to 0 and Favoritos to
            ' ''.
            DB.Exec("DELETE FROM MENU_PERMITIONS WHERE HolderType = @Type AND Code = @Code AND MenuId = @MenuId", ConnectionString,
                    DB.P("@Type", HolderType), DB.P("@Code", Code), DB.P("@MenuId", ItemId))
            If Permition Then
                DB.Exec("INSERT INTO MENU_PERMITIONS (HolderType, Code, MenuId, Taskbar, Favoritos) VALUES (@Type, @Code, @MenuId, 0, '')", ConnectionString,
                        DB.P("@Type", HolderType), DB.P("@Code", Code), DB.P("@MenuId", ItemId))
            End If
            ' Every path that returns gives True.
            Return True
        End Function

        Public Function SaveMenuPermition(ByVal Initials As String, ByVal ItemId As Integer, ByVal Permition As Boolean) As Boolean
            Return SavePermition(ByUser, Initials, ItemId, Permition)
        End Function

        Public Function SavePositionMenuPermition(ByVal PositionCode As String, ByVal ItemId As Integer, ByVal Permition As Boolean) As Boolean
            Return SavePermition(ByPosition, PositionCode, ItemId, Permition)
        End Function

        Public Function SaveGroupMenuPermition(ByVal GroupCode As String, ByVal ItemId As Integer, ByVal Permition As Boolean) As Boolean
            Return SavePermition(ByGroup, GroupCode, ItemId, Permition)
        End Function

        Private Function GetPermitions(ByVal HolderType As String, ByVal Code As String) As DataTable
            ' Only the rows of exactly this holder type and code are returned, ordered by MenuId.
            Return DB.Table("SELECT MenuId, Taskbar, Favoritos FROM MENU_PERMITIONS WHERE HolderType = @Type AND Code = @Code ORDER BY MenuId", ConnectionString,
                            DB.P("@Type", HolderType), DB.P("@Code", Code))
        End Function

        Public Function GetMenuPermitionsByUser(ByVal Initials As String) As DataTable
            Return GetPermitions(ByUser, Initials)
        End Function

        Public Function GetMenuPermitionByPositionCode(ByVal PositionCode As String) As DataTable
            Return GetPermitions(ByPosition, PositionCode)
        End Function

        Public Function GetMenuPermitionByGroupCode(ByVal GroupCode As String) As DataTable
            Return GetPermitions(ByGroup, GroupCode)
        End Function

        ''' <summary>
        ''' Everything the user may see: the rows given to the user, to the user's position and to
        ''' the user's group, together.
        ''' </summary>
        Public Function GetAllUserPermitions(ByVal Initials As String, ByVal PositionCode As String, ByVal GroupCode As String) As DataTable
            ' The three holders are combined in one query. A node granted through several holders
            ' appears once per grant, so MenuId can repeat and callers must tolerate duplicates. A
            ' Nothing code becomes '' and matches only rows stored with an empty Code. For
            ' example, user "ABC" with a Nothing position gets the U/ABC rows plus any P/'' rows.
            Return DB.Table("SELECT MenuId, Taskbar, Favoritos FROM MENU_PERMITIONS WHERE (HolderType = @User AND Code = @Initials) " &
                            "OR (HolderType = @Position AND Code = @PositionCode) OR (HolderType = @Group AND Code = @GroupCode) ORDER BY MenuId", ConnectionString,
                            DB.P("@User", ByUser), DB.P("@Initials", If(Initials, String.Empty)), DB.P("@Position", ByPosition),
                            DB.P("@PositionCode", If(PositionCode, String.Empty)), DB.P("@Group", ByGroup), DB.P("@GroupCode", If(GroupCode, String.Empty)))
        End Function

        ''' <summary>Gives the user every menu node not yet granted to the user.</summary>
        Public Function ActivateMenuForUser(ByVal Initials As String) As Boolean
            ' Adds one user row for each NIVMEN00 node the user does not hold yet. A second run
            ' therefore inserts nothing, and nodes already granted keep their Taskbar and
            ' Favoritos values. Grants made to the user's position or group are not considered.
            DB.Exec("INSERT INTO MENU_PERMITIONS (HolderType, Code, MenuId, Taskbar, Favoritos) SELECT @Type, @Code, N.Id, 0, '' FROM NIVMEN00 N " &
                    "WHERE N.Id NOT IN (SELECT MenuId FROM MENU_PERMITIONS WHERE HolderType = @Type AND Code = @Code)", ConnectionString,
                    DB.P("@Type", ByUser), DB.P("@Code", Initials))
            ' Returns True whenever the insert returns, including when no rows were added.
            Return True
        End Function
    End Class
End Namespace
