' Tracks the progress of a satellite install, an update and a set of pre-checks as DataTables
' whose rows carry a step number, a label, a status icon stored as PNG bytes, a progress counter
' and a message, and writes each change to a text log. The fill methods build or reset these
' tables. The change, interrupt, message and progress methods then edit single rows, found by
' taking an enum value minus one as the row index, and most of them call WriteOnLog. All state is
' shared: the two tables, the icon collection, SatelliteInfo and the path values.
' StatusImageCollection, SatelliteInfo and PathFiles.MainPath therefore need to be set before the
' first fill or log call, and a table must be filled before its rows are edited.
Imports System.Drawing.Imaging
Imports System.IO

Namespace Classes
''' <summary>
''' The class has no instance fields. Its instance methods only touch the shared tables, so every
''' instance reads and edits the same rows and the same log file.
''' </summary>
Public Class CLS_Process

    ''' <summary>
    ''' GetImageFromCollection uses these values directly as indexes into
    ''' StatusImageCollection.Images. The collection must hold the waiting, processing, completed
    ''' and error icons at positions 0, 1, 2 and 3 in that order.
    ''' </summary>
    Public Enum StatusStepType As Integer
        _Waiting = 0
        _Processing = 1
        _Completed = 2
        _Error = 3
    End Enum

    ''' <summary>
    ''' A value minus one is a row index in VerifyTable, which matches the order in which the verify
    ''' fill methods add rows. _Completed (99) has no row, so any row method given it fails with an
    ''' index error that is rethrown as a wrapped exception.
    ''' </summary>
    Public Enum VerifySteps As Integer
        Connection = 1
        PermissionFolder = 2
        AvaliableSpace = 3
        BackupPermission = 4
        Dependence = 5
        _Completed = 99
    End Enum

    ''' <summary>
    ''' A value minus one is a row index in the ProcessTable built by FillDefaultSteps, for example
    ''' MoveFiles (4) maps to row 3. Wrong (99) matches no row that this file creates.
    ''' </summary>
    Public Enum StepType As Integer
        SearchSatellite = 1
        DownloadSatellite = 2
        UnzipSatellite = 3
        MoveFiles = 4
        BackupDB = 5
        CHK = 6
        DeleteZip = 7
        Wrong = 99
    End Enum


    ''' <summary>
    ''' Values 1 to 10 follow the row order of the Boolean overload of FillDefaultStepsUpdate. The
    ''' row-editing methods take StepType, whose numbers point at other rows in this layout. For
    ''' example, StepType.CHK (6) lands on row index 5, which holds BackupDB here.
    ''' </summary>
    Public Enum StepTypeUpdate As Integer
        SearchSatellite = 1
        DownloadSatellite = 2
        KillProcess = 3
        BackupFiles = 4
        CompressFiles = 5
        BackupDB = 6
        UnzipSatellite = 7
        MoveFiles = 8
        CHK = 9
        DeleteZip = 10
        Wrong = 99
    End Enum

    ''' <summary>
    ''' Except for ID, each constant equals a column name that the update fill overloads create. The
    ''' methods in this file still use string literals for the columns, so renaming a column means
    ''' changing both places.
    ''' </summary>
    Public Class ColumnNames
        Public Const ID As String = "ID"
        Public Const Tarea As String = "Tarea"
        Public Const Estatus As String = "Estatus"
        Public Const Proceso As String = "Proceso"
        Public Const Mensaje As String = "Mensaje"
        Public Const Producto As String = "Producto"
        Public Const Version As String = "Version"
        Public Const ProyectoId As String = "ProyectoId"
        Public Const NombreLargo As String = "NombreLargo"
    End Class

    ''' <summary>
    ''' Holds the log and download/backup path pieces as constants and shared members, so every part
    ''' of the program sees a single set of paths.
    ''' </summary>
    Public Class PathFiles
        ''' <summary>
        ''' This prefix is placed before the satellite name, version and timestamp when the log file
        ''' name is built.
        ''' </summary>
        Public Const LogFileName As String = "LogInstall_"
        Public Const DownloadFolderName As String = "\\_VersionesMinetra\\Downloads\\"
        Public Const BakupFolderName As String = "\\_VersionesMinetra\\VersionAnterior\\BackUp_"
        Public Const LorvavexSys As String = "Lorvavex.sys"
        ''' <summary>
        ''' This shared field is also read and written directly by CreateLogFile, WriteOnLog and
        ''' ReadLogFile. An empty or Nothing value means the log file name has not been built yet.
        ''' </summary>
        Public Shared _LogFullFileName As String
        ''' <summary>
        ''' This is an instance property over a shared field. Setting it on any PathFiles instance
        ''' changes the log target for the whole process.
        ''' </summary>
        Public Property LogFullFileName As String
            Get
                Return _LogFullFileName
            End Get
            Set(ByVal value As String)
                _LogFullFileName = value
            End Set
        End Property
        ''' <summary>
        ''' The log folder path is built by appending "..\LogSatelliteIntaller" straight onto this
        ''' value, so it needs a trailing separator for ".." to climb one folder.
        ''' </summary>
        Public Shared Property MainPath As String
        Public Shared Property DownloadFullFolderName As String
        Public Shared Property DownloadFullFileName As String
        Public Shared Property BackupFullFolderName As String
        Public Shared _BackupFullFileName As String
        Public Shared Property BackupFullFileName As String
            Get
                Return _BackupFullFileName
            End Get
            Set(value As String)
                _BackupFullFileName = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The fill methods reuse this shared DataTable once it exists rather than replacing it, so
    ''' anything holding a reference to it sees the reset rows.
    ''' </summary>
    Public Shared Property ProcessTable As DataTable
    Public Shared Property VerifyTable As DataTable
    ''' <summary>
    ''' This must be assigned before any fill or status change. Otherwise the single-argument
    ''' GetImageFromCollection returns Nothing for every icon.
    ''' </summary>
    Public Shared Property StatusImageCollection As DevExpress.Utils.ImageCollection
    ''' <summary>
    ''' Satellite and Version are embedded in the log file name. If this is Nothing when the name is
    ''' first needed, the exception is swallowed and nothing is logged.
    ''' </summary>
    Public Shared Property SatelliteInfo As CLS_SatelliteInfo

