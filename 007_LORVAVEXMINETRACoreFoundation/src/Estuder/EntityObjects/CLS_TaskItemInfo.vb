' Task item record keyed by TaskListId and ItemId, with FieldName giving the column for each
' property. NextItemSucc and NextItemFail hold integer item ids.
Imports System

Namespace Estuder.EntityObjects


''' <summary>
''' Objeto de informacion para la tabla de items de tareas (TaskItem)
''' </summary>
Public Class CLS_TaskItemInfo

    Public Property TaskListId As Integer
    Public Property ItemId As Integer
    Public Property ItemDescription As String = String.Empty
    Public Property ItemTypeId As Integer
    Public Property ItemParam As String = String.Empty
    Public Property ItemOrder As Integer
    Public Property NextItemSucc As Integer
    Public Property NextItemFail As Integer
    Public Property EnabledStatus As Integer
    ''' <summary>
    ''' Its column constant is FieldName.RunStatus, not a name matching ExecutionStatus.
    ''' </summary>
    Public Property ExecutionStatus As Integer
    ''' <summary>
    ''' Starts at Today, the current date at midnight, rather than the default Date value.
    ''' </summary>
    Public Property LastExecution As DateTime = Today
    Public Property InputVariables As String = String.Empty
    Public Property OutputVariables As String = String.Empty

    Public Class FieldName

        Public Const TaskListId As String = "TaskList_Id"
        Public Const ItemId As String = "Item_Id"
        Public Const ItemDescription As String = "Item_Desc"
        Public Const ItemTypeId As String = "ItemTypeId"
        Public Const ItemParam As String = "ItemParam"
        Public Const ItemOrder As String = "Item_Order"
        Public Const NextItemSucc As String = "Next_Item_Succ"
        Public Const NextItemFail As String = "Next_Item_Fail"
        Public Const EnabledStatus As String = "EnabledStatus"
        Public Const RunStatus As String = "Run_Status"
        ''' <summary>
        ''' The input and output variables live in the Pre_Proc and Post_Proc columns, and the last
        ''' execution lives in Last_Run. Code mapping rows must use these constants rather than the
        ''' property names.
        ''' </summary>
        Public Const InputVariables As String = "Pre_Proc"
        Public Const OutputVariables As String = "Post_Proc"
        Public Const LastExecution As String = "Last_Run"

    End Class

End Class
End Namespace
