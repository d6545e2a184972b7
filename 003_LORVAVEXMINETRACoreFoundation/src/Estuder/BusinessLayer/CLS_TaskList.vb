' Manages a task list stored as one header row and ordered detail rows, each detail row being one
' executable step. The constructor loads both through the header and detail data-access objects
' and copies the step fields into parallel arrays indexed by zero-based step, counting steps per
' run status. Editing paths (InsertTaskList, UpdateTaskList, SaveTaskList) rewrite the detail rows
' from either MenuItems plus the arrays or from ListDetail. Execution starts a variable session
' (InitTaskListExecution), fills step input variables before a step (Pre_ProcessTask_Item),
' records the outcome after it (Post_ProcessTask_Item) and ends with CloseSession. Most steps
' write an event-log row.
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer
Imports LORVAVEX.EVRERA

Namespace Estuder.BusinessLayer
''' <summary>
''' Holds one loaded task list. The header entity and ListDetail are the objects written back to
''' storage, while the arrays are copies made at load time.
''' </summary>
Public Class CLS_TaskList
    '   Definiciones 
    Public Const ItemRunStatusPending As Integer = 0
    ''' <summary>
    ''' Run status codes as stored in each detail row's ExecutionStatus. Any other stored value is
    ''' counted in no accumulator and shows as "Desconocido".
    ''' </summary>
    Public Const ItemRunStatusOK As Integer = 1
    Public Const ItemRunStatusError As Integer = 2

    ''' <summary>
    ''' Display texts paired one-to-one with the three status codes above. StringItemRunStatus and
    ''' UpdateItemTaskStatus return them.
    ''' </summary>
    Public Const StringItemRunStatusPending As String = "Pendiente"
    Public Const StringItemRunStatusOK As String = "Ejecutada OK"
    Public Const StringItemRunStatusError As String = "Ejecutada Error"

    Public Const DateFormat As String = "dd-MMM-yyyy HH:mm:ss"

    ' Códigos de tipo de evento
    Public Const LogBeginExecuteListSeq As Integer = 1
    ''' <summary>
    ''' Event_Type values written to the log rows. LogBeginExecuteListSeq is written when a session
    ''' starts.
    ''' </summary>
    Public Const LogEndExecuteListSeq As Integer = 2
    Public Const LogExecuteStepSeq As Integer = 3

    ''' <summary>
    ''' UpdateItemTaskStatus writes LogExecuteStep when its mode argument is 1 and LogExecuteStepSeq
    ''' (3) otherwise. ResetList writes LogResetList.
    ''' </summary>
    Public Const LogExecuteStep As Integer = 4
    Public Const LogResetList As Integer = 5
    Public Const LogCancelExecuteList As Integer = 6

    ' Acceso a datos
    Private hs As CLS_TASKLIST_HDR

    ''' <summary>
    ''' Header (hs) and detail (det) data-access objects. Both are created in every constructor, so
    ''' the data methods can use them without a null check.
    ''' </summary>
    Private det As CLS_TASKLIST_DET
    ''' <summary>
    ''' Header entity loaded by GetTaskList or created by InsertTaskList/SaveTaskList.
    ''' UpdateNextStep and ResetList write through it and need it to be set.
    ''' </summary>
    Private taskListInfo As CLS_TaskListInfo
    ''' <summary>
    ''' Variable session for an execution run. It is Nothing until InitTaskListExecution, and
    ''' CloseSession sets it back to Nothing, so the next Pre_ProcessTask_Item opens a fresh
    ''' session.
    ''' </summary>
    Private s_vars As CLS_SESS_VARS
    '   Propiedades
    Public Property Id As Integer

    Public Property Code As String = String.Empty
    Public Property Name As String = String.Empty
    Public Property Description As String = String.Empty
    ''' <summary>
    ''' Copied from the header at load only. UpdateNextStep takes its own argument and does not read
    ''' or update this property.
    ''' </summary>
    Public Property currentStep As Integer
    Public Property IsSilenceMode As Boolean = False

    ' arreglos de Pasos de tareas
    Public Property NbrItems As Integer
    ''' <summary>
    ''' Load resizes this to the step count but leaves the elements Nothing. Pre_ProcessTask_Item
    ''' uses its Length as the step bound, and the insert/update paths read option Ids from it.
    ''' </summary>
    Public Property MenuItems As CLS_MenuOptionInfo()
    ''' <summary>
    ''' Detail entities in the order det.FindBy returned them. Index i here matches index i in every
    ''' parallel array after load. InsertTaskList and UpdateTaskList call Add on it, so it must not
    ''' be Nothing when they run.
    ''' </summary>
    Public Property ListDetail As List(Of CLS_TaskItemInfo)
    ''' <summary>
    ''' Parallel arrays indexed by zero-based step. InsertTaskList and UpdateTaskList read them at
    ''' each MenuItems index, so they must be at least as long as MenuItems.
    ''' </summary>
    Public Property ItemTypes As Integer()
    Public Property ItemParams As String()

    Public Property NextItemSucc As Integer()
    Public Property NextItemFail As Integer()
    Public Property ItemDesc As String()
    Public Property ItemPreProc As String()
    Public Property ItemPostProc As String()
    ''' <summary>
    ''' Run status and last execution time as loaded. Later status updates and resets change only
    ''' ListDetail and storage, not these arrays.
    ''' </summary>
    Public Property ItemRunStatus As Integer()
    Public Property ItemLastRun As DateTime()

    ' Acumuladores de cantidad de pasos por estado de ejecución
    Public Property nbrPending As Integer
    ''' <summary>
    ''' Counts of loaded steps per status. They are only incremented, once per step during load. A
    ''' status outside 0–2 adds to none of them, so their sum can be below NbrItems.
    ''' </summary>
    Public Property nbrRunOK As Integer
    Public Property nbrRunError As Integer

    '====================================================================
    '-------------------------------------------------------------------- 
    'FIN AREA DEFINICION DE VARIABLES DE CLASE                         ||
    '====================================================================

    Public Sub New()
        ' Leaves taskListInfo, ListDetail and the arrays unset. A caller building a new list must
        ' assign them before InsertTaskList or SaveTaskList.
        hs = New CLS_TASKLIST_HDR()
        Me.det = New CLS_TASKLIST_DET()
    End Sub

    Public Sub New(TaskId As Integer)
        hs = New CLS_TASKLIST_HDR()
        Me.det = New CLS_TASKLIST_DET()
        ' Loads the header and steps at once. A missing header or detail result throws out of the
        ' constructor.
        GetTaskList(TaskId)
    End Sub

    '===== Carga detalle de lista de tareas ======
    Private Sub GetTaskList(ByVal taskListId As Integer)
        Try
            ' The header is fetched first. The detail lookup below still runs when the header is
            ' missing, and the null check afterwards covers both results.
            Me.taskListInfo = hs.GetTaskList(taskListId)
            '================= Buscar detalle items ========================
            Dim g As New CLS_TaskItemInfo
            g.TaskListId = taskListId
            ' A probe entity carrying only TaskListId acts as the search filter for the detail
            ' rows of this list.
            Me.ListDetail = det.FindBy(g)
            '------------- Carga listas ------------------
            If Me.taskListInfo Is Nothing = False AndAlso Me.ListDetail Is Nothing = False Then

                ' An empty detail list is accepted. In that case the header fields are not copied
                ' either, so Name, Code and the arrays stay at their defaults.
                Me.NbrItems = ListDetail.Count

                If Me.NbrItems > 0 Then

                    Name = taskListInfo.Name
                    Id = taskListId
                    Code = taskListInfo.Code
                    Description = taskListInfo.Description
                    currentStep = taskListInfo.CurrentStep
                    Me.IsSilenceMode = taskListInfo.IsSilenceMode
                    ' Variable de indexación
                    Dim index As Integer

                    ' Index runs 1..NbrItems while the arrays use index-1. Each pass grows every
                    ' array by one with ReDim Preserve, so with 3 steps the arrays end with 3
                    ' elements, filled from ListDetail(0..2).
                    For index = 1 To Me.NbrItems
                        ' MenuItems is only resized here; its elements stay Nothing.
                        ReDim Preserve MenuItems(index - 1)
                        ReDim Preserve Me.NextItemSucc(index - 1)
                        ReDim Preserve Me.NextItemFail(index - 1)
                        ReDim Preserve Me.ItemDesc(index - 1)

                        ReDim Preserve ItemTypes(index - 1)
                        ReDim Preserve ItemParams(index - 1)

                        ReDim Preserve Me.ItemRunStatus(index - 1)
                        ReDim Preserve Me.ItemLastRun(index - 1)

                        ReDim Preserve Me.ItemPreProc(index - 1)
                        ReDim Preserve Me.ItemPostProc(index - 1)

                        Me.ItemDesc(index - 1) = ListDetail(index - 1).ItemDescription

                        ItemTypes(index - 1) = ListDetail(index - 1).ItemTypeId
                        ItemParams(index - 1) = ListDetail(index - 1).ItemParam

                        Me.ItemPreProc(index - 1) = ListDetail(index - 1).InputVariables
                        Me.ItemPostProc(index - 1) = ListDetail(index - 1).OutputVariables
                        Me.NextItemSucc(index - 1) = ListDetail(index - 1).NextItemSucc
                        Me.NextItemFail(index - 1) = ListDetail(index - 1).NextItemFail

                        ' Example: stored statuses 0, 1, 1, 2 give nbrPending=1, nbrRunOK=2,
                        ' nbrRunError=1.
                        Dim itemStatus As Integer = ListDetail(index - 1).ExecutionStatus
                        Me.ItemRunStatus(index - 1) = itemStatus
                        Me.ItemLastRun(index - 1) = ListDetail(index - 1).LastExecution

                        '--------------- Cuenta Status --------------------------
                        If itemStatus = ItemRunStatusPending Then Me.nbrPending += 1
                        If itemStatus = ItemRunStatusOK Then Me.nbrRunOK += 1
                        If itemStatus = ItemRunStatusError Then Me.nbrRunError += 1
                    Next index
                End If
            Else
                ' Caught just below and rewrapped, so the caller sees "GetTaskList error Lista de
                ' tareas asociada no existe".
                Throw New Exception("Lista de tareas asociada no existe")
            End If
        Catch ex As Exception
            ' Every failure is printed to the console and rethrown as a plain Exception carrying
            ' only the message text. The original exception type and stack are dropped, a pattern
            ' repeated across this class.
            Dim s As String = String.Format("GetTaskList error {0}", ex.Message)
            Console.WriteLine(s)
            Throw New Exception(s)
        End Try
    End Sub


    '=========== Cadena términos de estado =========================
    Public Function StringItemRunStatus(index As Integer) As String
        ' index is the zero-based step, and the text reflects the status as loaded, not later
        ' updates.
        If Me.ItemRunStatus(index) = ItemRunStatusPending Then
            Return StringItemRunStatusPending
        ElseIf Me.ItemRunStatus(index) = ItemRunStatusOK Then
            Return StringItemRunStatusOK
        ElseIf Me.ItemRunStatus(index) = ItemRunStatusError Then
            Return StringItemRunStatusError
        Else
            ' Fallback for any stored code outside 0–2.
            Return "Desconocido"
        End If
    End Function
    '========== Actualiza la tarea con estado y fecha ====================
    Private Function UpdateItemTaskStatus(Taskid As Integer, _runStatus As Integer, itemOrder As Integer, ByRef _newStatus As String,
                                                     ByRef newDate As Date, pM As Integer) As Integer
        ' Records one step's outcome. Run status 0 maps to code 1 (OK), and any other value, e.g.
        ' 3, maps to code 2 (Error). It then stamps the time, stores the row, returns the text and
        ' time ByRef, and logs the event. The Taskid argument receives the step's ItemId from
        ' Post_ProcessTask_Item and is logged as the item id. itemOrder is the zero-based
        ' ListDetail index.
        Dim runStatusCode As Integer

        Dim stepDesc As String = String.Empty
        Dim result As Integer
        ' Set before the Try so a caller sees MinValue when the update fails before the time is
        ' stamped.
        newDate = DateTime.MinValue
        Try
            '  fijar el código de estado que va al maestro de tareas
            If _runStatus = 0 Then
                runStatusCode = ItemRunStatusOK
                _newStatus = StringItemRunStatusOK
            Else
                runStatusCode = ItemRunStatusError
                _newStatus = StringItemRunStatusError
            End If
            '------------- Actualiza el estado -----------------
            Dim ClsD As CLS_TaskItemInfo = ListDetail(itemOrder)
            ClsD.ExecutionStatus = runStatusCode
            ClsD.LastExecution = Now()
            ' Only the ListDetail entity and its stored row change; ItemRunStatus and the counters
            ' keep their loaded values.
            det.Update(ClsD)
            newDate = ClsD.LastExecution
            stepDesc = ClsD.ItemDescription

            ' Escribir entrada de Bitacora
            insertLogEntry(If(pM = 1, LogExecuteStep, LogExecuteStepSeq), "Ejecución del paso " & stepDesc, Taskid, stepDesc, itemOrder, _runStatus)

            ' result is never assigned, so a successful call returns 0.
            Return result
        Catch ex As Exception
            Dim s As String = String.Format("Error UpdateItemTaskStatus {0}", ex.Message)
            Console.WriteLine(s)
            Throw New Exception(s)
        End Try

    End Function
    ''' <summary>
    ''' The parameter shadows the currentStep property; only the header entity's CurrentStep is set
    ''' and persisted. Requires taskListInfo to be loaded. Returns whatever hs.Update returns.
    ''' </summary>
    Public Function UpdateNextStep(ByVal currentStep As Integer) As Integer
        Try
            Me.taskListInfo.CurrentStep = currentStep
            Return hs.Update(Me.taskListInfo)
        Catch ex As Exception
            Dim s As String = String.Format("UpdateNextStep - Error {0}", ex.Message)
            Console.WriteLine(s)
            Throw New Exception(s)
        End Try
    End Function
    '==================== Reset task list --> cambia estatus-fecha ======================
    '========== Cambia todos los estados a pendiente y actualiza fecha actual =====
    Public Sub ResetList()
        Dim r As CLS_TaskItemInfo
        Try
            ' Every non-Nothing step is set to pending with the current time and saved one by one.
            ' A failure partway leaves earlier steps already reset in storage.
            For Each item As CLS_TaskItemInfo In ListDetail
                r = item
                If r Is Nothing = False Then
                    r.ExecutionStatus = ItemRunStatusPending
                    r.LastExecution = Now()
                    det.Update(r)
                End If
            Next
            ' Cambiar el paso actual en maestro al 1ro.
            taskListInfo.CurrentStep = 0
            ' Header CurrentStep 0 points execution back to the first step.
            hs.Update(taskListInfo)
            ' Item id and order 0 mark a list-level event rather than a step event.
            insertLogEntry(LogResetList, "Resetear lista " & Me.Name, 0, String.Empty, 0, 0)
        Catch ex As Exception
            Dim s As String = String.Format("ResetTaskListStatus - Error Interno {0}", ex.Message)
            Console.WriteLine(s)
            Throw New Exception(s)
        End Try
    End Sub
    '================================================================
    Public Function InsertTaskList() As Integer
        ' Always creates a new header from the current properties, even when one is loaded. Then
        ' one detail row is inserted for each non-Nothing MenuItems entry. The new rows are
        ' appended to ListDetail, which must already exist. Me.Id is not updated; the new id is
        ' only returned.
        Try
            Me.taskListInfo = New CLS_TaskListInfo
            Me.taskListInfo.Code = Code
            Me.taskListInfo.Name = Name
            Me.taskListInfo.Description = Description
            Me.taskListInfo.IsSilenceMode = IsSilenceMode
            ' A positive return is used as the new header id. Any other value skips detail
            ' insertion and is returned as is.
            Dim s As Integer = hs.Insert(Me.taskListInfo)
            If s > 0 Then
                Dim max_items As Integer
                Dim ItemNbr As Integer
                ' MenuItems must be set; its length drives the loop, and ItemDesc, ItemTypes,
                ' ItemParams and ItemPreProc are read at the same index.
                max_items = MenuItems.Length - 1
                For ItemNbr = 0 To max_items
                    If Me.MenuItems(ItemNbr) Is Nothing = False Then
                        Dim K As New CLS_TaskItemInfo
                        Dim j As CLS_TaskItemInfo = K
                        ' K and j refer to the same entity. Clearing K after the insert leaves j,
                        ' and the entity added to ListDetail, untouched.
                        j.TaskListId = s
                        If MenuItems(ItemNbr) Is Nothing = False Then
                            j.ItemId = MenuItems(ItemNbr).Id
                        End If
                        '------------------------------------------------------------------------------------
                        '-------------- Propaga las respectivas descripciones --------------
                        j.ItemDescription = ItemDesc(ItemNbr)

                        j.ItemTypeId = ItemTypes(ItemNbr)
                        j.ItemParam = ItemParams(ItemNbr)

                        ' Stored order is 1-based here: the step at array index 0 gets ItemOrder
                        ' 1.
                        j.ItemOrder = ItemNbr + 1
                        'Estatus en cero cuando entra por la opción de nuevo maestro
                        If Me.ItemPreProc(ItemNbr) Is Nothing = False Then
                            j.InputVariables = Me.ItemPreProc(ItemNbr)
                        End If
                        '---
                        Me.det.Insert(K)
                        K = Nothing
                        ' ------ Listar el detalle seleccionado ----------------
                        ListDetail.Add(j)
                    End If
                Next
            End If
            Return s
        Catch ex As Exception
            Dim s As String = String.Format("InsertTaskList - Error Interno {0}", ex.Message)
            Console.WriteLine(s)
            Throw New Exception(s)
        End Try
    End Function
    '===================== Actualiza maestro y detalle ========================
    Public Function UpdateTaskList() As Integer
        ' Persists header edits, with CurrentStep forced back to 0. Then it deletes each stored
        ' row listed in ListDetail and inserts one new row per MenuItems index, refilling
        ' ListDetail with the new entities. Returns the header update result, or 0 when no header
        ' is loaded.
        Try
            Dim s As Integer
            If Me.taskListInfo Is Nothing = False Then
                Me.taskListInfo.Code = Code
                Me.taskListInfo.Name = Name
                Me.taskListInfo.Description = Description
                Me.taskListInfo.CurrentStep = 0
                Me.taskListInfo.IsSilenceMode = IsSilenceMode
                s = hs.Update(taskListInfo)
            End If

            '   Procesar (eliminar) items en BD que fueron borrados al configurar x interface

            If Me.ListDetail Is Nothing = False Then

                ' Rows are deleted by (TaskListId, ItemOrder) of the entities in ListDetail, so
                ' only rows present in that list are removed; SaveTaskList instead clears all rows
                ' of the list.
                For Each R As CLS_TaskItemInfo In Me.ListDetail
                    Dim m As CLS_TaskItemInfo = R
                    If R Is Nothing = False Then
                        Me.det.Delete(m.TaskListId, m.ItemOrder)
                    End If

                Next
                ' Cleared rather than replaced, so the re-insert loop below can Add to it. If
                ' ListDetail was Nothing, the Add below fails and the error is rewrapped.
                Me.ListDetail.Clear()
            End If
            Dim max_items As Integer
            Dim ItemNbr As Integer
            ' Unlike InsertTaskList, a Nothing MenuItems entry still produces a row, with ItemId
            ' left at its default. Rows use Me.Id, so Id must match the loaded header.
            max_items = MenuItems.Length - 1
            For ItemNbr = 0 To max_items
                Dim K As New CLS_TaskItemInfo
                Dim j As CLS_TaskItemInfo = K
                j.TaskListId = Me.Id
                If Me.MenuItems(ItemNbr) Is Nothing = False Then
                    j.ItemId = Me.MenuItems(ItemNbr).Id
                End If

                j.ItemDescription = ItemDesc(ItemNbr)

                j.ItemTypeId = ItemTypes(ItemNbr)
                j.ItemParam = ItemParams(ItemNbr)

                j.ItemOrder = ItemNbr + 1
                j.InputVariables = Me.ItemPreProc(ItemNbr)
                K = Nothing
                Me.det.Insert(j)
                ' ------ Listar el detalle seleccionado ----------------
                ListDetail.Add(j)
            Next
            ' s is 0 when no header was loaded.
            Return s
        Catch ex As Exception
            Dim s As String = String.Format("UpdateTaskList error {0}", ex.Message)
            Console.WriteLine(s)
            Throw New Exception(s)
        End Try
    End Function
    '====================== Grabar configuración ================
    Public Function SaveTaskList() As Integer
        Try
            ' ConfigurationIsValid throws on the first rule broken and never returns False. An
            ' invalid list therefore reaches the Catch below and is rethrown with the validation
            ' text.
            If ConfigurationIsValid() = True Then
                If Me.taskListInfo Is Nothing Then
                    Me.taskListInfo = New CLS_TaskListInfo
                End If
                taskListInfo.Code = Code
                taskListInfo.Name = Name
                taskListInfo.Description = Description
                taskListInfo.CurrentStep = 0

                Me.taskListInfo.IsSilenceMode = IsSilenceMode

                ' The header's CreationUser is refreshed from the global user on every save,
                ' including updates.
                Me.taskListInfo.CreationUser = [GLOBAL].gUsuario.Iniciales

                ' Header Id 0 means the list is not stored yet: the insert result becomes both
                ' header Id and Me.Id, so later calls address the new row.
                If Me.taskListInfo.Id = 0 Then
                    Me.taskListInfo.Id = hs.Insert(taskListInfo)
                    Me.Id = Me.taskListInfo.Id
                Else
                    hs.Update(taskListInfo)
                End If
                '--- Eliminar detalle
                det.ClearItems(Me.taskListInfo.Id)

                ' All stored details are cleared first, then ListDetail is written back in list
                ' order. This makes the stored rows match ListDetail exactly, including removals.
                Dim max_items As Integer = ListDetail.Count - 1
                Dim ItemNbr As Integer
                For ItemNbr = 0 To max_items
                    Dim E As CLS_TaskItemInfo = ListDetail(ItemNbr)
                    ' ItemOrder here runs from 0 in list position, while InsertTaskList and
                    ' UpdateTaskList number from 1. SavePrevProc and Delete look rows up by this
                    ' stored value.
                    E.ItemOrder = ItemNbr
                    E.TaskListId = taskListInfo.Id
                    det.Insert(E)
                Next
                Return Me.taskListInfo.Id
            End If

        Catch ex As Exception
            Dim s As String = String.Format("SaveTaskList - Error Procesando {0}", ex.Message)
            Console.WriteLine(s)
            Throw New Exception(s)
        End Try
    End Function

    '================= Valida maestro - detalle ==================================
    Public Function ConfigurationIsValid() As Boolean
        ' ============= validating master data ===================
        If String.IsNullOrEmpty(Code) Then
            ' Validation is by exception: Code and Name must be non-empty, and there must be at
            ' least one step. Each step needs a description. A step with ItemId 0 must also have
            ' an ItemParam and an ItemTypeId above 0. Example: ItemId 0, ItemParam "x", ItemTypeId
            ' 0 fails the type check.
            Throw New Exception("Código lista - No puede estar vacío")
        End If
        If String.IsNullOrEmpty(Name) Then
            Throw New Exception("Nombre lista - No puede estar vacío")
        End If
        ' ============= validating detailed data ===================
        If Me.ListDetail Is Nothing = True OrElse Me.ListDetail.Count <= 0 Then
            Throw New Exception("Detalle lista - no contiene pasos para la tarea")
        End If
        For Each idet As CLS_TaskItemInfo In ListDetail
            Dim detItem As CLS_TaskItemInfo = idet
            If String.IsNullOrEmpty(detItem.ItemDescription) Then
                Throw New Exception("Detalle lista - hay pasos presentes sin título")
            End If
            ' A non-zero ItemId passes both program checks regardless of param or type.
            If detItem.ItemId = 0 AndAlso String.IsNullOrEmpty(detItem.ItemParam) Then
                Throw New Exception(String.Format("El paso {0} no tiene programa asociado", detItem.ItemDescription))
            End If

            If detItem.ItemId = 0 AndAlso detItem.ItemTypeId <= 0 Then
                Throw New Exception(String.Format("El paso {0} no tiene Tipo de ejecución asociado", detItem.ItemDescription))
            End If
        Next
        ' Reached only when every rule held.
        Return True
    End Function

    '==== Insertar entrada bitácora ===========
    Public Function insertLogEntry(eventType As Integer, eventDesc As String,
                                   ItemId As Integer, ItemDesc As String, ItemOrder As Integer,
                                   eventResult As Integer) As Integer
        ' Builds a log row stamped with this list's Id and Name, the current time and the global
        ' user's initials. Returns the insert result. Failures are not thrown: a message box is
        ' shown and -1 is returned, which InitTaskListExecution passes on to its caller.
        Try
            Dim f As CLS_TASKLIST_LOG = New CLS_TASKLIST_LOG() With {
                .TaskList_id = Id,
                .TaskList_Name = Name,
                .Item_Id = ItemId,
                .Item_Desc = ItemDesc,
                .Item_Order = ItemOrder,
                .Event_Type = eventType,
                .Event_Date = Now(),
                .Event_User = [GLOBAL].gUsuario.Iniciales,
                .Event_Desc = eventDesc,
                .Event_Result = eventResult
            }
            Return f.Insert
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Error intentando registrar log - " & ex.Message,
                                          "Error", Windows.Forms.MessageBoxButtons.OK,
                                          Windows.Forms.MessageBoxIcon.Error)
            Return -1
        End Try

    End Function
    '==== Salvar Variables Información ======================
    Public Function SavePrevProc(s As String, itemId As Integer, itemOrder As Integer) As Integer
        ' Stores s as the InputVariables text of the row found by this list's Id and the stored
        ' itemOrder. The loaded ItemPreProc array and ListDetail are not changed. Returns
        ' det.Update's result, or throws when no such row exists.
        Dim o As CLS_TaskItemInfo
        Try

            o = det.GetTaskListItem(Id, itemOrder)
            If o Is Nothing = False Then
                o.InputVariables = s
                Dim result As Integer = det.Update(o)
                Return result
            Else
                Throw New Exception(String.Format("No existe item de lista {0} para actualizar en TaskList {1}", itemOrder, Id))
            End If
        Catch ex As Exception
            Dim msg As String = String.Format("SavePrevProc - Templates Vars - Error Interno {0}", ex.Message)
            Console.WriteLine(msg)
            Throw New Exception(msg)
        End Try
    End Function
    '============================== INICIO TAREAS SESIONES =====================================
    '==== Inicia sesión ejecución tarea =======
    Public Function InitTaskListExecution(GlobalVars() As String) As Integer
        ' Opens a new variable session and seeds it with the session id, start time, caller
        ' parameters and the global user's fields. Returns the log insert result, so -1 means the
        ' log write failed.
        Try
            ' Iniciar Sesión
            s_vars = New CLS_SESS_VARS()
            ' Programar sesión global ( id , inicio ...)
            s_vars.putVar("Task_Sess_Index", s_vars.getSessionId)
            ' Minute precision with its own format string, not the DateFormat constant.
            s_vars.putVar("Task_Start_Date", Format(Now(), "dd-MMM-yyyy HH:mm"))
            If GlobalVars Is Nothing = False Then
                If GlobalVars.Length > 0 Then
                    Dim maxCount As Integer = GlobalVars.Length - 1
                    ' Names are Task_Param_ plus the array index. Nothing entries are skipped but
                    ' keep their index: {"a", Nothing, "c"} gives Task_Param_0="a" and
                    ' Task_Param_2="c".
                    For index As Integer = 0 To maxCount
                        If GlobalVars(index) Is Nothing = False Then
                            s_vars.putVar(String.Format("{0}_{1}", "Task_Param", index), GlobalVars(index))
                        End If
                    Next
                End If
            End If
            ' Variables legacy que se propagan en cada sesión
            s_vars.putVar("IP_gUser_Iniciales", [GLOBAL].gUsuario.Iniciales)
            s_vars.putVar("IP_gUser_Nivel", [GLOBAL].gUsuario.Nivel)
            s_vars.putVar("IP_gUser_PositionCode", [GLOBAL].gUsuario.PositionCode)
            s_vars.putVar("IP_gUser_GroupCode", [GLOBAL].gUsuario.GroupCode)
            ' IIf evaluates both branches; Codigo is replaced by an empty string when Nothing.
            s_vars.putVar("IP_gUser_Codigo", IIf(IsNothing([GLOBAL].gUsuario.Codigo), String.Empty, [GLOBAL].gUsuario.Codigo))
            s_vars.putVar("IP_gUser_Jefe", [GLOBAL].gUsuario.IdJefe)
            '--- Grabar bitácora ----
            Return insertLogEntry(LogBeginExecuteListSeq, "Iniciar ejecución lista " & Me.Name, 0, String.Empty, 0, 0)
        Catch ex As Exception
            Dim msg As String = String.Format("Iniciar sesión - Error {0}", ex.Message)
            Console.WriteLine(msg)
            Throw New Exception(msg)
        End Try

    End Function
    '==== Carga variables - Prehtml con personalización de archivos =======
    Public Function Pre_ProcessTask_Item(step_ As Integer) As Integer
        ' Fills session variables for zero-based step step_ from its ItemPreProc text, a
        ' ";"-separated list of name=value pairs. Returns -1 when step_ is not below
        ' MenuItems.Length or the session start failed. Returns 0 when there is no session or no
        ' input text. Otherwise it returns the loop counter.
        Try
            ' Mapeo de contexto tareas
            If MenuItems Is Nothing = False AndAlso step_ < MenuItems.Length Then
                ' Preparar sesión 
                Dim res As Integer = 0
                ' Opens a session on demand with no caller parameters; its -1 log result stops
                ' processing below.
                If s_vars Is Nothing Then
                    res = InitTaskListExecution(Nothing)
                End If
                If res >= 0 Then

                    If s_vars Is Nothing Then
                        Return 0
                    ElseIf s_vars.getSessionId <= 0 Then
                        Return 0
                    ElseIf Me.ItemPreProc(step_) Is Nothing = True Then
                        Return 0
                    ElseIf Me.ItemPreProc(step_).Length = 0 Then
                        Return 0
                    Else
                        ' Stored 1-based: step_ 0 sets Task_current_step to 1.
                        s_vars.putVar("Task_current_step", step_ + 1)
                    End If
                    ' ------------------------------------- ---------------------------------------
                    ' verifica si existen variables de proceso
                    Dim s0() As String = (Me.ItemPreProc(step_)).Split(";")
                    ' The loop reads s0(0) through s0(Length-2), so text after the last ";" is not
                    ' processed. For "a='x';b=c;" the split gives 3 parts, the first two are
                    ' handled, and the function returns 3. A text with no ";" handles nothing and
                    ' returns 1.
                    Dim vars_index As Integer
                    For vars_index = 1 To s0.Length - 1
                        Dim value_var As String = String.Empty

                        ' Only the first "=" separates name from value. With three parts, "a=b=c"
                        ' is rejoined to name a, value "b=c". Parts beyond the third are not
                        ' appended: "a=b=c=d" yields "b=c".
                        Dim s() As String = s0(vars_index - 1).Split("=")
                        ' Solo procesa el 1er. = ignora los demás
                        If s.Length > 2 Then
                            s(1) &= "="
                            s(1) &= s(2)
                        End If

                        ' A segment without "=" is ignored.
                        If s.Length >= 2 Then
                            '==== Si tiene más de 2 elementos salva una parte... Se supone que 3ro. son Delimitadores
                            Dim name_var As String = s(0)
                            ' A leading quote marks a literal. Otherwise the right side names an
                            ' existing session variable whose value is copied.
                            If s(1).Substring(0, 1) = "'" Then
                                '----- Carga el texto tal cual --------------
                                Try
                                    ' Drops the first and last characters: "'abc'" becomes abc. A
                                    ' lone "'" gives a negative length, which the inner Catch
                                    ' turns into an empty value.
                                    value_var = s(1).Substring(1, s(1).Length - 2)
                                Catch
                                    value_var = String.Empty
                                End Try
                            Else
                                Dim extern_mod_name As String = s(1)
                                Dim descriptorSalida As Boolean
                                ' The ByRef flag returned by getVar is not inspected; whatever
                                ' value comes back is stored.
                                value_var = Me.s_vars.getVar(extern_mod_name, descriptorSalida)
                            End If
                            s_vars.putVar(name_var, value_var)
                        End If
                    Next
                    '----------------------------
                    ' Ajusta número de variables de proceso
                    Return vars_index
                Else
                    Return -1
                End If
            Else
                Console.WriteLine("Parámetro STEP_ Pre_Proceso - mayor a número de pasos")
                Return -1
            End If
        Catch ex As Exception
            Dim s As String = String.Format("Pre_ProcessTask_Item - Error interno {0}", ex.Message)
            Console.WriteLine(s)
            Throw New Exception(s)
        End Try
    End Function
    '==== Carga variables - postHTML con personalización de archivos =======
    Public Function Post_ProcessTask_Item(step_ As Integer, Run_Status As Integer, ByRef newStatus As String,
                                         ByRef newDate As Date, InteractiveMode As Integer) As Integer
        ' Records a step's outcome via UpdateItemTaskStatus, then writes a general audit entry.
        ' step_ is the zero-based ListDetail index. InteractiveMode 1 selects the LogExecuteStep
        ' event type. Returns UpdateItemTaskStatus's value.
        Try
            ' The step's menu item id, logged as the item id in the task-list log.
            Dim itemId As Integer = ListDetail(step_).ItemId
            Dim i As Integer = Me.UpdateItemTaskStatus(itemId, Run_Status, step_, newStatus, newDate, InteractiveMode)
            Dim bt As New CLS_Bitacora
            ' A second, general audit entry alongside the task-list log row written by
            ' UpdateItemTaskStatus.
            bt.PushBitacora([GLOBAL].gUsuario, 6, String.Format("Actualización Tarea {0}, paso {1} ", Me.Name, ListDetail(step_).ItemDescription))
            Return i
        Catch ex As Exception
            Dim s As String = String.Format("Post_Procesar_ítem Error {0}", ex.Message)
            Console.WriteLine(s)
            Throw New Exception(s)
        End Try
    End Function

    '===========================  FIN TAREAS SESIONES ==============================================
    '================================= Cerrar Sesión ==============================
    Public Sub CloseSession()
        ' Errors while closing are only written to the console. On success s_vars is cleared so
        ' SessionId returns 0 and a later step starts a new session.
        Dim ex As Exception
        Try
            If Me.s_vars Is Nothing = False Then
                s_vars.closeSession()
                Me.s_vars = Nothing
            End If
        Catch ex
            Console.WriteLine("Error ejecutando CloseSession -> " & ex.TargetSite.Name & " - " & ex.Message)
        End Try
    End Sub

    '============================== Obtener Id de sesión ===========================
    Public Function SessionId() As Integer
        ' Returns 0, the function's default, when no session is open.
        Try
            If Me.s_vars Is Nothing = False Then
                Return Me.s_vars.getSessionId
            End If
        Catch ex As Exception
            Dim s As String = String.Format("SessionId - Error {0}", ex.Message)
            Console.WriteLine(s)
            Throw New Exception(s)
        End Try

    End Function
    '============================= Borrar tarea =====================================
    Public Function DeleteTask(TaskItem As CLS_TaskItemInfo) As Boolean
        ' Deletes the stored row only when the item already belongs to a saved list (TaskListId >
        ' 0), then removes it from ListDetail using the type's equality. Returns True, or False
        ' (the default) for a Nothing argument. ListDetail must be set.
        Try
            If TaskItem Is Nothing = False Then
                If TaskItem.TaskListId > 0 Then
                    Me.det.Delete(TaskItem.TaskListId, TaskItem.ItemOrder)
                End If
                If Me.ListDetail.Contains(TaskItem) Then
                    Me.ListDetail.Remove(TaskItem)
                End If
                Dim result As Boolean = True
                Return result
            End If
        Catch ex As Exception
            Dim s As String = String.Format("Error deleting task {0}", ex.Message)
            Console.WriteLine(s)
            Throw New Exception(s)
        End Try
    End Function
    '==================================== Borrar Lista de tareas =================
    Public Function DeleteTaskList(TaskListId As Integer) As Boolean
        Try
            ' Detail rows go first. If the header delete then fails, the details are already gone
            ' and the error is rewrapped. Returns True on success.
            det.ClearItems(TaskListId)
            '-- Borra maestro --
            Me.hs.Delete(TaskListId)
            Dim result As Boolean = True
            Return result
        Catch ex As Exception
            Dim s As String = String.Format("DeleteTaskListError {0}", ex.Message)
            Console.WriteLine(s)
            Throw New Exception(s)
        End Try
    End Function
    '======================= Obtiene Id de lista de tareas ==========================
    Public Function GetTaskListId(TrasList_Name As String) As Integer
        ' Direct lookup by list name through the header data-access object.
        Return hs.GetTaskListId(TrasList_Name)
    End Function
    '================================== Obtiene la bitácora de la tarea =============================
    Public Shared Function GetLogMain(TaskListId As Integer) As DataTable
        Try
            ' A probe entity with only TaskList_id set filters the log rows.
            Dim s As CLS_TASKLIST_LOG() = CLS_TASKLIST_LOG.findBy(New CLS_TASKLIST_LOG With {.TaskList_id = TaskListId})
            Dim table As New DataTable("bitacora_tareas")
            table.Columns.Add("Event_Date", GetType(DateTime))
            table.Columns.Add("Event_User", GetType(String))
            table.Columns.Add("Event_Desc", GetType(String))
            If s Is Nothing = False Then
                If s.Length > 0 Then
                    For Each logItem As CLS_TASKLIST_LOG In s
                        Dim entry As CLS_TASKLIST_LOG = logItem
                        Dim row As DataRow = table.NewRow()
                        row("Event_Desc") = entry.Event_Desc
                        row("Event_Date") = entry.Event_Date
                        row("Event_User") = entry.Event_User
                        table.Rows.Add(row)
                    Next
                End If
            End If
            ' Always returns a table with the three columns; it is empty when no log rows exist.
            Return table
        Catch ex As Exception
            Dim s As String = String.Format("GetLog - Descriptor log events {0}", ex.Message)
            Console.WriteLine(s)
            Throw New Exception(s)
        End Try
    End Function
    '================================== Mapea el help  de tareas =============================
    Public Function GetSimpleHelpTable() As DataTable
         ' Passes through to the header data-access object.
         Return hs.GetSimpleHelpTable()
    End Function

    '=============================================
    Public Function FindBy(TaskList As CLS_TaskListInfo) As List(Of CLS_TaskListInfo)
         ' The argument is a filter entity handed to the header data-access object.
         Return hs.FindBy(TaskList)
    End Function
    '========================= Obtiene variables disponibles por módulo ========================================
    Public Shared Function GetModuleVars(moduleName As String, varMode As String) As DataTable
        ' Lists catalogue variables for one module and mode. Id is left unset in every row. Any
        ' failure prints a line and returns Nothing instead of throwing.
        Dim row As DataRow
        Try
            Dim table As New DataTable()
            table.Columns.Add("Id", GetType(Integer))
            table.Columns.Add("Module_Name", GetType(String))
            table.Columns.Add("Var_Name", GetType(String))
            table.Columns.Add("Var_Desc", GetType(String))
            table.Columns.Add("Var_Type", GetType(String))
            table.Columns.Add("Create_Date", GetType(Date))
            table.Columns.Add("Var_Mode", GetType(String))
            Dim s_Params As CLS_SESS_VARS_CAT() = CLS_SESS_VARS_CAT.findBy(
                New CLS_SESS_VARS_CAT With {.Module_Name = moduleName, .Var_Mode = varMode})
            If s_Params Is Nothing = False Then
                If s_Params.Length > 0 Then
                    For Each catItem As CLS_SESS_VARS_CAT In s_Params
                        Dim s As CLS_SESS_VARS_CAT = catItem
                        If s Is Nothing = False Then
                            row = table.NewRow()
                            row("Module_Name") = s.Module_Name
                            row("Var_Name") = s.Var_Name
                            row("Var_Desc") = s.Var_Desc
                            row("Var_Type") = s.Var_Type
                            row("Create_Date") = s.Create_Date
                            row("Var_Mode") = s.Var_Mode
                            table.Rows.Add(row)
                        End If
                    Next
                End If
            End If
            table.TableName = "variables"
            Return table
        Catch ex As Exception
            Console.WriteLine("Error obteniendo variables configuradas por módulo")
            Return Nothing
        End Try
    End Function
    '=========================== Variables prioritarias en ejecución secuencia variables ==============================================
    Public Shared Function GetPriorModuleVars(moduleNames As String(), varMode As String) As DataTable
        ' Builds one table over several modules in the given order. Each row's Id is the module's
        ' 1-based position, e.g. {"A","B"} gives Id 1 for A's variables and Id 2 for B's. Entries
        ' with a blank module name are skipped. An empty name array returns Nothing.
        Dim row As DataRow
        Dim tableOrig As DataTable
        Dim tableNew As DataTable = Nothing
        Dim s_Params As CLS_SESS_VARS_CAT()
        Dim s As CLS_SESS_VARS_CAT
        Try
            tableOrig = New DataTable()
            tableOrig.Columns.Add("Id", GetType(Integer))
            tableOrig.Columns.Add("Module_Name", GetType(String))
            tableOrig.Columns.Add("Var_Name", GetType(String))
            tableOrig.Columns.Add("Var_Desc", GetType(String))
            tableOrig.Columns.Add("Var_Type", GetType(String))
            tableOrig.Columns.Add("Create_Date", GetType(Date))
            tableOrig.Columns.Add("Var_Mode", GetType(String))
            '---------- Recorre módulos -------------
            If moduleNames.Length > 0 Then
                ' Clone copies the column layout without rows.
                tableNew = tableOrig.Clone
                Dim index As Integer
                For index = 1 To moduleNames.Length
                    ' Obtener variables por módulo ----
                    s_Params = CLS_SESS_VARS_CAT.findBy(
                    New CLS_SESS_VARS_CAT With {.Module_Name = moduleNames(index - 1), .Var_Mode = varMode})
                    ' --Recorre variables del módulo
                    If s_Params Is Nothing = False AndAlso s_Params.Length > 0 Then
                        For Each catItem As CLS_SESS_VARS_CAT In s_Params
                            s = catItem
                            ' A Nothing Module_Name makes Trim throw, and the whole call then
                            ' returns Nothing through the Catch.
                            If s Is Nothing = False AndAlso s.Module_Name.Trim <> String.Empty Then
                                row = tableNew.NewRow()
                                row("Id") = index
                                row("Module_Name") = s.Module_Name
                                row("Var_Name") = s.Var_Name
                                row("Var_Desc") = s.Var_Desc
                                row("Var_Type") = s.Var_Type
                                row("Create_Date") = s.Create_Date
                                row("Var_Mode") = s.Var_Mode
                                tableNew.Rows.Add(row)
                            End If
                        Next
                    End If
                Next
            End If
            ' Nothing when moduleNames is empty; a Nothing array also ends in the Catch and
            ' returns Nothing.
            Return tableNew
        Catch ex As Exception
            Console.WriteLine("Error obteniendo variables configuradas por módulo en utiliario || " & ex.Message)
            Return Nothing
        End Try
    End Function

    '======================= Variables de todos los módulos del sistema ============================================
    Public Shared Function GetAllModuleVars() As DataTable
        ' Lists every catalogue variable; Id is left unset.
        Dim row As DataRow
        Dim tableOrig As DataTable = Nothing

        Dim s_Params As CLS_SESS_VARS_CAT()
        Dim s As CLS_SESS_VARS_CAT

        Try
            ' An empty probe entity sets no filter fields.
            s_Params = CLS_SESS_VARS_CAT.findBy(
                New CLS_SESS_VARS_CAT())
            If s_Params Is Nothing = False Then
                If s_Params.Length > 0 Then
                    tableOrig = New DataTable()
                    tableOrig.Columns.Add("Id", GetType(Integer))
                    tableOrig.Columns.Add("Module_Name", GetType(String))
                    tableOrig.Columns.Add("Var_Name", GetType(String))
                    tableOrig.Columns.Add("Var_Desc", GetType(String))
                    tableOrig.Columns.Add("Var_Type", GetType(String))
                    tableOrig.Columns.Add("Create_Date", GetType(Date))
                    tableOrig.Columns.Add("Var_Mode", GetType(String))
                    For Each s1 As CLS_SESS_VARS_CAT In s_Params
                        s = s1
                        If s Is Nothing = False Then

                            row = tableOrig.NewRow
                            row("Module_Name") = s.Module_Name
                            row("Var_Name") = s.Var_Name
                            row("Var_Desc") = s.Var_Desc
                            row("Var_Type") = s.Var_Type
                            row("Create_Date") = s.Create_Date
                            row("Var_Mode") = s.Var_Mode
                            tableOrig.Rows.Add(row)
                        End If
                    Next
                End If
            End If
            ' With no catalogue rows the table is never created, this assignment fails, and the
            ' Catch returns Nothing. An empty catalogue and an error therefore look the same to
            ' the caller.
            tableOrig.TableName = "variables"
            Return tableOrig
        Catch ex As Exception
            Console.WriteLine("Error obteniendo variables configuradas todos los módulos")
            Return Nothing
        End Try
    End Function

    '=============================================
    Public Shared Function ValidateMenuElementForList(OptionId As Integer) As String
        ' Returns one of three kinds of string. The EXEC_PROGRAM constant means the menu option
        ' exists and its ItemType equals the Id of that option type. An empty string means the
        ' option exists with another type. Any other text describes a missing option or an
        ' internal error. Callers must tell these apart by value.
        Dim MenuOp As CLS_MenuOptionInfo
        Dim OpType As CLS_OptionTypeInfo
        Try
            '============== Verificar si el elemento de menú existe ===============
            Dim m As New CLS_MENU_FILE
            MenuOp = m.GetEntityObject(OptionId, False)
            If MenuOp Is Nothing = False AndAlso MenuOp.Id > 0 Then
                '============== Verifica si el elemento es apropiado para la ejecución de listas ================
                Dim L As CLS_OptionType = New CLS_OptionType()
                ' Looks up the option-type record for EXEC_PROGRAM to get the Id that menu options
                ' of that type carry.
                OpType = L.GetEntityObject(CLS_OptionType.EXEC_PROGRAM)
                If MenuOp.ItemType = OpType.Id Then
                    Dim msg As String = CLS_OptionType.EXEC_PROGRAM
                    Console.WriteLine(msg)
                    Return CLS_OptionType.EXEC_PROGRAM
                Else
                    ' The option exists but is of another type.
                    Return String.Empty
                End If
            Else
                Console.WriteLine("El elemento no existe en el menú")
                ' Returned when the option is not found or has Id 0 or less.
                Return "El elemento de menú no existe"
            End If

        Catch ex As Exception
            Console.WriteLine("Error interno ValidateMenuElementForList - Error " &
                              ex.TargetSite.Name & " - " & ex.Message)
            ' Exceptions are turned into a message string rather than thrown.
            Return "Error interno " & ex.Message
        End Try
    End Function
    '=============================================== Obtener el nombre de la lista de tareas por Id ============================
    Public Function GetTaskListName(TaskList_Id As Integer) As String
        ' Passes through to the header data-access object.
        Return hs.GetTaskListName(TaskList_Id)
    End Function
End Class
End Namespace