#Region "PreInstall"
    ''' <summary>
    ''' Puts the old step's icon to StatusOldStep, logs a completion line, marks NewStep as
    ''' processing, appends the optional comment to its message and logs a start line. Both steps
    ''' must be rows of the current ProcessTable, since the row is found as enum value minus one.
    ''' </summary>
    Public Sub ChangeStep(ByVal oldStep As StepType, ByVal StatusOldStep As StatusStepType, ByVal NewStep As StepType, ByVal comment As String)
        Try
            ProcessTable.Rows(oldStep - 1).BeginEdit()
            ProcessTable.Rows(oldStep - 1).Item("Estatus") = GetImageFromCollection(StatusOldStep)
            ProcessTable.Rows(oldStep - 1).EndEdit()
            Dim msg As String = "El paso {0} ({1}) se completó exitosamente. {2}"
            Dim msgForm As String = String.Format(msg, ProcessTable.Rows(oldStep - 1).Item("Tarea").ToString(), ProcessTable.Rows(oldStep - 1).Item("Proceso").ToString(), Date.Now.ToLocalTime)
            WriteOnLog(msgForm)
            ' A non-empty comment is wrapped, so "faltan archivos" is stored as "<< faltan
            ' archivos >>". An empty or Nothing comment is left unchanged.
            If Not String.IsNullOrEmpty(comment) Then
                comment = String.Format("<< {0} >>", comment)
            End If
            ProcessTable.Rows(NewStep - 1).BeginEdit()
            ProcessTable.Rows(NewStep - 1).Item("Estatus") = GetImageFromCollection(StatusStepType._Processing)
            ' The message grows only when it differs from the comment. Starting from an empty
            ' message, the comment "x" gives " << x >>" with a leading space. Calling again with
            ' an empty comment leaves a trailing space, because "" is compared against " << x >>"
            ' and differs.
            If Not ProcessTable.Rows(NewStep - 1).Item("Mensaje") = comment Then
                ProcessTable.Rows(NewStep - 1).Item("Mensaje") = String.Format("{0} {1}", ProcessTable.Rows(NewStep - 1).Item("Mensaje"), comment)
            End If
            ProcessTable.Rows(NewStep - 1).EndEdit()
            Dim msgNew As String = "Comenzando el paso {0} ({1}) {2}"
            Dim msgFormNew As String = String.Format(msgNew, ProcessTable.Rows(NewStep - 1).Item("Tarea").ToString(), ProcessTable.Rows(NewStep - 1).Item("Proceso").ToString(), Date.Now.ToLocalTime)
            WriteOnLog(msgFormNew)
        Catch ex As Exception
            Throw New Exception(String.Format("Error al ejecutar el Paso: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' This is the VerifyTable counterpart of ChangeStep. The old step only gets its completion
    ''' line logged; its Estatus and Mensaje are not touched. StatusOldStep is not read in the body.
    ''' </summary>
    Public Sub ChangeStepVerify(ByVal oldStep As VerifySteps, ByVal StatusOldStep As VerifySteps, ByVal NewStep As VerifySteps, ByVal comment As String)
        Try
            ' A value of 0 skips the completion part, so the first check can be started without
            ' closing an earlier one.
            If oldStep > 0 Then
                VerifyTable.Rows(oldStep - 1).BeginEdit()
                VerifyTable.Rows(oldStep - 1).EndEdit()
                Dim msg As String = "El paso {0} ({1}) se completó exitosamente. {2}"
                Dim msgForm As String = String.Format(msg, VerifyTable.Rows(oldStep - 1).Item("Tarea").ToString(), VerifyTable.Rows(oldStep - 1).Item("Proceso").ToString(), Date.Now.ToLocalTime)
                WriteOnLog(msgForm)
            End If

            If Not String.IsNullOrEmpty(comment) Then
                comment = String.Format("<< {0} >>", comment)
            End If
            VerifyTable.Rows(NewStep - 1).BeginEdit()
            VerifyTable.Rows(NewStep - 1).Item("Estatus") = GetImageFromCollection(StatusStepType._Processing)
            ' Uses the same append-unless-equal rule as ChangeStep, so repeated identical comments
            ' on a step with an empty message are added only once.
            If Not VerifyTable.Rows(NewStep - 1).Item("Mensaje") = comment Then
                VerifyTable.Rows(NewStep - 1).Item("Mensaje") = String.Format("{0} {1}", VerifyTable.Rows(NewStep - 1).Item("Mensaje"), comment)
            End If
            VerifyTable.Rows(NewStep - 1).EndEdit()
            Dim msgNew As String = "Comenzando el paso {0} ({1}) {2}"
            WriteOnLog(String.Format(msgNew, VerifyTable.Rows(NewStep - 1).Item("Tarea").ToString(), VerifyTable.Rows(NewStep - 1).Item("Proceso").ToString(), Date.Now.ToLocalTime))
        Catch ex As Exception
            Throw New Exception(String.Format("Error al ejecutar el Paso: {0}", ex.Message))
        End Try
    End Sub


    ''' <summary>
    ''' Sets both the icon and the message of one verify row. Unlike ChangeStepVerify, it replaces
    ''' the existing message instead of appending to it, and the message is also written into the
    ''' log line.
    ''' </summary>
    Public Sub ChangeVerifyStatusStep(ByVal _Step As VerifySteps, ByVal StatusStep As StatusStepType, ByVal msg As String)
        Try
            VerifyTable.Rows(_Step - 1).BeginEdit()
            VerifyTable.Rows(_Step - 1).Item("Estatus") = GetImageFromCollection(StatusStep)
            VerifyTable.Rows(_Step - 1).Item("Mensaje") = msg
            VerifyTable.Rows(_Step - 1).EndEdit()
            Dim msgNew As String = "El Estatus de {0} ({1}) ha cambiado. Nuevo Estatus: {2}. {3}"
            WriteOnLog(String.Format(msgNew, VerifyTable.Rows(_Step - 1).Item("Tarea").ToString(), VerifyTable.Rows(_Step - 1).Item("Proceso"), Date.Now.ToLocalTime, msg))
        Catch ex As Exception
            Throw New Exception(String.Format("Error al ejecutar el Paso: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Only the icon of a ProcessTable row is changed; the message is kept.
    ''' </summary>
    Public Sub ChangeStatusStep(ByVal _Step As StepType, ByVal StatusStep As StatusStepType)
        Try
            ProcessTable.Rows(_Step - 1).BeginEdit()
            ProcessTable.Rows(_Step - 1).Item("Estatus") = GetImageFromCollection(StatusStep)
            ProcessTable.Rows(_Step - 1).EndEdit()
            Dim msgNew As String = "El Estatus de {0} ({1}) ha cambiado. Nuevo Estatus: {2}. {3}"
            ' When the status is anything but _Completed, the log line ends with an
            ' installation-interrupted note. For _Completed it ends with an empty string.
            WriteOnLog(String.Format(msgNew, ProcessTable.Rows(_Step - 1).Item("Tarea").ToString(), ProcessTable.Rows(_Step - 1).Item("Proceso"), Date.Now.ToLocalTime, IIf(StatusStep <> StatusStepType._Completed, "El proceso de instalación se interrumpió.", String.Empty)))
        Catch ex As Exception
            Throw New Exception(String.Format("Error al ejecutar el Paso: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the step's message with ErrorMessage and shows the error icon. There is no Try
    ''' block here, so a step without a row raises the raw index exception to the caller.
    ''' </summary>
    Public Sub InterruptStep(ByVal paso As StepType, ByVal ErrorMessage As String)
        ProcessTable.Rows(paso - 1).BeginEdit()
        ProcessTable.Rows(paso - 1).Item("Mensaje") = ErrorMessage
        ProcessTable.Rows(paso - 1).Item("Estatus") = GetImageFromCollection(StatusStepType._Error)
        ProcessTable.Rows(paso - 1).EndEdit()
        Dim msgNew As String = "Error en {0} ({1}): {2} {3}"
        WriteOnLog(String.Format(msgNew, ProcessTable.Rows(paso - 1).Item("Tarea").ToString(), ProcessTable.Rows(paso - 1).Item("Proceso"), ErrorMessage, Date.Now.ToLocalTime))
    End Sub

    Public Sub SetStepAsCurrent(ByVal paso As StepType)
        For Each fila As DataRow In ProcessTable.Rows
            fila.BeginEdit()
            fila.EndEdit()
        Next
    End Sub

    ''' <summary>
    ''' Appends after a ". " separator, so an empty message plus "timeout" becomes ". timeout".
    ''' Nothing is logged.
    ''' </summary>
    Public Sub AddMessageToStep(ByVal paso As StepType, ByVal ErrorMessage As String)
        ProcessTable.Rows(paso - 1).BeginEdit()
        ProcessTable.Rows(paso - 1).Item("Mensaje") = String.Format("{0}. {1}", ProcessTable.Rows(paso - 1).Item("Mensaje").ToString(), ErrorMessage)
        ProcessTable.Rows(paso - 1).EndEdit()
    End Sub

    ''' <summary>
    ''' Builds, or resets in place, the seven-row install layout. Row order follows StepType values
    ''' 1 to 7, which is what keeps the value-minus-one lookups valid. doBackup is not read in the
    ''' body.
    ''' </summary>
    Public Shared Function FillDefaultSteps(ByVal OnlyUpdateDlls As Boolean, ByVal doBackup As Boolean) As DataTable
        Dim pasos As DataTable
        Dim paso As DataRow
        Try
            ' The table is created only once. Later calls keep the same instance, so existing
            ' references to ProcessTable stay valid.
            If ProcessTable Is Nothing Then
                pasos = New DataTable
                ProcessTable = pasos
            End If

            ' Columns are added only to a table that has none. A table that already has columns
            ' keeps its existing schema.
            If ProcessTable.Columns.Count = 0 Then
                ProcessTable.Columns.Add("Tarea", Type.GetType("System.Int32"))
                ProcessTable.Columns.Add("Proceso", Type.GetType("System.String"))
                ProcessTable.Columns.Add("Estatus", Type.GetType("System.Byte[]"))
                ' ContadorMsg holds the step's progress value, which SetProgressToStep overwrites.
                ProcessTable.Columns.Add("ContadorMsg", Type.GetType("System.Int32"))
                ProcessTable.Columns.Add("Mensaje", Type.GetType("System.String"))
            End If

            ' Clearing the rows returns every step to waiting with an empty message each time the
            ' method runs.
            ProcessTable.Rows.Clear()

            paso = ProcessTable.NewRow
            paso("Tarea") = StepType.SearchSatellite
            paso("Proceso") = "Buscando satelite"
            paso("Estatus") = GetImageFromCollection(StatusStepType._Waiting)
            paso("ContadorMsg") = 0
            paso("Mensaje") = String.Empty
            ProcessTable.Rows.Add(paso)

            paso = ProcessTable.NewRow
            paso("Tarea") = StepType.DownloadSatellite
            paso("Proceso") = "Descargando satélite"
            paso("Estatus") = GetImageFromCollection(StatusStepType._Waiting)
            paso("ContadorMsg") = 0
            paso("Mensaje") = String.Empty
            ProcessTable.Rows.Add(paso)

            paso = ProcessTable.NewRow
            paso("Tarea") = StepType.UnzipSatellite
            paso("Proceso") = "Descomprimiendo satélite"
            paso("Estatus") = GetImageFromCollection(StatusStepType._Waiting)
            paso("ContadorMsg") = 0
            paso("Mensaje") = String.Empty
            ProcessTable.Rows.Add(paso)

            paso = ProcessTable.NewRow
            paso("Tarea") = StepType.MoveFiles
            paso("Proceso") = "Moviendo archivos"
            paso("Estatus") = GetImageFromCollection(StatusStepType._Waiting)
            paso("ContadorMsg") = 0
            paso("Mensaje") = String.Empty
            ProcessTable.Rows.Add(paso)

            paso = ProcessTable.NewRow
            paso("Tarea") = StepType.BackupDB
            paso("Proceso") = "Respaldando base de datos"
            paso("Estatus") = GetImageFromCollection(StatusStepType._Waiting)
            paso("ContadorMsg") = 0
            paso("Mensaje") = String.Empty
            ProcessTable.Rows.Add(paso)

            paso = ProcessTable.NewRow
            paso("Tarea") = StepType.CHK
            paso("Proceso") = "Aplicando actualización..."
            ' With OnlyUpdateDlls set, the CHK row starts completed, with a counter of 100 and a
            ' note, while the other rows still start as waiting.
            paso("Estatus") = IIf(OnlyUpdateDlls, GetImageFromCollection(StatusStepType._Completed), GetImageFromCollection(StatusStepType._Waiting))
            paso("ContadorMsg") = IIf(OnlyUpdateDlls, 100, 0)
            paso("Mensaje") = IIf(OnlyUpdateDlls, "Solo Actualización del sistema", String.Empty)
            ProcessTable.Rows.Add(paso)

            paso = ProcessTable.NewRow
            paso("Tarea") = StepType.DeleteZip
            paso("Proceso") = "Eliminando archivos temporales"
            paso("Estatus") = GetImageFromCollection(StatusStepType._Waiting)
            paso("ContadorMsg") = 0
            paso("Mensaje") = String.Empty
            ProcessTable.Rows.Add(paso)

            Return ProcessTable
        Catch ex As Exception
            Throw New Exception(String.Format("Error al llenar pasos por default: {0}", ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Same reset-in-place pattern as FillDefaultSteps, but with the ten-row StepTypeUpdate layout
    ''' in ProcessTable. doBackup is not read in the body.
    ''' </summary>
    Public Shared Function FillDefaultStepsUpdate(ByVal OnlyUpdateDlls As Boolean, ByVal doBackup As Boolean) As DataTable
        Dim pasos As DataTable
        Dim paso As DataRow
        Try
            If ProcessTable Is Nothing Then
                pasos = New DataTable
                ProcessTable = pasos
            End If

            If ProcessTable.Columns.Count = 0 Then
                ProcessTable.Columns.Add("Tarea", Type.GetType("System.Int32"))
                ProcessTable.Columns.Add("Proceso", Type.GetType("System.String"))
                ProcessTable.Columns.Add("Estatus", Type.GetType("System.Byte[]"))
                ProcessTable.Columns.Add("ContadorMsg", Type.GetType("System.Int32"))
                ProcessTable.Columns.Add("Mensaje", Type.GetType("System.String"))
            End If

            ProcessTable.Rows.Clear()

            paso = ProcessTable.NewRow
            paso("Tarea") = StepTypeUpdate.SearchSatellite
            paso("Proceso") = "Buscando satelite"
            paso("Estatus") = GetImageFromCollection(StatusStepType._Waiting)
            paso("ContadorMsg") = 0
            paso("Mensaje") = String.Empty
            ProcessTable.Rows.Add(paso)

            paso = ProcessTable.NewRow
            paso("Tarea") = StepTypeUpdate.DownloadSatellite
            paso("Proceso") = "Descargando satélite"
            paso("Estatus") = GetImageFromCollection(StatusStepType._Waiting)
            paso("ContadorMsg") = 0
            paso("Mensaje") = String.Empty
            ProcessTable.Rows.Add(paso)

            paso = ProcessTable.NewRow
            paso("Tarea") = StepTypeUpdate.KillProcess
            paso("Proceso") = "Cerrando aplicación.."
            paso("Estatus") = GetImageFromCollection(StatusStepType._Waiting)
            paso("ContadorMsg") = 0
            paso("Mensaje") = String.Empty
            ProcessTable.Rows.Add(paso)

            paso = ProcessTable.NewRow
            paso("Tarea") = StepTypeUpdate.BackupFiles
            paso("Proceso") = "Haciendo respaldo"
            paso("Estatus") = GetImageFromCollection(StatusStepType._Waiting)
            paso("ContadorMsg") = 0
            paso("Mensaje") = String.Empty
            ProcessTable.Rows.Add(paso)

            paso = ProcessTable.NewRow
            paso("Tarea") = StepTypeUpdate.CompressFiles
            paso("Proceso") = "Comprimiendo el respaldo"
            paso("Estatus") = GetImageFromCollection(StatusStepType._Waiting)
            paso("ContadorMsg") = 0
            paso("Mensaje") = String.Empty
            ProcessTable.Rows.Add(paso)

            paso = ProcessTable.NewRow
            paso("Tarea") = StepTypeUpdate.BackupDB
            paso("Proceso") = "Respaldando base de datos"
            paso("Estatus") = GetImageFromCollection(StatusStepType._Waiting)
            paso("ContadorMsg") = 0
            paso("Mensaje") = String.Empty
            ProcessTable.Rows.Add(paso)

            paso = ProcessTable.NewRow
            paso("Tarea") = StepTypeUpdate.UnzipSatellite
            paso("Proceso") = "Descomprimiendo satélite"
            paso("Estatus") = GetImageFromCollection(StatusStepType._Waiting)
            paso("ContadorMsg") = 0
            paso("Mensaje") = String.Empty
            ProcessTable.Rows.Add(paso)

            paso = ProcessTable.NewRow
            paso("Tarea") = StepTypeUpdate.MoveFiles
            paso("Proceso") = "Moviendo archivos"
            paso("Estatus") = GetImageFromCollection(StatusStepType._Waiting)
            paso("ContadorMsg") = 0
            paso("Mensaje") = String.Empty
            ProcessTable.Rows.Add(paso)

            paso = ProcessTable.NewRow
            paso("Tarea") = StepTypeUpdate.CHK
            paso("Proceso") = "Aplicando actualización..."
            ' As in the install layout, OnlyUpdateDlls pre-marks the CHK row as completed with a
            ' counter of 100.
            paso("Estatus") = IIf(OnlyUpdateDlls, GetImageFromCollection(StatusStepType._Completed), GetImageFromCollection(StatusStepType._Waiting))
            paso("ContadorMsg") = IIf(OnlyUpdateDlls, 100, 0)
            paso("Mensaje") = IIf(OnlyUpdateDlls, "Solo Actualización del sistema", String.Empty)
            ProcessTable.Rows.Add(paso)

            paso = ProcessTable.NewRow
            paso("Tarea") = StepTypeUpdate.DeleteZip
            paso("Proceso") = "Eliminando archivos temporales"
            paso("Estatus") = GetImageFromCollection(StatusStepType._Waiting)
            paso("ContadorMsg") = 0
            paso("Mensaje") = String.Empty
            ProcessTable.Rows.Add(paso)

            Return ProcessTable
        Catch ex As Exception
            Throw New Exception(String.Format("Error al llenar pasos por default: {0}", ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Builds, or resets in place, the five pre-check rows in VerifyTable, in VerifySteps order
    ''' from Connection to Dependence, using the same rules as FillDefaultSteps. VerifyTable has no
    ''' ContadorMsg column.
    ''' </summary>
    Public Shared Function FillDefaultStepsVerify() As DataTable
        Dim pasos As DataTable
        Dim paso As DataRow
        Try
            If VerifyTable Is Nothing Then
                pasos = New DataTable
                VerifyTable = pasos
            End If

            If VerifyTable.Columns.Count = 0 Then
                VerifyTable.Columns.Add("Tarea", Type.GetType("System.Int32"))
                VerifyTable.Columns.Add("Proceso", Type.GetType("System.String"))
                VerifyTable.Columns.Add("Estatus", Type.GetType("System.Byte[]"))
                VerifyTable.Columns.Add("Mensaje", Type.GetType("System.String"))
            End If

            VerifyTable.Rows.Clear()

            paso = VerifyTable.NewRow
            paso("Tarea") = VerifySteps.Connection
            paso("Proceso") = "Comprobar Conexión"
            paso("Estatus") = GetImageFromCollection(StatusStepType._Waiting)
            paso("Mensaje") = String.Empty
            VerifyTable.Rows.Add(paso)

            paso = VerifyTable.NewRow
            paso("Tarea") = VerifySteps.PermissionFolder
            paso("Proceso") = "Comprobar permisos de carpeta"
            paso("Estatus") = GetImageFromCollection(StatusStepType._Waiting)
            paso("Mensaje") = String.Empty
            VerifyTable.Rows.Add(paso)

            paso = VerifyTable.NewRow
            paso("Tarea") = VerifySteps.AvaliableSpace
            paso("Proceso") = "Verificar Espacio Disponible"
            paso("Estatus") = GetImageFromCollection(StatusStepType._Waiting)
            paso("Mensaje") = String.Empty
            VerifyTable.Rows.Add(paso)

            paso = VerifyTable.NewRow
            paso("Tarea") = VerifySteps.BackupPermission
            paso("Proceso") = "Comprobar permisos para el backup"
            paso("Estatus") = GetImageFromCollection(StatusStepType._Waiting)
            paso("Mensaje") = String.Empty
            VerifyTable.Rows.Add(paso)

            paso = VerifyTable.NewRow
            paso("Tarea") = VerifySteps.Dependence
            paso("Proceso") = "Comprobar permisos de dependencias .Dll"
            paso("Estatus") = GetImageFromCollection(StatusStepType._Waiting)
            paso("Mensaje") = String.Empty
            VerifyTable.Rows.Add(paso)

            Return VerifyTable
        Catch ex As Exception
            Throw New Exception(String.Format("Error al llenar pasos por default: {0}", ex.Message))
        End Try
    End Function


    ''' <summary>
    ''' Writes ProgressValue into ContadorMsg without range checks and without logging.
    ''' </summary>
    Public Sub SetProgressToStep(ByVal CurrentStep As StepType, ByVal ProgressValue As Integer)
        Try
            ProcessTable.Rows(CurrentStep - 1).BeginEdit()
            ProcessTable.Rows(CurrentStep - 1).Item("ContadorMsg") = ProgressValue
            ProcessTable.Rows(CurrentStep - 1).EndEdit()
        Catch ex As Exception
            Throw New Exception(String.Format("Error al colocar progreso al paso: {0}", ex.Message))
        End Try
    End Sub
#End Region

#Region "Update"
    ''' <summary>
    ''' Replaces the step's message outright without logging, which differs from AddMessageToStep's
    ''' append.
    ''' </summary>
    Public Sub SetMessageToStep(ByVal CurrentStep As StepType, ByVal Message As String)
        Try
            ProcessTable.Rows(CurrentStep - 1).BeginEdit()
            ProcessTable.Rows(CurrentStep - 1).Item("Mensaje") = Message
            ProcessTable.Rows(CurrentStep - 1).EndEdit()
        Catch ex As Exception
            Throw New Exception(String.Format("Error al colocar Mensaje al paso: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Returns a new, separate table with eight rows per product and does not touch ProcessTable.
    ''' That means ChangeStep and the other row methods do not operate on it. Icons come from the
    ''' collection passed in, not the shared one.
    ''' </summary>
    Public Shared Function FillDefaultStepsUpdate(ProductsInfo As List(Of CLS_SatelliteInstaller.CLS_ProductInfo), StatusImageCollection As DevExpress.Utils.ImageCollection) As DataTable
        Dim TableUpdate As DataTable
        Dim rowUpdate As DataRow
        Dim Producto As CLS_SatelliteInstaller.CLS_ProductInfo
        Dim NombreProducto As String
        Try
            ' Nothing and an empty list are both rejected before any table is built, and the
            ' resulting error message is then wrapped once more by the Catch below.
            If ProductsInfo Is Nothing OrElse ProductsInfo.Count <= 0 Then
                Throw New Exception("No hay Productos para realizar la actualización.....")
            End If

            TableUpdate = New DataTable
            ' The table has just been created and has no columns, so this branch always runs.
            If Not (TableUpdate.Columns.Count <> 0) Then

                TableUpdate.Columns.Add("ProyectoId", Type.GetType("System.Int32"))
                TableUpdate.Columns.Add("Tarea", Type.GetType("System.Int32"))
                TableUpdate.Columns.Add("Proceso", Type.GetType("System.String"))
                TableUpdate.Columns.Add("Estatus", Type.GetType("System.Byte[]"))
                TableUpdate.Columns.Add("ContadorMsg", Type.GetType("System.Int32"))
                TableUpdate.Columns.Add("Mensaje", Type.GetType("System.String"))
                TableUpdate.Columns.Add("Producto", Type.GetType("System.String"))
                TableUpdate.Columns.Add("Version", Type.GetType("System.String"))
                TableUpdate.Columns.Add("NombreLargo", Type.GetType("System.String"))
            End If
            For Each Producto In ProductsInfo
                ' With Name " abc " and NewVersion " 1.2 ", the label is "  ABC  1.2 " with the
                ' padding kept. A Nothing name or version throws, and the exception is rethrown
                ' wrapped.
                NombreProducto = String.Format("  {0}  {1} ", Producto.Name.Trim().ToUpper(), Producto.NewVersion.Trim())

                rowUpdate = TableUpdate.NewRow
                ' Here ProyectoId holds the position 1 to 8 within each product's block, while
                ' Tarea holds the StepTypeUpdate value. The two diverge from the sixth row on (6
                ' against 7), since BackupDB and CHK are not part of these blocks. Two products
                ' give 16 rows.
                rowUpdate("ProyectoId") = 1
                rowUpdate("Tarea") = StepTypeUpdate.SearchSatellite
                rowUpdate("Proceso") = "Buscando satelite "
                rowUpdate("Estatus") = GetImageFromCollection(StatusImageCollection, StatusStepType._Waiting)
                rowUpdate("ContadorMsg") = 0
                rowUpdate("Mensaje") = String.Empty
                rowUpdate("Producto") = Producto.Name.Trim().ToUpper()
                rowUpdate("Version") = Producto.NewVersion.Trim()
                rowUpdate("NombreLargo") = NombreProducto
                TableUpdate.Rows.Add(rowUpdate)

                rowUpdate = TableUpdate.NewRow
                rowUpdate("ProyectoId") = 2
                rowUpdate("Tarea") = StepTypeUpdate.DownloadSatellite
                rowUpdate("Proceso") = "Descargando satélite "
                rowUpdate("Estatus") = GetImageFromCollection(StatusImageCollection, StatusStepType._Waiting)
                rowUpdate("ContadorMsg") = 0
                rowUpdate("Mensaje") = String.Empty
                rowUpdate("Producto") = Producto.Name.Trim().ToUpper()
                rowUpdate("Version") = Producto.NewVersion.Trim()
                rowUpdate("NombreLargo") = NombreProducto
                TableUpdate.Rows.Add(rowUpdate)

                rowUpdate = TableUpdate.NewRow
                rowUpdate("ProyectoId") = 3
                rowUpdate("Tarea") = StepTypeUpdate.KillProcess
                rowUpdate("Proceso") = "Cerrando aplicación.."
                rowUpdate("Estatus") = GetImageFromCollection(StatusImageCollection, StatusStepType._Waiting)
                rowUpdate("ContadorMsg") = 0
                rowUpdate("Mensaje") = String.Empty
                rowUpdate("Producto") = Producto.Name.Trim().ToUpper()
                rowUpdate("Version") = Producto.NewVersion.Trim()
                rowUpdate("NombreLargo") = NombreProducto
                TableUpdate.Rows.Add(rowUpdate)

                rowUpdate = TableUpdate.NewRow
                rowUpdate("ProyectoId") = 4
                rowUpdate("Tarea") = StepTypeUpdate.BackupFiles
                rowUpdate("Proceso") = "Haciendo respaldo de Archivos"
                rowUpdate("Estatus") = GetImageFromCollection(StatusImageCollection, StatusStepType._Waiting)
                rowUpdate("ContadorMsg") = 0
                rowUpdate("Mensaje") = String.Empty
                rowUpdate("Producto") = Producto.Name.Trim().ToUpper()
                rowUpdate("Version") = Producto.NewVersion.Trim()
                rowUpdate("NombreLargo") = NombreProducto
                TableUpdate.Rows.Add(rowUpdate)

                rowUpdate = TableUpdate.NewRow
                rowUpdate("ProyectoId") = 5
                rowUpdate("Tarea") = StepTypeUpdate.CompressFiles
                rowUpdate("Proceso") = "Comprimiendo el respaldo"
                rowUpdate("Estatus") = GetImageFromCollection(StatusImageCollection, StatusStepType._Waiting)
                rowUpdate("ContadorMsg") = 0
                rowUpdate("Mensaje") = String.Empty
                rowUpdate("Producto") = Producto.Name.Trim().ToUpper()
                rowUpdate("Version") = Producto.NewVersion.Trim()
                rowUpdate("NombreLargo") = NombreProducto
                TableUpdate.Rows.Add(rowUpdate)

                rowUpdate = TableUpdate.NewRow
                rowUpdate("ProyectoId") = 6
                rowUpdate("Tarea") = StepTypeUpdate.UnzipSatellite
                rowUpdate("Proceso") = "Descomprimiendo satélite"
                rowUpdate("Estatus") = GetImageFromCollection(StatusImageCollection, StatusStepType._Waiting)
                rowUpdate("ContadorMsg") = 0
                rowUpdate("Mensaje") = String.Empty
                rowUpdate("Producto") = Producto.Name.Trim().ToUpper()
                rowUpdate("Version") = Producto.NewVersion.Trim()
                rowUpdate("NombreLargo") = NombreProducto
                TableUpdate.Rows.Add(rowUpdate)

                rowUpdate = TableUpdate.NewRow
                rowUpdate("ProyectoId") = 7
                rowUpdate("Tarea") = StepTypeUpdate.MoveFiles
                rowUpdate("Proceso") = "Moviendo archivos"
                rowUpdate("Estatus") = GetImageFromCollection(StatusImageCollection, StatusStepType._Waiting)
                rowUpdate("ContadorMsg") = 0
                rowUpdate("Mensaje") = String.Empty
                rowUpdate("Producto") = Producto.Name.Trim().ToUpper()
                rowUpdate("Version") = Producto.NewVersion.Trim()
                rowUpdate("NombreLargo") = NombreProducto
                TableUpdate.Rows.Add(rowUpdate)

                rowUpdate = TableUpdate.NewRow
                rowUpdate("ProyectoId") = 8
                rowUpdate("Tarea") = StepTypeUpdate.DeleteZip
                rowUpdate("Proceso") = "Eliminando archivos temporales"
                rowUpdate("Estatus") = GetImageFromCollection(StatusImageCollection, StatusStepType._Waiting)
                rowUpdate("ContadorMsg") = 0
                rowUpdate("Mensaje") = String.Empty
                rowUpdate("Producto") = Producto.Name.Trim().ToUpper()
                rowUpdate("Version") = Producto.NewVersion.Trim()
                rowUpdate("NombreLargo") = NombreProducto
                TableUpdate.Rows.Add(rowUpdate)
            Next
            Return TableUpdate
        Catch ex As Exception
            Throw New Exception(String.Format("Error al llenar pasos por default: {0}", ex.Message))
        End Try
    End Function
    ''' <summary>
    ''' Returns a new table with, for each project that has products, one BackupDB row followed by
    ''' one CHK row per product. Here ProyectoId is the project's Id rather than a position.
    ''' ProcessTable is not touched. A Nothing list throws in the loop and is rethrown wrapped.
    ''' </summary>
    Public Shared Function FillDefaultStepsUpdate(ProjectsList As List(Of CLS_SatelliteInstaller.CLS_ProjectInfo), StatusImageCollection As DevExpress.Utils.ImageCollection) As DataTable
        Dim TableUpdate As DataTable
        Dim rowUpdate As DataRow
        Dim Project As CLS_SatelliteInstaller.CLS_ProjectInfo
        Dim Producto As CLS_SatelliteInstaller.CLS_ProductInfo
        Dim NombreRespaldo As String

        Try
            TableUpdate = New DataTable
            If Not TableUpdate.Columns.Count <> 0 Then
                TableUpdate.Columns.Add("Tarea", Type.GetType("System.Int32"))
                TableUpdate.Columns.Add("Proceso", Type.GetType("System.String"))
                TableUpdate.Columns.Add("Estatus", Type.GetType("System.Byte[]"))
                TableUpdate.Columns.Add("ContadorMsg", Type.GetType("System.Int32"))
                TableUpdate.Columns.Add("Mensaje", Type.GetType("System.String"))
                TableUpdate.Columns.Add("Producto", Type.GetType("System.String"))
                TableUpdate.Columns.Add("Version", Type.GetType("System.String"))
                TableUpdate.Columns.Add("ProyectoId", Type.GetType("System.Int32"))
                TableUpdate.Columns.Add("NombreLargo", Type.GetType("System.String"))
            End If
            For Each Project In ProjectsList
                ' Projects with a Nothing or empty product list get no rows at all, not even a
                ' backup row.
                If Project.ProductsListInfo Is Nothing Then Continue For
                If Project.ProductsListInfo.Count <= 0 Then Continue For
                ' Every row of a project carries this name; for example, Id 3 and
                ' ConfigurationName "Prod" give "BackUp_3_Prod.zip". A project with two products
                ' therefore yields three rows.
                NombreRespaldo = String.Format("BackUp_{0}_{1}.zip", Project.Id, Project.ConfigurationName)

                rowUpdate = TableUpdate.NewRow
                rowUpdate("Tarea") = StepTypeUpdate.BackupDB
                ' Producto and Version are left unset on this row, so they hold DBNull.
                rowUpdate("Proceso") = "Respaldando base de datos"
                rowUpdate("Estatus") = GetImageFromCollection(StatusImageCollection, StatusStepType._Waiting)
                rowUpdate("ContadorMsg") = 0
                rowUpdate("Mensaje") = String.Empty
                rowUpdate("ProyectoId") = Project.Id
                rowUpdate("NombreLargo") = NombreRespaldo
                TableUpdate.Rows.Add(rowUpdate)

                ' Each product row's label repeats the trimmed, upper-cased name and the version,
                ' in the same form as the product-based overload.
                For Each Producto In Project.ProductsListInfo
                    rowUpdate = TableUpdate.NewRow
                    rowUpdate("Tarea") = StepTypeUpdate.CHK
                    rowUpdate("Proceso") = String.Format("Migrando {0}  {1} ", Producto.Name.Trim().ToUpper(), Producto.NewVersion.Trim())
                    rowUpdate("Estatus") = GetImageFromCollection(StatusImageCollection, StatusStepType._Waiting)
                    rowUpdate("ContadorMsg") = 0
                    rowUpdate("Mensaje") = String.Empty
                    rowUpdate("Producto") = Producto.Name.Trim().ToUpper()
                    rowUpdate("Version") = Producto.NewVersion.Trim()
                    rowUpdate("ProyectoId") = Project.Id
                    rowUpdate("NombreLargo") = NombreRespaldo
                    TableUpdate.Rows.Add(rowUpdate)
                Next
            Next
            Return TableUpdate
        Catch ex As Exception
            Throw New Exception(String.Format("Error al llenar pasos por default: {0}", ex.Message))
        End Try

    End Function
    ''' <summary>
    ''' Does the same reset in place as FillDefaultStepsVerify but adds only the first four checks,
    ''' with no Dependence row. On this table, a call that uses VerifySteps.Dependence has no row to
    ''' reach.
    ''' </summary>
    Public Shared Function FillDefaultVerifyRequirement() As DataTable
        Dim pasos As DataTable
        Dim paso As DataRow
        Try
            If VerifyTable Is Nothing Then
                pasos = New DataTable
                VerifyTable = pasos
            End If

            If VerifyTable.Columns.Count = 0 Then
                VerifyTable.Columns.Add("Tarea", Type.GetType("System.Int32"))
                VerifyTable.Columns.Add("Proceso", Type.GetType("System.String"))
                VerifyTable.Columns.Add("Estatus", Type.GetType("System.Byte[]"))
                VerifyTable.Columns.Add("Mensaje", Type.GetType("System.String"))
            End If

            VerifyTable.Rows.Clear()

            paso = VerifyTable.NewRow
            paso("Tarea") = VerifySteps.Connection
            paso("Proceso") = "Comprobar Conexión"
            ' No parameter named StatusImageCollection exists here, so this passes the shared
            ' collection explicitly to the two-argument overload.
            paso("Estatus") = GetImageFromCollection(StatusImageCollection, StatusStepType._Waiting)
            paso("Mensaje") = String.Empty
            VerifyTable.Rows.Add(paso)

            paso = VerifyTable.NewRow
            paso("Tarea") = VerifySteps.PermissionFolder
            paso("Proceso") = "Comprobar permisos de carpeta"
            paso("Estatus") = GetImageFromCollection(StatusImageCollection, StatusStepType._Waiting)
            paso("Mensaje") = String.Empty
            VerifyTable.Rows.Add(paso)

            paso = VerifyTable.NewRow
            paso("Tarea") = VerifySteps.AvaliableSpace
            paso("Proceso") = "Verificar Espacio Disponible"
            paso("Estatus") = GetImageFromCollection(StatusImageCollection, StatusStepType._Waiting)
            paso("Mensaje") = String.Empty
            VerifyTable.Rows.Add(paso)

            paso = VerifyTable.NewRow
            paso("Tarea") = VerifySteps.BackupPermission
            paso("Proceso") = "Comprobar permisos para el backup"
            paso("Estatus") = GetImageFromCollection(StatusImageCollection, StatusStepType._Waiting)
            paso("Mensaje") = String.Empty
            VerifyTable.Rows.Add(paso)

            Return VerifyTable
        Catch ex As Exception
            Throw New Exception(String.Format("Error al llenar pasos por default: {0}", ex.Message))
        End Try

    End Function
#End Region

#Region "Log"
    ''' <summary>
    ''' Builds the log file name once per process, only while it is still empty, and creates the log
    ''' folder. Any failure is swallowed, so callers get no signal; WriteOnLog repeats the same
    ''' steps if the name is still empty.
    ''' </summary>
    Public Shared Sub CreateLogFile()
        Dim LogFilePath As String
        Try
            If String.IsNullOrEmpty(PathFiles._LogFullFileName) Then
                ' With MainPath "C:\App\Bin\", the folder becomes
                ' "C:\App\Bin\..\LogSatelliteIntaller", which resolves to
                ' C:\App\LogSatelliteIntaller.
                LogFilePath = String.Format("{0}..\LogSatelliteIntaller", PathFiles.MainPath)
                Directory.CreateDirectory(LogFilePath)
                ' The file name is folder\LogInstall_<Satellite>_<Version>_<ddMMyyyy_HHmmss>.txt.
                ' The timestamp is taken at the moment the name is built, so it stays fixed for
                ' the rest of the run.
                PathFiles._LogFullFileName = String.Format("{0}\{1}{2}_{3}_{4}.txt", LogFilePath, PathFiles.LogFileName, SatelliteInfo.Satellite, SatelliteInfo.Version, Date.Now.ToString("ddMMyyyy_HHmmss"))
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Every step method logs through here. All exceptions are swallowed, so a missing path, a
    ''' missing SatelliteInfo or a locked file loses the line but never stops the process step that
    ''' is logging.
    ''' </summary>
    Public Shared Sub WriteOnLog(ByVal text As String)
        Dim LogFilePath As String
        Try
            ' Empty or Nothing text is dropped before any file work, so no blank lines are
            ' written.
            If String.IsNullOrEmpty(text) Then Return

            If String.IsNullOrEmpty(PathFiles._LogFullFileName) Then
                LogFilePath = String.Format("{0}..\LogSatelliteIntaller", PathFiles.MainPath)
                If Not Directory.Exists(LogFilePath) Then
                    Directory.CreateDirectory(LogFilePath)
                End If
                PathFiles._LogFullFileName = String.Format("{0}\{1}{2}_{3}_{4}.txt", LogFilePath, PathFiles.LogFileName, SatelliteInfo.Satellite, SatelliteInfo.Version, Date.Now.ToString("ddMMyyyy_HHmmss"))
            End If

            ' AppendLine adds the line terminator, so each call writes exactly one line, and
            ' AppendAllText creates the file on the first write.
            Dim sb As New Text.StringBuilder
            sb.AppendLine(text)
            File.AppendAllText(PathFiles._LogFullFileName, sb.ToString)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns every line of the current log, or Nothing when the name is unset, the file is
    ''' missing or reading fails. Callers must check for Nothing.
    ''' </summary>
    Public Shared Function ReadLogFile() As String()
        Try
            Dim Lineas = File.ReadAllLines(PathFiles._LogFullFileName)
            Return Lineas
        Catch ex As Exception

        End Try
        Return Nothing
    End Function
#End Region

    ''' <summary>
    ''' Returns True only for 8, which is one past DeleteZip (7), the last StepType row.
    ''' </summary>
    Public Function isFinished(ByVal paso As Integer) As Boolean
        If paso = 8 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns True only for 11, which is one past DeleteZip (10), the last StepTypeUpdate value.
    ''' </summary>
    Public Function isFinishedUpdate(ByVal paso As Integer) As Boolean
        If paso = 11 Then
            Return True
        End If
        Return False
    End Function

#Region "Conversion Image Helpers"
    ''' <summary>
    ''' Turns the icon at the status's index in the shared collection into PNG bytes for the Estatus
    ''' column. If the collection is not set or the index is missing, it returns Nothing instead of
    ''' throwing.
    ''' </summary>
    Public Shared Function GetImageFromCollection(ByVal StatusStype As StatusStepType) As Byte()
        Try
            Dim stream As New MemoryStream()
            ' The enum converts to an integer index, so _Error (3) needs at least four images in
            ' the collection.
            StatusImageCollection.Images(StatusStype).Save(stream, ImageFormat.Png)
            Return stream.ToArray
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Works the same way as the overload above, but reads from the collection passed in. The
    ''' update fill overloads use it to build tables from a collection other than the shared one.
    ''' </summary>
    Public Shared Function GetImageFromCollection(ByVal StatusImageCollection As DevExpress.Utils.ImageCollection, ByVal StatusStype As StatusStepType) As Byte()
        Try
            Dim stream As New MemoryStream()
            StatusImageCollection.Images(StatusStype).Save(stream, ImageFormat.Png)
            Return stream.ToArray
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#End Region


End Class
End Namespace
