Imports System.Data.SqlClient
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects

Namespace Estuder.DataLayer
    ''' <summary>The task lists (table TASKLIST_HDR).</summary>
    Public Class CLS_TASKLIST_HDR
        ''' <summary>
        ''' Backing value for ConnectionString. Nothing or empty means the default Estuder
        ''' connection is used.
        ''' </summary>
        Private _ConnectionString As String

        ''' <summary>
        ''' Works the same way as in CLS_TASKLIST_DET. The default is fetched on each read until a
        ''' non-empty value is assigned.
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
        ''' Used only by GetTaskList and FindBy. Insert names its own columns without TaskList_Id,
        ''' because that id is generated and read back by DB.InsertIdentity.
        ''' </summary>
        Private Const Columns As String = "TaskList_Id, Code, TaskList_Name, Description, Enabled_Status, Create_Date, Create_User, Current_Step, Silence_Mode"

        ''' <summary>
        ''' Returns Nothing for a Nothing row, so GetTaskList gives Nothing for an unknown id.
        ''' Enabled_Status and Silence_Mode are read as Boolean, while Current_Step is read as an
        ''' integer.
        ''' </summary>
        Private Shared Function ToInfo(ByVal Row As DataRow) As CLS_TaskListInfo
            If Row Is Nothing Then Return Nothing
            Return New CLS_TaskListInfo() With {
                .Id = DB.Int(Row, CLS_TaskListInfo.FieldName.Id), .Code = DB.Str(Row, CLS_TaskListInfo.FieldName.Code), .Name = DB.Str(Row, CLS_TaskListInfo.FieldName.Name),
                .Description = DB.Str(Row, CLS_TaskListInfo.FieldName.Description), .EnabledStatus = DB.Bool(Row, CLS_TaskListInfo.FieldName.EnabledStatus),
                .CreationDate = DB.Dat(Row, CLS_TaskListInfo.FieldName.CreationDate), .CreationUser = DB.Str(Row, CLS_TaskListInfo.FieldName.CreationUser),
                .CurrentStep = DB.Int(Row, CLS_TaskListInfo.FieldName.CurrentStep), .IsSilenceMode = DB.Bool(Row, CLS_TaskListInfo.FieldName.IsSilenceMode)}
        End Function

        ''' <summary>
        ''' Looks up a list by its generated id.
        ''' </summary>
        Public Function GetTaskList(ByVal TaskListId As Integer) As CLS_TaskListInfo
            Return ToInfo(DB.FirstRow("SELECT " & Columns & " FROM TASKLIST_HDR WHERE TaskList_Id = @Id", ConnectionString, DB.P("@Id", TaskListId)))
        End Function

        Private Shared Function Parameters(ByVal Info As CLS_TaskListInfo) As SqlParameter()
            Return {DB.P("@Code", Info.Code), DB.P("@Name", Info.Name), DB.P("@Desc", Info.Description), DB.P("@Enabled", Info.EnabledStatus),
                    DB.P("@Date", If(Info.CreationDate = Date.MinValue, Now, Info.CreationDate)), DB.P("@User", Info.CreationUser), DB.P("@Step", Info.CurrentStep),
                    DB.P("@Silence", Info.IsSilenceMode), DB.P("@Id", Info.Id)}
        End Function

        ''' <summary>
        ''' Returns the new TaskList_Id from DB.InsertIdentity. Info.Id is not changed here, so
        ''' callers must keep the returned value.
        ''' </summary>
        Public Function Insert(ByVal Info As CLS_TaskListInfo) As Integer
            Return DB.InsertIdentity("INSERT INTO TASKLIST_HDR (Code, TaskList_Name, Description, Enabled_Status, Create_Date, Create_User, Current_Step, Silence_Mode) " &
                                     "VALUES (@Code, @Name, @Desc, @Enabled, @Date, @User, @Step, @Silence)", ConnectionString, Parameters(Info))
        End Function

        ''' <summary>
        ''' Rewrites every column except TaskList_Id and Create_Date, so the creation date set at
        ''' insert time stays. Create_User is still overwritten from Info.
        ''' </summary>
        Public Function Update(ByVal Info As CLS_TaskListInfo) As Integer
            Return DB.Exec("UPDATE TASKLIST_HDR SET Code = @Code, TaskList_Name = @Name, Description = @Desc, Enabled_Status = @Enabled, Create_User = @User, " &
                           "Current_Step = @Step, Silence_Mode = @Silence WHERE TaskList_Id = @Id", ConnectionString, Parameters(Info))
        End Function

        ''' <summary>
        ''' Deletes only the header row. The list's steps live in TASKLIST_DET and are removed
        ''' through CLS_TASKLIST_DET.ClearItems.
        ''' </summary>
        Public Function Delete(ByVal TaskListId As Integer) As Integer
            Return DB.Exec("DELETE FROM TASKLIST_HDR WHERE TaskList_Id = @Id", ConnectionString, DB.P("@Id", TaskListId))
        End Function

        ''' <summary>The id of the list with this name, or 0.</summary>
        Public Function GetTaskListId(ByVal TaskListName As String) As Integer
            ' Several lists may share a name. The ORDER BY puts the lowest TaskList_Id first.
            Dim Id As Object = DB.Scalar("SELECT TaskList_Id FROM TASKLIST_HDR WHERE TaskList_Name = @Name ORDER BY TaskList_Id", ConnectionString, DB.P("@Name", TaskListName))
            ' A missing row gives Nothing, which becomes 0. Valid ids from the generated key are
            ' positive, so 0 never names a real list.
            Return If(Id Is Nothing, 0, CInt(Id))
        End Function

        Public Function GetTaskListName(ByVal TaskListId As Integer) As String
            Dim Name As Object = DB.Scalar("SELECT TaskList_Name FROM TASKLIST_HDR WHERE TaskList_Id = @Id", ConnectionString, DB.P("@Id", TaskListId))
            ' A missing row gives an empty string, so an unknown id cannot be told apart from a
            ' list with an empty name.
            Return If(Name Is Nothing, String.Empty, CStr(Name))
        End Function

        ''' <summary>
        ''' Returns only the four columns needed to pick a list, sorted by Code rather than by id.
        ''' </summary>
        Public Function GetSimpleHelpTable() As DataTable
            Return DB.Table("SELECT TaskList_Id, Code, TaskList_Name, Description FROM TASKLIST_HDR ORDER BY Code", ConnectionString)
        End Function

        ''' <summary>The lists matching the id, code and name given (empty ones match all).</summary>
        Public Function FindBy(ByVal Info As CLS_TaskListInfo) As List(Of CLS_TaskListInfo)
            ' Starts from "1 = 1" so that each optional condition can be appended with AND.
            Dim SQL As String = "SELECT " & Columns & " FROM TASKLIST_HDR WHERE 1 = 1"
            Dim Parameters As New List(Of SqlParameter)
            ' An id of 0 or below, or an empty Code or Name, adds no condition. For example, Id 0,
            ' Code "" and Name "Daily" returns every list named exactly "Daily".
            If Info.Id > 0 Then SQL &= " AND TaskList_Id = @Id" : Parameters.Add(DB.P("@Id", Info.Id))
            ' Code and Name match exactly, not by pattern.
            If Not String.IsNullOrEmpty(Info.Code) Then SQL &= " AND Code = @Code" : Parameters.Add(DB.P("@Code", Info.Code))
            If Not String.IsNullOrEmpty(Info.Name) Then SQL &= " AND TaskList_Name = @Name" : Parameters.Add(DB.P("@Name", Info.Name))
            Dim Result As New List(Of CLS_TaskListInfo)
            ' Rows are sorted by id. The result is an empty list when nothing matches.
            For Each Row As DataRow In DB.Table(SQL & " ORDER BY TaskList_Id", ConnectionString, Parameters.ToArray()).Rows
                Result.Add(ToInfo(Row))
            Next
            Return Result
        End Function
    End Class
End Namespace
