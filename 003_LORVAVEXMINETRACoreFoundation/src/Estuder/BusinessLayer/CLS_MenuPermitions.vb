' Business-layer wrapper that passes menu permission reads and writes straight to a data-layer
' object of the same class name, created together with each instance. Permissions can be saved or
' read by user initials, by position code or by group code. The connection string is not stored
' here: the property reads and writes the data-layer object's own value.
Namespace Estuder.BusinessLayer
Public Class CLS_MenuPermitions
    Private cx As New DataLayer.CLS_MenuPermitions
    Public Property ConnectionString As String
        Get
            Return cx.ConnectionString
        End Get
        Set(value As String)
            cx.ConnectionString = value
        End Set
    End Property
    Public Function SaveMenuPermition(Initials As String, ItemId As Integer, Permition As Boolean) As Boolean
        Return cx.SaveMenuPermition(Initials, ItemId, Permition)
    End Function

    Public Function SavePositionMenuPermition(PositionCode As String, ItemId As Integer, Permition As Boolean) As Boolean
        Return cx.SavePositionMenuPermition(PositionCode, ItemId, Permition)
    End Function
    Public Function SaveGroupMenuPermition(GroupCode As String, ItemId As Integer, Permition As Boolean) As Boolean
        Return cx.SaveGroupMenuPermition(GroupCode, ItemId, Permition)
    End Function
    Public Function GetMenuPermitionsByUser(Initials As String) As DataTable
        Return cx.GetMenuPermitionsByUser(Initials)
    End Function

    Public Function GetMenuPermitionByPositionCode(PositionCode As String) As DataTable
        Return cx.GetMenuPermitionByPositionCode(PositionCode)
    End Function

    Public Function GetMenuPermitionByGroupCode(GroupCode As String) As DataTable
        Return cx.GetMenuPermitionByGroupCode(GroupCode)
    End Function

    ''' <summary>
    ''' Takes the user, position and group keys together and hands all three to the data layer in
    ''' one call, instead of calling the three separate lookups above.
    ''' </summary>
    Public Function GetAllUserPermitions(Initials As String, PositionCode As String, GroupCode As String) As DataTable
        Return cx.GetAllUserPermitions(Initials, PositionCode, GroupCode)
    End Function

    ''' <summary>
    ''' Returns the data layer's Boolean result unchanged; no check is made here.
    ''' </summary>
    Public Function ActivateMenuForUser(Initials As String) As Boolean
        Return cx.ActivateMenuForUser(Initials)
    End Function


End Class
End Namespace
