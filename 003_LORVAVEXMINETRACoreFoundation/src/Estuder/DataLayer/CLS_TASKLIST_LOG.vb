Imports System.Data.SqlClient
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer

Namespace Estuder.DataLayer
    ''' <summary>One event of a task list's run (table TASKLIST_LOG).</summary>
    Public Class CLS_TASKLIST_LOG
        ''' <summary>
        ''' Set by Insert to the generated key. It is not used as a filter in findBy.
        ''' </summary>
        Public Property Id As Integer
        Public Property TaskList_id As Integer
        Public Property TaskList_Name As String
        Public Property Item_Id As Integer
        Public Property Item_Desc As String
        Public Property Item_Order As Integer
        ''' <summary>
        ''' Event_Type and Event_Result are stored as plain integers. Only Event_Type can be used as
        ''' a filter.
        ''' </summary>
        Public Property Event_Type As Integer
        ''' <summary>
        ''' Insert writes this value as it is, so an event whose date is never set is written with
        ''' DateTime's default value.
        ''' </summary>
        Public Property Event_Date As DateTime
        Public Property Event_User As String
        Public Property Event_Desc As String
        Public Property Event_Result As Integer

        ''' <summary>Writes the event; returns its id.</summary>
        Public Function Insert() As Integer
            ' Every property except Id goes into the insert, and the generated key is stored back
            ' into Id on this same instance.
            Id = DB.InsertIdentity("INSERT INTO TASKLIST_LOG (TaskList_Id, TaskList_Name, Item_Id, Item_Desc, Item_Order, Event_Type, Event_Date, Event_User, Event_Desc, Event_Result) " &
                                   "VALUES (@List, @Name, @Item, @ItemDesc, @Order, @Type, @Date, @User, @Desc, @Result)", DB.EstuderConnectionString(),
                                   DB.P("@List", TaskList_id), DB.P("@Name", TaskList_Name), DB.P("@Item", Item_Id), DB.P("@ItemDesc", Item_Desc), DB.P("@Order", Item_Order),
                                   DB.P("@Type", Event_Type), DB.P("@Date", Event_Date), DB.P("@User", Event_User), DB.P("@Desc", Event_Desc), DB.P("@Result", Event_Result))
            ' The returned id is the same value now held in Id.
            Return Id
        End Function

        ''' <summary>The events of the list, item and type given (0 matches all), oldest first.</summary>
        Public Shared Function findBy(ByVal Filter As CLS_TASKLIST_LOG) As CLS_TASKLIST_LOG()
            ' Shared, so it is called on the class with a filter object. Only the filter's
            ' TaskList_id, Item_Id and Event_Type are read.
            Dim SQL As String = "SELECT Id, TaskList_Id, TaskList_Name, Item_Id, Item_Desc, Item_Order, Event_Type, Event_Date, Event_User, Event_Desc, Event_Result FROM TASKLIST_LOG WHERE 1 = 1"
            Dim Parameters As New List(Of SqlParameter)
            ' Each id of 0 or below is left out of the query. For example, TaskList_id 3 with
            ' Item_Id 0 and Event_Type 2 returns every type-2 event of list 3, from any item.
            If Filter.TaskList_id > 0 Then SQL &= " AND TaskList_Id = @List" : Parameters.Add(DB.P("@List", Filter.TaskList_id))
            If Filter.Item_Id > 0 Then SQL &= " AND Item_Id = @Item" : Parameters.Add(DB.P("@Item", Filter.Item_Id))
            If Filter.Event_Type > 0 Then SQL &= " AND Event_Type = @Type" : Parameters.Add(DB.P("@Type", Filter.Event_Type))
            Dim Result As New List(Of CLS_TASKLIST_LOG)
            ' Every row becomes a new CLS_TASKLIST_LOG, sorted by ascending Id.
            For Each Row As DataRow In DB.Table(SQL & " ORDER BY Id", DB.EstuderConnectionString(), Parameters.ToArray()).Rows
                Result.Add(New CLS_TASKLIST_LOG() With {
                    .Id = DB.Int(Row, "Id"), .TaskList_id = DB.Int(Row, "TaskList_Id"), .TaskList_Name = DB.Str(Row, "TaskList_Name"), .Item_Id = DB.Int(Row, "Item_Id"),
                    .Item_Desc = DB.Str(Row, "Item_Desc"), .Item_Order = DB.Int(Row, "Item_Order"), .Event_Type = DB.Int(Row, "Event_Type"), .Event_Date = DB.Dat(Row, "Event_Date"),
                    .Event_User = DB.Str(Row, "Event_User"), .Event_Desc = DB.Str(Row, "Event_Desc"), .Event_Result = DB.Int(Row, "Event_Result")})
            Next
            ' Returned as an array, which is empty when nothing matches.
            Return Result.ToArray()
        End Function
    End Class
End Namespace
