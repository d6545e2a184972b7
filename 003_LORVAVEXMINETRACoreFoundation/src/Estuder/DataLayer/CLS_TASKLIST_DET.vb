Imports System.Data.SqlClient
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects

Namespace Estuder.DataLayer
    ''' <summary>The steps of the task lists (table TASKLIST_DET), keyed by list and order.</summary>
    Public Class CLS_TASKLIST_DET
        ''' <summary>
        ''' Backing value for ConnectionString. While it is Nothing or empty, the getter falls back
        ''' to the default Estuder connection.
        ''' </summary>
        Private _ConnectionString As String

        ''' <summary>
        ''' The getter asks DB.EstuderConnectionString() again on every read while no value is set.
        ''' Assigning Nothing or "" restores that default, and every query in this class goes
        ''' through this property.
        ''' </summary>
        Public Property ConnectionString As String
            Get
                Return If(String.IsNullOrEmpty(_ConnectionString), DB.EstuderConnectionString(), _ConnectionString)
            End Get
            Set(ByVal value As String)
                _ConnectionString = value
            End Set
        End Property

        ''' <summary>
        ''' Shared by FindBy, GetTaskListItem and the Insert column list. The VALUES list in Insert,
        ''' ToInfo and Parameters must keep this same set of columns, so a column added here has to
        ''' be added in all four places.
        ''' </summary>
        Private Const Columns As String = "TaskList_Id, Item_Id, Item_Desc, ItemTypeId, ItemParam, Item_Order, Next_Item_Succ, Next_Item_Fail, EnabledStatus, Run_Status, Pre_Proc, Post_Proc, Last_Run"

        ''' <summary>
        ''' Returns Nothing for a Nothing row, so GetTaskListItem gives Nothing when the list has no
        ''' step at that order. Fields are read through the CLS_TaskItemInfo.FieldName names.
        ''' </summary>
        Private Shared Function ToInfo(ByVal Row As DataRow) As CLS_TaskItemInfo
            If Row Is Nothing Then Return Nothing
            Dim Info As New CLS_TaskItemInfo() With {
                .TaskListId = DB.Int(Row, CLS_TaskItemInfo.FieldName.TaskListId), .ItemId = DB.Int(Row, CLS_TaskItemInfo.FieldName.ItemId),
                .ItemDescription = DB.Str(Row, CLS_TaskItemInfo.FieldName.ItemDescription), .ItemTypeId = DB.Int(Row, CLS_TaskItemInfo.FieldName.ItemTypeId),
                .ItemParam = DB.Str(Row, CLS_TaskItemInfo.FieldName.ItemParam), .ItemOrder = DB.Int(Row, CLS_TaskItemInfo.FieldName.ItemOrder),
                .NextItemSucc = DB.Int(Row, CLS_TaskItemInfo.FieldName.NextItemSucc), .NextItemFail = DB.Int(Row, CLS_TaskItemInfo.FieldName.NextItemFail),
                .EnabledStatus = DB.Int(Row, CLS_TaskItemInfo.FieldName.EnabledStatus), .ExecutionStatus = DB.Int(Row, CLS_TaskItemInfo.FieldName.RunStatus),
                .InputVariables = DB.Str(Row, CLS_TaskItemInfo.FieldName.InputVariables), .OutputVariables = DB.Str(Row, CLS_TaskItemInfo.FieldName.OutputVariables)}
            ' Last_Run may be NULL. In that case LastExecution keeps whatever value a new
            ' CLS_TaskItemInfo starts with, and DB.Dat is never asked to read a DBNull.
            If Not IsDBNull(Row(CLS_TaskItemInfo.FieldName.LastExecution)) Then Info.LastExecution = DB.Dat(Row, CLS_TaskItemInfo.FieldName.LastExecution)
            Return Info
        End Function

        Private Shared Function Parameters(ByVal Info As CLS_TaskItemInfo) As SqlParameter()
            Return {DB.P("@List", Info.TaskListId), DB.P("@Item", Info.ItemId), DB.P("@Desc", Info.ItemDescription), DB.P("@Type", Info.ItemTypeId),
                    DB.P("@Param", Info.ItemParam), DB.P("@Order", Info.ItemOrder), DB.P("@Succ", Info.NextItemSucc), DB.P("@Fail", Info.NextItemFail),
                    DB.P("@Enabled", Info.EnabledStatus), DB.P("@Status", Info.ExecutionStatus), DB.P("@Pre", Info.InputVariables), DB.P("@Post", Info.OutputVariables),
                    DB.P("@Last", Info.LastExecution)}
        End Function

        ''' <summary>The steps matching the list and order given (0 matches all), in order.</summary>
        Public Function FindBy(ByVal Info As CLS_TaskItemInfo) As List(Of CLS_TaskItemInfo)
            ' "WHERE 1 = 1" lets each filter below add " AND ..." without checking whether it is
            ' the first condition.
            Dim SQL As String = "SELECT " & Columns & " FROM TASKLIST_DET WHERE 1 = 1"
            Dim Parameters As New List(Of SqlParameter)
            ' An id of 0 or below adds no condition. For example, TaskListId 5 with ItemId 0
            ' returns every step of list 5, and both at 0 return all steps. The second filter
            ' matches Item_Id, not Item_Order.
            If Info.TaskListId > 0 Then SQL &= " AND TaskList_Id = @List" : Parameters.Add(DB.P("@List", Info.TaskListId))
            If Info.ItemId > 0 Then SQL &= " AND Item_Id = @Item" : Parameters.Add(DB.P("@Item", Info.ItemId))
            Dim Result As New List(Of CLS_TaskItemInfo)
            ' Sorting by list and then Item_Order groups each list's steps in run order. When no
            ' row matches, the result is an empty list, never Nothing.
            For Each Row As DataRow In DB.Table(SQL & " ORDER BY TaskList_Id, Item_Order", ConnectionString, Parameters.ToArray()).Rows
                Result.Add(ToInfo(Row))
            Next
            Return Result
        End Function

        ''' <summary>
        ''' TaskList_Id and Item_Order come from Info and are not generated. The result is whatever
        ''' DB.Exec returns for the insert.
        ''' </summary>
        Public Function Insert(ByVal Info As CLS_TaskItemInfo) As Integer
            Return DB.Exec("INSERT INTO TASKLIST_DET (" & Columns & ") VALUES (@List, @Item, @Desc, @Type, @Param, @Order, @Succ, @Fail, @Enabled, @Status, @Pre, @Post, @Last)",
                           ConnectionString, Parameters(Info))
        End Function

        ''' <summary>
        ''' The row is found by TaskList_Id and Item_Order, so Update can change Item_Id but cannot
        ''' move a step to another order. Moving a step needs Delete followed by Insert.
        ''' </summary>
        Public Function Update(ByVal Info As CLS_TaskItemInfo) As Integer
            Return DB.Exec("UPDATE TASKLIST_DET SET Item_Id = @Item, Item_Desc = @Desc, ItemTypeId = @Type, ItemParam = @Param, Next_Item_Succ = @Succ, Next_Item_Fail = @Fail, " &
                           "EnabledStatus = @Enabled, Run_Status = @Status, Pre_Proc = @Pre, Post_Proc = @Post, Last_Run = @Last WHERE TaskList_Id = @List AND Item_Order = @Order",
                           ConnectionString, Parameters(Info))
        End Function

        ''' <summary>
        ''' Removes a single step, addressed by the same list-and-order key that Update uses.
        ''' </summary>
        Public Function Delete(ByVal TaskListId As Integer, ByVal ItemOrder As Integer) As Integer
            Return DB.Exec("DELETE FROM TASKLIST_DET WHERE TaskList_Id = @List AND Item_Order = @Order", ConnectionString, DB.P("@List", TaskListId), DB.P("@Order", ItemOrder))
        End Function

        ''' <summary>
        ''' Removes every step of the list in one statement. The header row in TASKLIST_HDR is left
        ''' untouched.
        ''' </summary>
        Public Function ClearItems(ByVal TaskListId As Integer) As Integer
            Return DB.Exec("DELETE FROM TASKLIST_DET WHERE TaskList_Id = @List", ConnectionString, DB.P("@List", TaskListId))
        End Function

        ''' <summary>
        ''' Reads at most one row: DB.FirstRow picks it and ToInfo turns a missing row into Nothing.
        ''' </summary>
        Public Function GetTaskListItem(ByVal TaskListId As Integer, ByVal ItemOrder As Integer) As CLS_TaskItemInfo
            Return ToInfo(DB.FirstRow("SELECT " & Columns & " FROM TASKLIST_DET WHERE TaskList_Id = @List AND Item_Order = @Order", ConnectionString,
                                      DB.P("@List", TaskListId), DB.P("@Order", ItemOrder)))
        End Function
    End Class
End Namespace
