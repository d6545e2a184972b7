' Migrates the projects of a license key into the central database. It lists the projects the
' license service returns, reads the groups, puestos, users, user-group relations and satellite
' products of the projects the user ticks, and then saves them centrally. The work runs in three
' background stages, each with its own CLS_BackgroundCallBack whose GralCallBack handler switches
' on StepCustom strings such as loadSplashShow, ValueStatus or EndProcess. The import stage is
' started only from the download handler's EndProcess case, so it always follows a download. All
' stages share the class-level tables, counters and _flagIni* switches, which ClearTables and
' ClearAllTables reset before a new run, and progress travels as a ProcessStatus that the handlers
' match to a grid row by project ID.
Imports System.Threading
Imports DevExpress.Utils
Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.Controls
Imports LORVAVEX.EVRERA.BackgroundTask
Imports LORVAVEX.EVRERA.Classes
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Classes

Namespace Controls
Public Class MigrateProjectsXtraUserControl
    Inherits DevExpress.XtraEditors.XtraUserControl

    ''' <summary>
    ''' Runs Load_Projects on a worker thread; the handler wired in the Load event receives its
    ''' events in Load_ProjectsHandler.
    ''' </summary>
    Dim objLoadProjects As CLS_BackgroundCallBack

    ''' <summary>
    ''' Runs DownloadProjects; FireProcess always raises its status events through this object, so
    ''' they reach DownloadProjectsHandler.
    ''' </summary>
    Dim objDownloadProjects As CLS_BackgroundCallBack

    ''' <summary>
    ''' Runs EnviarInformacionServidor; NotifyProcess raises through this object, so import status
    ''' reaches EnviarInformacionServidorHandler.
    ''' </summary>
    Dim objImportProject As CLS_BackgroundCallBack

    ''' <summary>
    ''' Progress splash for the download stage, driven by DownloadProjectsHandler with a description
    ''' such as 2/3 and a percentage.
    ''' </summary>
    Dim loadSplash As CTRL_LoadingSplash

    ''' <summary>
    ''' Progress splash for the import stage, driven by EnviarInformacionServidorHandler.
    ''' </summary>
    Dim importprogress As CTRL_LoadingSplash

    ''' <summary>
    ''' Spinner shown while Load_Projects asks the license service for the project list.
    ''' </summary>
    Dim spinimportprogress As CTRL_LoadingSplash

    ''' <summary>
    ''' After the Load event this DataSet holds the grid table and the products table created there,
    ''' not the instances made by the field initializers.
    ''' </summary>
    Dim _AllProjects As DataSet = New DataSet("OnlyProjects")
    Dim _Productos As DataTable = New DataTable("Projects")

    ''' <summary>
    ''' Lista de productos por satélite
    ''' </summary>
    ''' <remarks></remarks>
    Dim _ProductosSatelite As List(Of CLS_ProductoSatelliteInfo)

    ''' <summary>
    ''' Obtiene todos los proyectos de la llave de la licencia
    ''' </summary>
    ''' <remarks></remarks>
    Dim _ProjectsKey As List(Of CLS_ProjectInfo)

    ''' <summary>
    ''' Projects returned by _ProjectBL.DeserializeProjects; AppendProjectId uses their Id values to
    ''' lock matching grid rows so they cannot be ticked again.
    ''' </summary>
    Dim _ProjectsDes As List(Of CLS_ProjectInfo)

    ''' <summary>
    ''' Shared by Load_Projects, which reads _ProjectsDes through it, and by the import EndProcess
    ''' handler, which fetches the key's projects and passes them to SerializeProjects.
    ''' </summary>
    Dim _ProjectBL As New CLS_Project()

    ''' <summary>
    ''' Naming rule for the tables below: *Desc holds rows read from the central database.
    ''' *OnlyImport holds rows from the selected projects that matched nothing and will be saved
    ''' centrally. *OnlyDesc holds each matched pair: the existing row marked Existente, followed by
    ''' the incoming row. All of them span every project of one download, and rows carry
    ''' ProjectIdMinetra so the import can split them per project again.
    ''' </summary>
    Dim _dtProjectsImport As DataTable
    ''' <summary>
    ''' Grid source. CreateProjectsTable replaces this instance in the Load event, and ToDataTable
    ''' then fills that same instance, so GridControl1 and _AllProjects keep pointing at one table.
    ''' </summary>
    Dim _Projects As DataTable = New DataTable("ProjectsGrid")
    Dim _dtUsersOnlyImport As DataTable = New DataTable
    Dim _dtUsersOnlyDesc As DataTable = New DataTable
    ''' <summary>
    ''' Stays Nothing until the first download reads the central users, which is why the clear
    ''' routines test it for Nothing.
    ''' </summary>
    Dim _dtUsersDesc As DataTable
    Dim _dtGroupsOnlyImport As DataTable = New DataTable
    Dim _dtGroupsOnlyDesc As DataTable = New DataTable
    Dim _dtGroupsDesc As DataTable = New DataTable
    Dim _dtPuestosOnlyImport As DataTable = New DataTable
    Dim _dtPuestosOnlyDesc As DataTable = New DataTable
    Dim _dtPuestosDesc As DataTable = New DataTable
    ''' <summary>
    ''' Relations of every downloaded project in one table; the import filters it by IdinTable and
    ''' ProjectIdMinetra to find the relation row a user is saved with.
    ''' </summary>
    Dim _dtUserGroups As DataTable = New DataTable

    ''' <summary>
    ''' While True, the next matching Append* call clones the schema of the incoming table into its
    ''' target tables; it then turns False so later projects of the same run append to those tables.
    ''' ClearTables and ClearAllTables set all five back to True.
    ''' </summary>
    Dim _flagIniTableGroup As Boolean = True
    Dim _flagIniUsuarioProject As Boolean = True
    Dim _flagIniTablePuesto As Boolean = True
    Dim _flagIniTableRelations As Boolean = True
    Dim _flagIniTableProjects As Boolean = True
    ''' <summary>
    ''' Name, ID and license serial of the grid row DownloadProjects is on; the Append* methods
    ''' stamp the first two onto every row they queue.
    ''' </summary>
    Dim _currentProject As String
    Dim _currentProjectId As String
    ''' <summary>
    ''' After the download loop this holds the serial of the last project it handled, and the import
    ''' passes that value when saving each project, puesto, user and relation.
    ''' </summary>
    Dim _currentLicenseSerial As String
    ''' <summary>
    ''' Project currently being imported, rebuilt from each _dtProjectsImport row.
    ''' </summary>
    Dim _projectObj As CLS_ProjectInfo
    ''' <summary>
    ''' Denominator for both progress splashes. The Next click sets it to the ticked count,
    ''' DownloadProjects recounts it, and EnviarInformacionServidor resets it to the number of
    ''' queued projects.
    ''' </summary>
    Dim _nProjects As Integer
    Dim _lstProducts As New List(Of CLS_ProductoSatelliteInfo)

    ''' <summary>
    ''' The host must set LicenseServiceProxy and LicenseInfo before LoadProjects; Load_Projects and
    ''' the import EndProcess handler use them without a null check.
    ''' </summary>
    Public Property LicenseServiceProxy As CLS_LicenseServiceProxy

    Public Property LicenseInfo As CLS_LicenseInfo

    ''' <summary>
    ''' Set True only when the import stage reaches EndProcess, so a host can tell a finished
    ''' migration from an abandoned one.
    ''' </summary>
    Public Property Complete As Boolean = False

    ''' <summary>
    ''' Running counters that give each row queued as new an IdTemp of 1, 2, 3 and so on; they
    ''' continue across all projects of one download and are reset by ClearTables.
    ''' </summary>
    Dim _NewGroups As Integer = 0
    Dim _NewPuestos As Integer = 0
    Dim _NewUsers As Integer = 0

    Public Sub New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Builds everything the buttons rely on: the three callbacks with their handlers, the three
    ''' splashes, and the two tables. CreateProjectsTable and CreateProductosTable must run before
    ''' the tables are added to _AllProjects, because both replace the field instances.
    ''' </summary>
    Private Sub LayoutControl2_Load(sender As Object, e As EventArgs) Handles _
        MyBase.Load

        Try
            objLoadProjects = New CLS_BackgroundCallBack()
            AddHandler objLoadProjects.GralCallBack, AddressOf Load_ProjectsHandler
            objDownloadProjects = New CLS_BackgroundCallBack()
            AddHandler objDownloadProjects.GralCallBack, AddressOf DownloadProjectsHandler

            objImportProject = New CLS_BackgroundCallBack()
            AddHandler objImportProject.GralCallBack, AddressOf EnviarInformacionServidorHandler

            loadSplash = New CTRL_LoadingSplash(Me, CTRL_LoadingSplash.eLoadingType.Regular, HorzAlignment.Center)

            spinimportprogress = New CTRL_LoadingSplash(Me, CTRL_LoadingSplash.eLoadingType.Spin, HorzAlignment.Center)

            importprogress = New CTRL_LoadingSplash(Me, CTRL_LoadingSplash.eLoadingType.Regular, HorzAlignment.Center)

            CreateProductosTable()

            CreateProjectsTable()

            _AllProjects.Tables.Add(_Projects)
            _AllProjects.Tables.Add(_Productos)

            ' GridColumn6 and GridColumn4 are the columns SetStatus writes the Projects and
            ' Products step status into, so they are shown with the status image combo.
            Me.GridColumn6.ColumnEdit = Classes.Funciones.GetStatusRepositoryItemImageComboBox(False)
            Me.GridColumn4.ColumnEdit = Classes.Funciones.GetStatusRepositoryItemImageComboBox(False)

        Catch ex As Exception
            ' A failure here is only reported; the control stays open with whatever part of the
            ' setup succeeded.
            MessageBox.Show(String.Format("Execute sub LayoutControl2_Load {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Download information from selected projects
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub NextButtonControl_Click(sender As Object, e As EventArgs) Handles btnCreateDatabases.Click
        ' The filter reads Descargar=True, so rows left unticked and rows locked with DBNull by
        ' AppendProjectId are both excluded.
        Try
            Dim arrSelectedProjects As DataRow() = _Projects.Select(String.Format("Descargar={0}", True))
            If arrSelectedProjects.Length = 0 Then
                MessageBox.Show("No projects selected, you must select at least one project to download", "Minetra", _
                 MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim dr = MessageBox.Show("Press Yes to start move process or press No to cancel." + Environment.NewLine + _
                             "Recomended to process projects by groups" + Environment.NewLine + _
                             "Advice: Click on import column to order by Imports", "Minetra", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            ' _nProjects is set before the thread starts so the first progress updates already
            ' have a denominator; DownloadProjects recounts it with the same filter.
            If dr = DialogResult.Yes Then
                _nProjects = arrSelectedProjects.Length
                objDownloadProjects.RunMethod(New Thread(Sub() DownloadProjects(objDownloadProjects)))
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("Ocurrió el siguiente error: {0}", ex.Message), _
                 "Minetra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub btnLoadProyectos_Click(sender As Object, e As EventArgs) Handles btnLoadProyectos.Click
        Try
            LoadProjects()
        Catch ex As Exception
            MessageBox.Show(String.Format("Exception in btnLoadProyectos_Click {0}", ex.Message), _
                 "Minetra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' When any editor opens, it becomes read-only if the focused row's Descargar is DBNull, so
    ''' every cell of a project already migrated stays locked, not only the checkbox.
    ''' </summary>
    Private Sub CustomGridView_ShownEditor(sender As Object, e As EventArgs) Handles GridView1.ShownEditor
        Dim rep = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView).ActiveEditor.Properties
        rep.ReadOnly = Me.GridView1.GetRowCellValue(Me.GridView1.FocusedRowHandle, "Descargar") Is DBNull.Value
    End Sub

    Private Sub Me_MigrateProjects_ToolStripEventHandler(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        select_projects(True)
    End Sub

    Private Sub DeselectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeselectAllToolStripMenuItem.Click
        select_projects(False)
    End Sub

    ''' <summary>
    ''' Ticks or unticks every project at once but skips rows whose Descargar is DBNull, keeping
    ''' projects already migrated out of the selection.
    ''' </summary>
    Private Sub select_projects(val As Boolean)
        If _Projects IsNot Nothing Then
            If _Projects.Rows.Count > 0 Then
                For Each drows As DataRow In _Projects.Rows
                    If drows("Descargar") IsNot DBNull.Value Then
                        drows("Descargar") = val
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Load all projects of the license from the web service
    ''' </summary>
    Public Sub LoadProjects()
        Try
            ' Everything from an earlier list or run is cleared before the worker starts, so the
            ' new list and the next download begin from empty tables and reset flags.
            ClearAllTables()
            objLoadProjects.RunMethod(New Thread(Sub() Load_Projects(objLoadProjects)))
        Catch ex As Exception
            MessageBox.Show(String.Format("Fail during coneection with Webservice {0}", ex.Message), _
                 "Minetra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Runs on the worker thread. The data travels through the fields _ProjectsKey and
    ''' _ProjectsDes, not through the event; the fired message only tells Load_ProjectsHandler which
    ''' branch to take, and that handler builds the grid.
    ''' </summary>
    Private Sub Load_Projects(ByVal obj As CLS_BackgroundCallBack)
        Try

            obj.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "loadSplashShow"})

            ' Asks the license service for every project of the serial key; a Nothing or empty
            ' result leads to the second message below.
            _ProjectsKey = LicenseServiceProxy.GetProjects(LicenseInfo.SerialKey)

            _ProjectsDes = _ProjectBL.DeserializeProjects()

            If _ProjectsKey IsNot Nothing AndAlso _ProjectsKey.Count > 0 Then
                obj.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "(Projects) Obteniendo proyectos de BD de versiones anteriores"})
            Else
                obj.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "(Projects) No se tiene información acerca de proyectos de BD de versiones anteriores"})
            End If

            ' loadSplashHide is fired here and again in Finally, so the spinner is also hidden
            ' when the Try fails.
            obj.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "loadSplashHide"})
            obj.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "EndProcess"})
        Catch ex As Exception

            ' A cancel request that surfaces as an exception is reported as a cancel; any other
            ' exception carries its message in StrValue for the handler to show.
            If obj.CancellationPending Then
                obj.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "CancelProcess"})
            Else
                obj.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "errorprocess", .StrValue = String.Format("Fail during coneection with Webservice {0}", ex.Message)})
            End If

        Finally
            obj.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "loadSplashHide"})
        End Try
    End Sub

    ''' <summary>
    ''' Receives every event Load_Projects fires. The two long Spanish cases must match the strings
    ''' fired there exactly; editing one without the other makes that branch silently do nothing.
    ''' </summary>
    Private Sub Load_ProjectsHandler(ByVal sender As Object, ByVal e As CLS_BackgroundResponse)
        Dim stepprocess As String
        Try
            stepprocess = e.Response.StepCustom

            Select Case stepprocess

                Case "CancelProcess"
                    MessageBox.Show("Loading of projects was canceled", "Minetra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "loadSplashShow"
                    ' Both buttons are disabled while loading and re-enabled by EndProcess, so a
                    ' second load or a download cannot start mid-request.
                    EnableProjectControls(False)
                    spinimportprogress.Show("Processing", "Page is beinig loading, please wait...")
                Case "loadSplashHide"
                    spinimportprogress.Hide()
                Case "errorprocess"
                    MessageBox.Show(String.Format("Exception in Load_svrProyectosHandler {0}", e.Response.StrValue), _
                        "Minetra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    btnLoadProyectos.Enabled = True
                Case "EndProcess"
                    EnableProjectControls(True)
                Case "(Projects) Obteniendo proyectos de BD de versiones anteriores"
                    ' ToDataTable appends to _Projects and returns that same table;
                    ' AppendProjectId then locks projects already migrated before the grid is
                    ' bound.
                    _Projects = ToDataTable(_ProjectsKey)
                    _Projects.TableName = "ProjectsGrid"
                    AppendProjectId(_Projects)
                    GridControl1.DataSource = _Projects
                Case "(Projects) No se tiene información acerca de proyectos de BD de versiones anteriores"
                    MessageBox.Show("No projects were found for the license key", "Minetra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' With no projects there is nothing to download, so only the load button is
                    ' left enabled.
                    btnCreateDatabases.Enabled = False
                    btnLoadProyectos.Enabled = True
            End Select
        Catch ex As Exception
            MessageBox.Show(String.Format("Exception in Load_svrProyectosHandler {0}", ex.Message), _
                "Minetra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Both buttons always change together so no load and download can overlap through the UI.
    ''' </summary>
    Private Sub EnableProjectControls(ByVal value As Boolean)
        btnLoadProyectos.Enabled = value
        btnCreateDatabases.Enabled = value
    End Sub

    ''' <summary>
    ''' Marca los proyectos que ya existen en versiones anteriores
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <remarks></remarks>
    Private Sub AppendProjectId(ByVal dt As DataTable)
        If _ProjectsDes IsNot Nothing Then
            If _ProjectsDes.Count > 0 Then
                _ProjectsDes.ForEach(Sub(s)
                                         Dim filtrer = String.Format("ID={0}", s.Id)
                                         Dim dr As DataRow() = dt.Select(filtrer)
                                         If dr.Length > 0 Then
                                             dr(0)("Descargar") = DBNull.Value
                                             dr(0)("IdSts") = 2
                                             dr(0)("Progress") = 2
                                             dr(0)("MsgError") = "Project already exist"
                                         End If
                                     End Sub)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets per-download state at the start of DownloadProjects. Unlike ClearAllTables it keeps
    ''' _Projects and _ProjectsKey so the user's selection survives, and it also empties _Productos.
    ''' </summary>
    Private Sub ClearTables()

        _NewGroups = 0
        _NewUsers = 0
        _NewPuestos = 0

        _flagIniTableGroup = True
        _flagIniUsuarioProject = True
        _flagIniTablePuesto = True
        _flagIniTableRelations = True
        ' _dtUserGroups is not emptied here; setting _flagIniTableRelations back to True makes the
        ' next AppendRelations replace it with a fresh clone.
        _flagIniTableProjects = True

        If _dtProjectsImport IsNot Nothing Then
            _dtProjectsImport.Rows.Clear()
        End If
        If _dtUsersOnlyImport IsNot Nothing Then
            _dtUsersOnlyImport.Rows.Clear()
        End If
        If _dtUsersOnlyDesc IsNot Nothing Then
            _dtUsersOnlyDesc.Rows.Clear()
        End If
        If _dtUsersDesc IsNot Nothing Then
            _dtUsersDesc.Clear()
        End If
        If _dtGroupsOnlyImport IsNot Nothing Then
            _dtGroupsOnlyImport.Rows.Clear()
        End If
        If _dtGroupsOnlyDesc IsNot Nothing Then
            _dtGroupsOnlyDesc.Rows.Clear()
        End If
        If _dtGroupsDesc IsNot Nothing Then
            _dtGroupsDesc.Clear()
        End If
        If _dtPuestosOnlyImport IsNot Nothing Then
            _dtPuestosOnlyImport.Rows.Clear()
        End If
        If _dtPuestosOnlyDesc IsNot Nothing Then
            _dtPuestosOnlyDesc.Rows.Clear()
        End If
        If _dtPuestosDesc IsNot Nothing Then
            _dtPuestosDesc.Clear()
        End If
        If _Productos IsNot Nothing Then
            _Productos.Rows.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Download the information of the selected projects
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DownloadProjects(ByVal obj As CLS_BackgroundCallBack)

        Dim idxRow As Integer
        Dim objProcessStatus As New ProcessStatus With {
            .TypeProcess = TypeProcess.Download,
            .Status = Classes.Funciones.StatusProcess.Downloading, .Message = String.Empty}
        Dim idxProject As Integer
        Dim SQLConn As String
        Dim j As Integer = 0
        idxRow = 0
        idxProject = 0

        Try
            ' Must run before the central reads below, since it clears _dtUsersDesc, _dtGroupsDesc
            ' and _dtPuestosDesc.
            ClearTables()

            obj.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "loadSplashShow"})

            ' Each download reloads the central users, groups and puestos. Naming each table after
            ' the central database lets AppendGroups, AppendPuestos and AppendUsers tell a central
            ' match (TableName equals DbRalriRaBase) from a match among rows already queued
            ' in this run.
            _dtUsersDesc = CLS_USUARIO.GetAllUsuarioDbMinetra([GLOBAL].CONFIG_CORP.DbMinetraConnectionString)
            _dtUsersDesc.TableName = [GLOBAL].CONFIG_CORP.DbRalriRaBase

            _dtGroupsDesc = CLS_GROUP.GetAllGroups([GLOBAL].CONFIG_CORP.DbMinetraConnectionString)
            _dtGroupsDesc.TableName = [GLOBAL].CONFIG_CORP.DbRalriRaBase

            _dtPuestosDesc = CLS_PUESTO.GetAllPuestos([GLOBAL].CONFIG_CORP.DbMinetraConnectionString)
            _dtPuestosDesc.TableName = [GLOBAL].CONFIG_CORP.DbRalriRaBase

            ' ClearTables sets this flag back to True, so each download starts with an empty clone
            ' of the grid schema, primary key on ID included.
            If _flagIniTableProjects Then
                _flagIniTableProjects = False
                _dtProjectsImport = _Projects.Clone
            End If

            ' Count the number of projects that were selected
            _nProjects = _Projects.Select("Descargar=True").Length

            If _Projects IsNot Nothing AndAlso _Projects.Rows.Count > 0 Then
                Dim rowsOut As DataRow()
                Dim rowsImport As DataRow()

                ' Walks every grid row and acts only on ticked ones, so idxProject counts ticked
                ' projects while idxRow counts all rows.
                For idxRow = 0 To _Projects.Rows.Count - 1

                    ' The DBNull test comes first with AndAlso so locked rows are never compared
                    ' with True.
                    If _Projects.Rows(idxRow)("Descargar") IsNot DBNull.Value AndAlso _Projects.Rows(idxRow)("Descargar") = True Then

                        j = 1
                        ' The Password* columns carry the server, credentials and database of the
                        ' project's own database, read from the license service data in
                        ' ToDataTable.
                        Dim sqlServer As String = CStr(_Projects.Rows(idxRow)("PasswordServer"))
                        Dim sqlPassword As String = CStr(_Projects.Rows(idxRow)("PasswordPassword"))
                        Dim sqlUser As String = CStr(_Projects.Rows(idxRow)("PasswordUser"))
                        Dim sqlDatabase As String = CStr(_Projects.Rows(idxRow)("PasswordDatabase"))
                        ' ElementAtOrDefault(idxRow) returns the same row as
                        ' _Projects.Rows(idxRow); these values are what the Append* methods stamp
                        ' onto every row.
                        _currentProject = CStr(_Projects.AsEnumerable().ElementAtOrDefault(idxRow)("Nombre"))
                        _currentProjectId = CStr(_Projects.AsEnumerable().ElementAtOrDefault(idxRow)("ID"))
                        _currentLicenseSerial = CStr(_Projects.AsEnumerable().ElementAtOrDefault(idxRow)("LicenseSerial"))

                        Try
                            ' Counted before the host check so a project that cannot connect still
                            ' gets its own index in the status.
                            idxProject += 1
                            If DataAccess.SqlHelper.IsHostAvailable(sqlServer, 2) Then

                                With objProcessStatus
                                    .Status = Classes.Funciones.StatusProcess.Downloading
                                    .ProjectName = _currentProject
                                    .StepProcess = StepProcess.Projects
                                    ' First 0.2 of this project's 1.0.
                                    .Progress += 0.2
                                    .Index = idxProject
                                    .ProjectId = CInt(_currentProjectId)
                                    .MessageError = String.Empty
                                End With

                                'Notify user about start process
                                Call FireProcess(objProcessStatus)
                                SQLConn = DataAccess.SqlHelper.BuildSQLConnectionString(sqlServer, sqlUser, sqlPassword, sqlDatabase)

                                'Set the connection config
                                [GLOBAL].CONFIG.PassConnectionString = SQLConn

                                j += 1

                                ' Looks for a project already queued in this run with the same
                                ' database and server. Example: projects A and B both on server S,
                                ' database D; A is read in full and queued with Envio False, B is
                                ' only queued with Envio True and gets 0.6 at once so its share
                                ' still totals 1.0.
                                Dim filter As String = String.Format("PasswordDatabase='{0}' And PasswordServer='{1}'", _Projects.Rows(idxRow)("PasswordDatabase"), _Projects.Rows(idxRow)("PasswordServer"))
                                rowsOut = _dtProjectsImport.Select(filter)
                                _dtProjectsImport.Select(String.Format("ID={0}", _Projects.Rows(idxRow)("ID")))

                                If rowsOut IsNot Nothing AndAlso rowsOut.Length > 0 Then
                                    objProcessStatus.Progress += 0.6
                                    Call FireProcess(objProcessStatus)
                                    ' ImportRow copies the grid row, so Envio written below and
                                    ' IdServer written during the import change the copy in
                                    ' _dtProjectsImport, not the grid.
                                    _dtProjectsImport.ImportRow(_Projects.AsEnumerable().ElementAtOrDefault(idxRow))
                                    rowsImport = _dtProjectsImport.Select(String.Format("ID={0}", _Projects.Rows(idxRow)("ID")))
                                    If rowsImport.Length > 0 Then
                                        rowsImport(0)("Envio") = "True"
                                    End If
                                Else
                                    ' Groups are read before puestos and users, and relations
                                    ' before users, so the shared tables hold everything a user
                                    ' needs once the import looks them up. Each Append* stamps
                                    ' rows with the current project name and ID.
                                    Dim groupsFound As Boolean = AppendGroups(CLS_GROUP.GetAllGroups(SQLConn))
                                    objProcessStatus.Progress += 0.2
                                    Call FireProcess(objProcessStatus)
                                    AppendRelations(CLS_GROUP.GetAllRelations(SQLConn))
                                    AppendPuestos(CLS_PUESTO.GetAllPuestos(SQLConn))
                                    objProcessStatus.Progress += 0.2
                                    Call FireProcess(objProcessStatus)
                                    AppendUsers(CLS_USUARIO.GetAllUsuario_(SQLConn))
                                    objProcessStatus.Progress += 0.2
                                    Call FireProcess(objProcessStatus)
                                    _dtProjectsImport.ImportRow(_Projects.AsEnumerable().ElementAtOrDefault(idxRow))
                                    rowsImport = _dtProjectsImport.Select(String.Format("ID={0}", _Projects.Rows(idxRow)("ID")))
                                    If rowsImport.Length > 0 Then
                                        rowsImport(0)("Envio") = "False"
                                    End If
                                End If

                                ' Products are read after the project is queued; a failure here is
                                ' only written to the console, so the project still counts as
                                ' downloaded without products.
                                Try
                                    _ProductosSatelite = CLS_ProductsProcess.GetProducts(New CLS_ProjectInfo With {.Id = CInt(_currentProjectId),
                                                                                                                   .LicenseSerial = _currentLicenseSerial})

                                    'Set connection for ebook
                                    [GLOBAL].CONFIG.DbSystem = CStr(_Projects.AsEnumerable().ElementAtOrDefault(idxRow)("EbookDatabase"))
                                    [GLOBAL].CONFIG.DbEstuder = CStr(_Projects.AsEnumerable().ElementAtOrDefault(idxRow)("EstuderDatabase"))
                                    [GLOBAL].CONFIG.Username = CStr(_Projects.AsEnumerable().ElementAtOrDefault(idxRow)("EbookUser"))
                                    [GLOBAL].CONFIG.Server = CStr(_Projects.AsEnumerable().ElementAtOrDefault(idxRow)("EbookServer"))
                                    [GLOBAL].CONFIG.Password = CStr(_Projects.AsEnumerable().ElementAtOrDefault(idxRow)("EbookPassword"))
                                    [GLOBAL].CONFIG.LicenseSerial = _currentLicenseSerial

                                    ' Only when the eBook server answers are satellites read and
                                    ' matched against the license products just fetched into
                                    ' _ProductosSatelite.
                                    If DataAccess.SqlHelper.IsHostAvailable([GLOBAL].CONFIG.Server, 5) Then
                                        Dim objList As List(Of CoreFoundation.CHK_NET.EntityObjects.CLS_SatelliteInfo) = New CLS_SatelliteBAL().GetSatellites()
                                        AppendProductos(objList, CInt(_currentProjectId), _currentProject)
                                    End If

                                Catch ex As Exception
                                    Console.WriteLine(String.Concat("Error al obtener información de Satélites: ", ex.Message))
                                End Try

                                ' The last 0.2, reported as the Products step even when the
                                ' product read failed.
                                objProcessStatus.Progress += 0.2
                                objProcessStatus.StepProcess = StepProcess.Products
                                Call FireProcess(objProcessStatus)
                            Else
                                ' An unreachable server marks the project failed and sets Progress
                                ' to idxProject, i.e. counts all projects up to this one as
                                ' finished so the bar does not stall. Example: third project
                                ' unreachable gives Progress 3.
                                objProcessStatus.Status = Classes.Funciones.StatusProcess.Fail
                                objProcessStatus.Index = idxProject
                                objProcessStatus.Progress = idxProject
                                objProcessStatus.ProjectId = CInt(_currentProjectId)
                                objProcessStatus.MessageError = "Project did not connect"
                                Call FireProcess(objProcessStatus)

                            End If

                        Catch ex As Exception
                            ' A failure inside one project marks it failed, rounds Progress up to
                            ' a whole project, and lets the loop go on with the next project.
                            With objProcessStatus
                                .Status = Classes.Funciones.StatusProcess.Fail
                                .Index = idxProject
                                .Progress = Math.Ceiling(.Progress)
                                .ProjectId = CInt(_currentProjectId)
                                .MessageError = String.Format("Error importing data: {0}", ex.Message)
                            End With
                            Call FireProcess(objProcessStatus)
                        End Try
                    End If
                Next

                ' Only fired when the grid has rows; its handler is what starts the import stage.
                obj.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "EndProcess"})
            End If

        Catch ex As Exception
            ' After an outer failure the error is shown and EndProcess is still fired, so the
            ' import runs with whatever projects were queued before the failure.
            If obj.CancellationPending Then
                obj.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "CancelProcess"})
            Else
                objProcessStatus.Status = Classes.Funciones.StatusProcess.Fail
                objProcessStatus.Index = idxProject
                objProcessStatus.Progress = Math.Ceiling(objProcessStatus.Progress)
                objProcessStatus.ProjectId = CInt(_currentProjectId)
                objProcessStatus.MessageError = String.Format("Error importing data: {0}", ex.Message)
                Call FireProcess(objProcessStatus)
                obj.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "errorprocess", .StrValue = objProcessStatus.MessageError})
                obj.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "EndProcess"})
            End If

        Finally
            obj.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "loadSplashHide"})

        End Try

    End Sub

    ''' <summary>
    ''' Receives every event DownloadProjects fires. Status updates are matched to the grid row by
    ''' ProjectId and written with SetStatus; a project with an error gets the error written to both
    ''' status columns.
    ''' </summary>
    Private Sub DownloadProjectsHandler(ByVal sender As Object, ByVal e As CLS_BackgroundResponse)
        Dim stepprocess As String
        Dim objStatusProcess As ProcessStatus
        Dim arrRow As DataRow()
        Dim clsRow As DataRow
        Dim objStepProcess As StepProcess

        Try
            stepprocess = e.Response.StepCustom

            Select Case stepprocess

                Case "errorprocess"
                    MessageBox.Show(String.Format("Exception in Load_svrProyectosHandler {0}", e.Response.StrValue), _
                        "Minetra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "ValueStatus"
                    objStatusProcess = TryCast(e.Response.Obj, ProcessStatus)
                    arrRow = _Projects.Select(String.Format("ID={0}", objStatusProcess.ProjectId))
                    If arrRow IsNot Nothing Then
                        If arrRow.Length > 0 Then
                            clsRow = arrRow(0)
                            ' Example: Index 2, Progress 1.4 and three projects show 2/3 and
                            ' CInt(46.67) = 47. Math.Max keeps the division defined when
                            ' _nProjects is 0.
                            loadSplash.SetDescription(String.Format("{0}/{1}", objStatusProcess.Index, _nProjects))
                            loadSplash.SetProgressValue(CInt(((100 * objStatusProcess.Progress) / Math.Max(1, _nProjects))))
                            If String.IsNullOrWhiteSpace(objStatusProcess.MessageError) Then

                                ' Without an error only Projects and Products steps change a
                                ' status column, and the download fires no other step.
                                objStepProcess = objStatusProcess.StepProcess
                                Select Case objStepProcess
                                    Case MigrateProjectsXtraUserControl.StepProcess.Projects
                                        Call SetStatus(clsRow, Me.GridColumn6.FieldName, objStatusProcess, False)
                                    Case MigrateProjectsXtraUserControl.StepProcess.Products
                                        Call SetStatus(clsRow, Me.GridColumn4.FieldName, objStatusProcess, False)
                                End Select

                            Else
                                Call SetStatus(clsRow, Me.GridColumn6.FieldName, objStatusProcess, False)
                                Call SetStatus(clsRow, Me.GridColumn4.FieldName, objStatusProcess, False)
                            End If

                        End If

                    End If
                Case "CancelProcess"
                    MessageBox.Show("Download process was canceled", "Minetra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "loadSplashShow"
                    EnableProjectControls(False)
                    loadSplash.SetProgressValue(0)
                    ' DownloadProjects fires this step with neither StrValue nor IntValue set, so
                    ' the text shows their default values.
                    loadSplash.SetDescription(String.Format("{0} Downloading project {1}/{2}...", e.Response.StrValue, e.Response.IntValue + 1, _nProjects))
                    loadSplash.Show()
                ' Left empty on purpose for this stage: the splash is hidden in EndProcess, which
                ' also decides whether the import follows.
                Case "loadSplashHide"
                Case "EndProcess"
                    loadSplash.Hide()
                    ' The import starts only when at least one project was queued; it is started
                    ' from here, on its own callback and thread.
                    If _dtProjectsImport IsNot Nothing AndAlso _dtProjectsImport.Rows.Count > 0 Then
                        objImportProject.RunMethod(New Thread(Sub() EnviarInformacionServidor(objImportProject)))
                    End If
                    EnableProjectControls(True)
            End Select
        Catch ex As Exception
            MessageBox.Show(String.Format("Exception in DownloadProjectsHandler {0}", ex.Message), _
                "Minetra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Agrega al datatable las columnas de control de la importación
    ''' </summary>
    ''' <param name="datatab"></param>
    ''' <param name="flagDesc"></param>
    ''' <remarks></remarks>
    Private Sub AppendToProjectsTable(ByRef datatab As DataTable, ByVal flagDesc As Boolean)

        datatab.Columns.Add("IdTemp")
        If flagDesc Then
            datatab.Columns.Add("ProjectIdMinetra", GetType(Int32))
        End If
        datatab.Columns.Add("NombreProyecto", GetType(String))
        datatab.Columns.Add("IdGroup", GetType(Int32))
        If Not datatab.Columns.Contains("IdMinetra") Then
            datatab.Columns.Add("IdMinetra", GetType(Int32))
        End If

    End Sub

    ''' <summary>
    ''' Separa los grupos del proyecto en nuevos y existentes
    ''' </summary>
    ''' <param name="datatab">DataTable de grupos</param>
    ''' <remarks></remarks>
    Private Function AppendGroups(ByVal datatab As DataTable) As Boolean
        Dim found As Boolean
        If datatab IsNot Nothing AndAlso datatab.Rows.Count > 0 Then
            ' The columns are added before the clone so the target tables receive them too.
            AppendToProjectsTable(datatab, True)
            If _flagIniTableGroup Then
                _flagIniTableGroup = False
                _dtGroupsOnlyImport = datatab.Clone
                _dtGroupsOnlyDesc = datatab.Clone
            End If
            For Each dr As DataRow In datatab.Rows
                dr("NombreProyecto") = _currentProject
                dr("ProjectIdMinetra") = _currentProjectId
                ' Quotes are doubled for the filter syntax: a description O'Neil becomes
                ' Descripcion='O''Neil'.
                Dim sqlfilter As String = String.Format("Descripcion='{0}' and EstudiosId={1}", dr("Descripcion").ToString().Replace("'", "''"), dr("EstudiosId"))

                Dim rowsDes As DataRow() = _dtGroupsDesc.Select(sqlfilter)
                If rowsDes.Length = 0 Then
                    rowsDes = _dtGroupsOnlyImport.Select(sqlfilter)
                End If

                If rowsDes.Length > 0 Then
                    ' A match whose first row is Administrador is dropped: the incoming group is
                    ' neither queued nor paired.
                    If Not rowsDes(0)("Descripcion") = "Administrador" Then
                        For Each rowDes As DataRow In rowsDes
                            ' A central match gets its central Id in IdMinetra. The two columns
                            ' are added to _dtGroupsDesc before the first such write.
                            If rowsDes(0).Table.TableName = [GLOBAL].CONFIG_CORP.DbRalriRaBase Then
                                If Not _dtGroupsDesc.Columns.Contains("IdMinetra") Then
                                    _dtGroupsDesc.Columns.Add("IdMinetra", GetType(Int32))
                                    _dtGroupsDesc.Columns.Add("NombreProyecto", GetType(String))
                                End If
                                rowDes("IdMinetra") = rowDes("Id")
                                rowDes("NombreProyecto") = "Existente"
                            ElseIf _dtGroupsOnlyImport.Columns.Contains("Id") Then
                                rowDes("IdMinetra") = rowDes("Id")
                                rowDes("NombreProyecto") = "Existente"
                            End If
                            ' Each matched row is copied into the pair table ahead of the incoming
                            ' row, giving the Existente row followed by the incoming one.
                            _dtGroupsOnlyDesc.ImportRow(rowDes)
                            found = True
                        Next
                        _dtGroupsOnlyDesc.ImportRow(dr)
                    End If
                Else
                    ' No match: the group is queued for saving with the next temporary number.
                    _NewGroups += 1
                    dr("IdTemp") = _NewGroups
                    _dtGroupsOnlyImport.ImportRow(dr)
                End If
            Next 'Next group
        End If
        Return found

    End Function

    ''' <summary>
    ''' Separa los puestos del proyecto en nuevos y existentes
    ''' </summary>
    ''' <remarks></remarks>
    Private Function AppendPuestos(ByVal datatab As DataTable) As Boolean
        Dim found As Boolean
        If datatab IsNot Nothing AndAlso datatab.Rows.Count > 0 Then
            AppendToProjectsTable(datatab, True)
            If _flagIniTablePuesto Then
                _flagIniTablePuesto = False
                _dtPuestosOnlyImport = datatab.Clone
                _dtPuestosOnlyDesc = datatab.Clone
            End If
            For Each dr As DataRow In datatab.Rows
                dr("NombreProyecto") = _currentProject
                dr("ProjectIdMinetra") = _currentProjectId
                Dim sqlfilter As String = String.Format("Puesto='{0}'", dr("Puesto"))

                Dim rowsDesc As DataRow() = _dtPuestosDesc.Select(sqlfilter)
                If rowsDesc.Length = 0 Then
                    rowsDesc = _dtPuestosOnlyImport.Select(sqlfilter)
                End If

                If rowsDesc IsNot Nothing AndAlso rowsDesc.Length > 0 Then
                    If Not (rowsDesc(0)("Nivel") = dr("Nivel")) AndAlso Not rowsDesc(0)("Puesto") = "General" Then
                        For Each rowDes As DataRow In rowsDesc
                            If rowsDesc(0).Table.TableName = [GLOBAL].CONFIG_CORP.DbRalriRaBase Then
                                If Not _dtPuestosDesc.Columns.Contains("IdMinetra") Then
                                    _dtPuestosDesc.Columns.Add("IdMinetra", GetType(Int32))
                                    _dtPuestosDesc.Columns.Add("NombreProyecto", GetType(String))
                                End If
                                rowDes("IdMinetra") = rowDes("Id")
                                rowDes("NombreProyecto") = "Existente"
                            ElseIf _dtPuestosOnlyImport.Columns.Contains("Id") Then
                                rowDes("IdMinetra") = rowDes("Id")
                                rowDes("NombreProyecto") = "Existente"
                            End If
                            _dtPuestosOnlyDesc.ImportRow(rowDes)
                            found = True
                        Next
                        _dtPuestosOnlyDesc.ImportRow(dr)
                    End If
                Else
                    ' No match: the puesto is queued for saving and the import gets its new id
                    ' into IdGroup.
                    _NewPuestos += 1
                    dr("IdTemp") = _NewPuestos
                    _dtPuestosOnlyImport.ImportRow(dr)
                End If
            Next 'Next Puesto
        End If
        Return found

    End Function

    ''' <summary>
    ''' Agrega las relaciones de usuarios y grupos del proyecto
    ''' </summary>
    ''' <remarks></remarks>
    Private Function AppendRelations(ByVal datatab As DataTable) As Boolean
        Dim result As Boolean
        If datatab IsNot Nothing AndAlso datatab.Rows.Count > 0 Then
            datatab.Columns.Add("ProjectIdMinetra")
            datatab.Columns.Add("NombreProyecto")
            If _flagIniTableRelations Then
                _flagIniTableRelations = False
                _dtUserGroups = datatab.Clone
            End If
            ' Every relation of every project is kept in one table, told apart by
            ' ProjectIdMinetra.
            For Each dr As DataRow In datatab.Rows
                dr("NombreProyecto") = _currentProject
                dr("ProjectIdMinetra") = _currentProjectId
                _dtUserGroups.ImportRow(dr)
            Next
            ' Any row of the shared table still lacking a project id is given the current one.
            For Each dr As DataRow In _dtUserGroups.Rows
                If dr("ProjectIdMinetra") Is DBNull.Value Then
                    dr("ProjectIdMinetra") = _currentProjectId
                End If
            Next
        End If
        Return result
    End Function

    ''' <summary>
    ''' Separa los usuarios del proyecto en nuevos y existentes
    ''' </summary>
    ''' <remarks></remarks>
    Private Function AppendUsers(ByVal datatab As DataTable) As Boolean
        Dim found As Boolean
        If datatab IsNot Nothing AndAlso datatab.Rows.Count > 0 Then
            AppendToProjectsTable(datatab, True)
            Try
                If _flagIniUsuarioProject Then
                    _flagIniUsuarioProject = False
                    _dtUsersOnlyImport = datatab.Clone
                    _dtUsersOnlyDesc = datatab.Clone
                    ' On the first batch of a run the central users also get the bookkeeping
                    ' columns, which is why the IdMinetra check below finds the column already
                    ' there.
                    AppendToProjectsTable(_dtUsersDesc, False)
                End If
                For Each dr As DataRow In datatab.Rows
                    ' Called for each user with its name; the result is not kept.
                    Call New LORVAVEX.MINETRA.CoreFoundation.DORVOVIK.BusinessLayer.CLS_ProjectPermit().GetProjectPermitions(CStr(dr("Usuario")))
                    dr("NombreProyecto") = _currentProject
                    dr("ProjectIdMinetra") = _currentProjectId
                    dr("Email") = dr("Email").ToString().ToLower()
                    ' Quotes in the user name are doubled so the filter stays valid.
                    Dim userfilter As String = String.Format("Usuario='{0}'", dr("Usuario").ToString().Replace("'", "''"))

                    Dim rowsDes As DataRow() = _dtUsersDesc.Select(userfilter)
                    If rowsDes.Length = 0 Then
                        rowsDes = _dtUsersOnlyImport.Select(userfilter)
                    End If

                    If rowsDes IsNot Nothing AndAlso rowsDes.Length > 0 Then
                        Dim userName As String = CStr(rowsDes(0)("Usuario"))
                        If Not (userName = "admin" Or userName = "sa") AndAlso Not (rowsDes(0)("Email") = dr("Email")) Then
                            For Each rowDes As DataRow In rowsDes
                                If rowsDes(0).Table.TableName = [GLOBAL].CONFIG_CORP.DbRalriRaBase Then
                                    If Not _dtUsersDesc.Columns.Contains("IdMinetra") Then
                                        _dtUsersDesc.Columns.Add("IdMinetra", GetType(Int32))
                                        _dtUsersDesc.Columns.Add("NombreProyecto", GetType(String))
                                    End If
                                    rowDes("IdMinetra") = rowDes("Id")
                                    rowDes("NombreProyecto") = "Existente"
                                ElseIf _dtUsersOnlyImport.Columns.Contains("Id") Then
                                    rowDes("IdMinetra") = rowDes("Id")
                                    rowDes("NombreProyecto") = "Existente"
                                End If
                                _dtUsersOnlyDesc.ImportRow(rowDes)
                                found = True
                            Next
                            _dtUsersOnlyDesc.ImportRow(dr)
                        End If
                    Else
                        ' No match: the user is queued for saving with the next temporary number.
                        _NewUsers += 1
                        dr("IdTemp") = _NewUsers
                        _dtUsersOnlyImport.ImportRow(dr)
                    End If
                Next 'Next User
            Catch ex As Exception
                MessageBox.Show(String.Format("Exception in ImportUsers {0}", ex.Message), _
                    "Minetra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End If
        Return found
    End Function

    ''' <summary>
    ''' Enviar información al servidor para distribuir
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EnviarInformacionServidor(ByVal obj As CLS_BackgroundCallBack)

        Dim obj_st As ProcessStatus
        Try
            Dim idx As Integer = 0

            Dim ebWS As New LORVAVEX.MINETRA.CoreFoundation.DbMinetraWS.Service()
            Dim projectWS As New CLS_Project()

            obj.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "loadSplashShow"})

            If _dtProjectsImport IsNot Nothing AndAlso _dtProjectsImport.Rows.Count > 0 Then

                ' From here on progress counts queued projects, which can differ from the ticked
                ' count when some failed to connect.
                _nProjects = _dtProjectsImport.Rows.Count

                obj_st = New ProcessStatus
                obj_st.TypeProcess = TypeProcess.Import
                obj_st.Message = String.Empty
                obj_st.MessageError = String.Empty
                obj_st.Progress = Decimal.Zero

                For Each dr As DataRow In _dtProjectsImport.Rows

                    Try
                        idx += 1
                        ' Rebuilt from the queued row, which still holds the license service
                        ' values copied from the grid.
                        _projectObj = projectWS.GetEntityObject(dr)
                        obj_st.Status = Classes.Funciones.StatusProcess.Processing
                        obj_st.ProjectName = _projectObj.ConfigurationName
                        obj_st.StepProcess = StepProcess.Projects
                        obj_st.Index = idx
                        obj_st.ProjectId = _projectObj.Id
                        obj_st.MessageError = String.Empty
                        Me.NotifyProcess(obj_st)

                        'Change connection to DbMinetra
                        If _projectObj IsNot Nothing Then
                            ' The project is pointed at the central database before being saved,
                            ' so the stored project carries the central connection instead of its
                            ' own.
                            _projectObj.RalriRabase = [GLOBAL].CONFIG_CORP.DbRalriRaBase
                            _projectObj.MinetraPassword = [GLOBAL].CONFIG_CORP.DbMinetraPassword
                            _projectObj.MinetraServer = [GLOBAL].CONFIG_CORP.DbMinetraServer
                            _projectObj.MinetraUser = [GLOBAL].CONFIG_CORP.DbMinetraUser
                            'Project id in DbMinetra
                            Dim pid As Integer = projectWS.SaveProjectsLocal(_projectObj, _currentLicenseSerial)
                            If pid > 0 Then
                                _projectObj.Consecutivo = pid

                                projectWS.SaveProjectsWS(_projectObj)

                                dr("IdServer") = pid
                            End If

                        End If

                        ' Groups, puestos, users and products are saved only for a project with a
                        ' positive Consecutivo, from the save above or from the license data.
                        If _projectObj.Consecutivo > 0 Then
                            Dim arrRow As DataRow()
                            Dim arrPuestos As DataRow()
                            Dim arrGroups As DataRow()
                            Dim arrGroupsImport As DataRow()

                            obj_st.Status = Classes.Funciones.StatusProcess.Success
                            obj_st.StepProcess = StepProcess.Projects
                            obj_st.Progress += 0.2
                            Call Me.NotifyProcess(obj_st)

                            'Check if exist groups
                            If _dtGroupsOnlyImport IsNot Nothing AndAlso _dtGroupsOnlyImport.Rows.Count > 0 Then

                                ' Picks this project's new groups through the ProjectIdMinetra the
                                ' download stamped on them.
                                arrGroups = _dtGroupsOnlyImport.Select(String.Format("ProjectIdMinetra={0}", _projectObj.Id))
                                If arrGroups IsNot Nothing AndAlso arrGroups.Count() > 0 Then

                                    For Each grp As DataRow In arrGroups
                                        If grp("ProjectIdMinetra") = _projectObj.Id Then
                                            Try
                                                ' A positive id is stored in IdGroup for the user
                                                ' step; a failed save writes 0, and a non-positive
                                                ' result leaves the column as it was.
                                                Dim rid As Integer = CLS_GROUP.GetEntityObject(grp).SaveInDbMinetra(_projectObj.Id, _projectObj.LicenseSerial)

                                                If rid > 0 Then
                                                    grp("IdGroup") = rid
                                                End If

                                            Catch ex As Exception
                                                grp("IdGroup") = 0
                                            End Try
                                        End If
                                    Next
                                End If
                            End If

                            obj_st.Status = Classes.Funciones.StatusProcess.Success
                            obj_st.StepProcess = StepProcess.Groups
                            obj_st.Progress += 0.2
                            Call Me.NotifyProcess(obj_st)

                            'Check if exist puestos
                            If _dtPuestosOnlyImport IsNot Nothing AndAlso _dtPuestosOnlyImport.Rows.Count > 0 Then

                                arrPuestos = _dtPuestosOnlyImport.Select(String.Format("ProjectIdMinetra={0}", _projectObj.Id))
                                If arrPuestos.Length > 0 Then
                                    For Each pst As DataRow In arrPuestos
                                        Try
                                            ' The new puesto's central id is kept in IdGroup as
                                            ' well, where the user step reads it.
                                            Dim sid As Integer = CLS_PUESTO.GetEntityObject(pst).SaveInDbMinetra(_currentLicenseSerial)
                                            If sid > 0 Then
                                                pst("IdGroup") = sid
                                            End If
                                        Catch ex As Exception
                                            pst("IdGroup") = 0
                                        End Try
                                    Next
                                End If
                            End If

                            obj_st.Status = Classes.Funciones.StatusProcess.Success
                            obj_st.StepProcess = StepProcess.Puess
                            obj_st.Progress += 0.2
                            Call Me.NotifyProcess(obj_st)

                            'Check if exist users
                            Dim arr As DataRow()
                            If _dtUsersOnlyImport IsNot Nothing AndAlso _dtUsersOnlyImport.Rows.Count > 0 Then

                                ' Only users queued as new are saved; matched users stay in the
                                ' pair tables.
                                arr = _dtUsersOnlyImport.Select(String.Format("ProjectIdMinetra={0}", _projectObj.Id))

                                For Each drp As DataRow In arr
                                    Dim _Usuario As CLS_USUARIO = CLS_USUARIO.GetEntityObject(drp)

                                    ' The relation is looked up by the user's IdMinetra and the
                                    ' project id that AppendRelations stamped on every relation
                                    ' row.
                                    Dim userfilter As String = String.Format("IdinTable='{0}' And ProjectIdMinetra ={1}", drp("IdMinetra"), drp("ProjectIdMinetra"))

                                    arrRow = _dtUserGroups.Select(userfilter)
                                    ' The group is found through IdinTable matching the user's
                                    ' Descripcion: first among the central groups, then among
                                    ' groups saved above, whose IdGroup must be positive. With no
                                    ' match in either, GroupId falls back to 1.
                                    Dim gtest As String = String.Format("IdinTable='{0}'", drp("Descripcion").ToString().Replace("'", "''"))

                                    arrGroups = _dtGroupsDesc.Select(gtest)

                                    If arrGroups.Length > 0 Then
                                        _Usuario.GroupId = CInt(arrGroups(0)("Id"))
                                    Else
                                        arrGroupsImport = _dtGroupsOnlyImport.Select(gtest)

                                        If arrGroupsImport.Length > 0 Then
                                            If arrGroupsImport(0)("IdGroup") > 0 Then
                                                _Usuario.GroupId = CInt(arrGroupsImport(0)("IdGroup"))
                                            End If
                                        Else
                                            _Usuario.GroupId = 1
                                        End If
                                    End If

                                    ' Same lookup for the puesto through Idinpuestos, falling back
                                    ' to 1 when neither table matches.
                                    Dim ptest As String = String.Format("Idinpuestos='{0}'", drp("Puesto"))

                                    Dim arrPuestosDesc As DataRow() = _dtPuestosDesc.Select(ptest)
                                    If arrPuestosDesc.Length > 0 Then
                                        _Usuario.Puesto = CInt(arrPuestosDesc(0)("Id"))
                                    Else
                                        arrPuestos = _dtPuestosOnlyImport.Select(ptest)
                                        If arrPuestos.Length > 0 Then
                                            If arrPuestos(0)("IdGroup") > 0 Then
                                                _Usuario.Puesto = CInt(arrPuestos(0)("IdGroup"))
                                            End If
                                        Else
                                            _Usuario.Puesto = 1
                                        End If
                                    End If

                                    'Save User in DbMinetra
                                    Dim userInDbC As Integer
                                    Try

                                        ' The user is saved with the first relation row found for
                                        ' it; with no relation row arrRow(0) throws and the catch
                                        ' records 0. A user lacking a positive group or puesto is
                                        ' not saved and gets 0.
                                        If _Usuario.GroupId > 0 And _Usuario.Puesto > 0 Then
                                            userInDbC = _Usuario.ImportToDbMinetra(arrRow(0), _currentLicenseSerial)
                                            If userInDbC > 0 Then
                                                ' The new central user id goes into IdGroup, the
                                                ' column this control uses for every new central id.
                                                drp("IdGroup") = userInDbC
                                                Dim dep() As String = {CStr(arrRow(0)("GrupoIniciales")), CStr(arrRow(0)("GrupoIdinTable")), CStr(arrRow(0)("DepartamentoIdinTable"))}
                                                CLS_DBMINETRA.SaveRelationImport(_Usuario.Iniciales,
                                                                                 _Usuario.ID,
                                                                                 0, userInDbC, _projectObj.Id, _currentLicenseSerial)
                                            End If
                                        Else
                                            drp("IdGroup") = 0
                                        End If

                                    Catch ex As Exception
                                        drp("IdGroup") = 0
                                    End Try

                                Next 'Next User

                            End If

                            obj_st.Status = Classes.Funciones.StatusProcess.Success
                            obj_st.StepProcess = StepProcess.Users
                            obj_st.Progress += 0.2
                            Call Me.NotifyProcess(obj_st)

                            System.Threading.Thread.Sleep(100)

                            'Start procces for ebooks
                            obj_st.Status = Classes.Funciones.StatusProcess.Processing
                            obj_st.StepProcess = StepProcess.Products
                            Call Me.NotifyProcess(obj_st)

                            'Create object of business logic class
                            Dim productBL As New CLS_ProductoSatelliteBAL()
                            ' Products are picked by the project id that AppendProductos wrote
                            ' into ID, and the shared config is pointed at this project before
                            ' saving them.
                            If _Productos IsNot Nothing AndAlso _Productos.Rows.Count > 0 Then
                                'Search by id project
                                Dim dr_selected = _Productos.Select(String.Format("ID={0}", _projectObj.Id))
                                If dr_selected.Length > 0 Then
                                    [GLOBAL].CONFIG.ProjectCode = CStr(_projectObj.Id)
                                    [GLOBAL].CONFIG.LicenseSerial = _projectObj.LicenseSerial

                                    For Each row As DataRow In dr_selected

                                        Try
                                            Dim productId As Integer = productBL.SaveByNameDbMinetra(productBL.GetEntityObject(row))
                                            ' When the save throws, only IdMinetra is reset;
                                            ' IdEstatus keeps the 0 given by AppendProductos.
                                            row("IdEstatus") = If(productId > 0, Classes.Funciones.StatusProcess.Success, Classes.Funciones.StatusProcess.Fail)
                                            row("IdMinetra") = If(productId > 0, productId, 0)
                                        Catch ex As Exception
                                            row("IdMinetra") = 0
                                        End Try

                                    Next

                                End If

                            End If

                            obj_st.Status = Classes.Funciones.StatusProcess.Success
                            obj_st.StepProcess = StepProcess.Products
                            obj_st.Progress += 0.2
                            obj_st.Message = "Successful process"
                            Call Me.NotifyProcess(obj_st)

                        End If

                    Catch ex As Exception
                        MessageBox.Show(String.Concat("Error while processing project  ", ex.Message),
                                        "Minetra", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try

                Next
            Else
                ' Reached only if the queue emptied after the download handler checked it.
                MessageBox.Show(String.Format("No se encontraron proyectos para enviar al servidor"), _
                                          "Minetra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            ' EndProcess is fired even when some projects failed, so the final message and the
            ' project refresh always follow a finished loop.
            obj.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "EndProcess"})
        Catch ex As Exception
            If objImportProject.CancellationPending Then
                obj.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "CancelProcess"})
            Else
                obj.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "errorprocess", .StrValue = String.Format("Exception in EnviarInformacionServidor {0}", ex.Message)})
            End If

        Finally

            obj.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "loadSplashHide"})
        End Try
    End Sub

    ''' <summary>
    ''' Receives every event of the import. Its status step is spelled Value,Status, unlike the
    ''' download's ValueStatus; each handler matches only its own producer, so the spellings must
    ''' stay paired with NotifyProcess and FireProcess.
    ''' </summary>
    Private Sub EnviarInformacionServidorHandler(ByVal sender As Object, ByVal e As CLS_BackgroundResponse)
        Dim stepprocess As String
        Dim objStatusProcess As ProcessStatus
        Dim arrRow As DataRow()
        Dim clsRow As DataRow
        Dim objStepProcess As StepProcess
        Try
            stepprocess = e.Response.StepCustom

            Select Case stepprocess
                Case "errorprocess"
                    MessageBox.Show(String.Format("Exception in Load_svrProyectosHandler {0}", e.Response.StrValue),
                        "Minetra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "CancelProcess"
                    MessageBox.Show(String.Format("Import process was canceled"),
                        "Minetra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "loadSplashShow"
                    importprogress.SetProgressValue(0)
                    importprogress.SetDescription(String.Format("Enviado proyecto {0}/{1} al servidor...", e.Response.IntValue + 1, _nProjects))
                    importprogress.Show()
                Case "loadSplashHide"
                    importprogress.Hide()
                Case "Value,Status"
                    objStatusProcess = TryCast(e.Response.Obj, ProcessStatus)
                    arrRow = _Projects.Select(String.Format("ID={0}", objStatusProcess.ProjectId))
                    If arrRow IsNot Nothing Then
                        If arrRow.Length > 0 Then
                            clsRow = arrRow(0)
                            importprogress.SetDescription(String.Format("Proyecto {0}/{1}", objStatusProcess.Index, _nProjects))
                            ' Same formula as the download: Progress 1.6 of two projects gives
                            ' CInt(80) = 80.
                            importprogress.SetProgressValue(CInt(((100 * objStatusProcess.Progress) / Math.Max(1, _nProjects))))
                            If String.IsNullOrWhiteSpace(objStatusProcess.MessageError) Then

                                objStepProcess = objStatusProcess.StepProcess
                                Select Case objStepProcess
                                    Case MigrateProjectsXtraUserControl.StepProcess.Projects
                                        Call SetStatus(clsRow, Me.GridColumn6.FieldName, objStatusProcess, False)
                                    ' At the Products step the progress cell of the row is also
                                    ' cleared, since SetStatus gets isprogress True.
                                    Case MigrateProjectsXtraUserControl.StepProcess.Products
                                        'Progressbar in row selected
                                        Call SetStatus(clsRow, Me.GridColumn4.FieldName, objStatusProcess, True)
                                End Select

                            Else
                                Call SetStatus(clsRow, Me.GridColumn6.FieldName, objStatusProcess, False)
                                Call SetStatus(clsRow, Me.GridColumn4.FieldName, objStatusProcess, False)
                            End If

                        End If

                    End If
                Case "EndProcess"
                    ' Refreshes the key's project list and stores it only when non-empty, then
                    ' marks the control Complete.
                    Dim projects As List(Of CLS_ProjectInfo) = _ProjectBL.GetProjects(LicenseInfo.SerialKey)
                    If projects IsNot Nothing AndAlso projects.Count > 0 Then
                        _ProjectBL.SerializeProjects(projects)
                    End If
                    MessageBox.Show(String.Concat("The migration process has finished.", Environment.NewLine, "The projects were sent to the server."),
                        "Minetra", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Complete = True
            End Select
        Catch ex As Exception
            MessageBox.Show(String.Format("Exception in EnviarInformacionServidor_Completed {0}", ex.Message),
                        "Minetra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Send notify information of the import to GUI
    ''' </summary>
    ''' <param name="obj_notify"></param>
    ''' <remarks></remarks>
    Private Sub NotifyProcess(ByVal obj_notify As ProcessStatus)
        objImportProject.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "Value,Status", .Obj = obj_notify})

        Thread.Sleep(10)
    End Sub

    ''' <summary>
    ''' Send notify information of the download to GUI
    ''' </summary>
    ''' <param name="obj_notify"></param>
    ''' <remarks></remarks>
    Private Sub FireProcess(ByVal obj_notify As ProcessStatus)
        ' Sends download status through objDownloadProjects with the step DownloadProjectsHandler
        ' expects.
        objDownloadProjects.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "ValueStatus", .Obj = obj_notify})
    End Sub

    ''' <summary>
    ''' Writes one status into a grid row: Status into the given status column, the error text (or
    ''' the plain message when there is none) into GridColumn5's field, and, when isprogress is
    ''' True, DBNull into GridColumn3's field. BeginEdit and EndEdit apply the changes to the row
    ''' together.
    ''' </summary>
    Private Sub SetStatus(ByVal row As DataRow, ByVal colName As String, ByVal objstatus As ProcessStatus, isprogress As Boolean)

        With row
            .BeginEdit()
            .Item(colName) = objstatus.Status
            If String.IsNullOrWhiteSpace(objstatus.MessageError) Then
                .Item(GridColumn5.FieldName) = objstatus.Message
            Else
                .Item(GridColumn5.FieldName) = objstatus.MessageError
            End If

            If isprogress Then .Item(GridColumn3.FieldName) = DBNull.Value

            .EndEdit()
        End With

    End Sub

    ''' <summary>
    ''' Full reset before a new project list: clears the license project list, the grid rows and
    ''' every per-run table, and sets all _flagIni* switches back. The counters and _Productos are
    ''' left for ClearTables at the next download.
    ''' </summary>
    Private Sub ClearAllTables()
        Try
            If _ProjectsKey IsNot Nothing Then
                _ProjectsKey.Clear()
            End If
            If _Projects IsNot Nothing Then
                _Projects.Rows.Clear()
            End If
            If _dtProjectsImport IsNot Nothing Then
                _dtProjectsImport.Rows.Clear()
            End If
            If _dtUsersOnlyImport IsNot Nothing Then
                _dtUsersOnlyImport.Rows.Clear()
            End If
            If _dtUsersOnlyDesc IsNot Nothing Then
                _dtUsersOnlyDesc.Rows.Clear()
            End If
            If _dtUsersDesc IsNot Nothing Then
                _dtUsersDesc.Clear()
            End If
            If _dtGroupsOnlyImport IsNot Nothing Then
                _dtGroupsOnlyImport.Rows.Clear()
            End If
            If _dtGroupsOnlyDesc IsNot Nothing Then
                _dtGroupsOnlyDesc.Rows.Clear()
            End If
            If _dtGroupsDesc IsNot Nothing Then
                _dtGroupsDesc.Clear()
            End If
            If _dtPuestosOnlyImport IsNot Nothing Then
                _dtPuestosOnlyImport.Rows.Clear()
            End If
            If _dtPuestosOnlyDesc IsNot Nothing Then
                _dtPuestosOnlyDesc.Rows.Clear()
            End If
            If _dtPuestosDesc IsNot Nothing Then
                _dtPuestosDesc.Clear()
            End If
            If _dtUserGroups IsNot Nothing AndAlso _dtUserGroups.Rows.Count > 0 AndAlso _Projects IsNot Nothing Then
                _Projects.Rows.Clear()
            End If

            _flagIniTableProjects = True
            _flagIniTableGroup = True
            _flagIniTablePuesto = True
            _flagIniTableRelations = True
            _flagIniUsuarioProject = True
        Catch ex As Exception
            MessageBox.Show(String.Format("Exception in ClearAllTables {0}", ex.Message),
                        "Minetra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Crea el datatable de proyectos
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateProjectsTable()

        _Projects = New DataTable
        _Projects.Columns.Add("Descargar", GetType(Boolean))
        _Projects.Columns.Add("Id")
        _Projects.Columns.Add("Nombre")
        _Projects.Columns.Add("LLaveProyecto")
        _Projects.Columns.Add("ID")
        _Projects.Columns.Add("Fecha_de_Proyecto")
        _Projects.Columns.Add("EbookDatabase")
        _Projects.Columns.Add("EbookPassword")
        _Projects.Columns.Add("EbookServer")
        _Projects.Columns.Add("EbookUser")
        _Projects.Columns.Add("EstuderDatabase")
        _Projects.Columns.Add("EstuderPassword")
        _Projects.Columns.Add("EstuderServer")
        _Projects.Columns.Add("EstuderUser")
        _Projects.Columns.Add("PasswordDatabase")
        _Projects.Columns.Add("PasswordPassword")
        _Projects.Columns.Add("PasswordServer")
        _Projects.Columns.Add("PasswordUser")
        _Projects.Columns.Add("RalriRabase")
        _Projects.Columns.Add("MinetraPassword")
        _Projects.Columns.Add("MinetraServer")
        _Projects.Columns.Add("MinetraUser")
        _Projects.Columns.Add("LicenseObjectId")
        _Projects.Columns.Add("LicenseSerial")
        _Projects.Columns.Add("Consecutivo")
        _Projects.Columns.Add("Version")
        _Projects.Columns.Add("Progress", GetType(Int32))
        _Projects.Columns.Add("IdSts", GetType(Int32))
        _Projects.Columns.Add("MsgError")
        _Projects.Columns.Add("Envio")
        _Projects.Columns.Add("IdServer")
        Dim objKeyFields(0) As DataColumn
        objKeyFields(0) = _Projects.Columns("ID")

        'Set the keys of the Datatable.
        _Projects.PrimaryKey = objKeyFields
    End Sub

    ''' <summary>
    ''' Create a entity object from Projects Webservice
    ''' </summary>
    ''' <param name="lstProjects">List of Projects objects</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ToDataTable(ByVal lstProjects As List(Of CLS_ProjectInfo)) As DataTable

        Dim dr As DataRow

        Try

            If _Projects Is Nothing Then

                CreateProjectsTable()

            End If

            For Each projectprop As CLS_ProjectInfo In lstProjects

                dr = _Projects.NewRow
                ' Every project starts unticked with empty status and progress; AppendProjectId
                ' may then lock it.
                dr.Item("Descargar") = False
                dr.Item("Id") = 0
                dr.Item("ID") = projectprop.Id
                dr.Item("LLaveProyecto") = projectprop.ProjectKey
                dr.Item("Nombre") = projectprop.ConfigurationName
                dr.Item("Fecha_de_Proyecto") = projectprop.CreationDate
                dr.Item("EbookDatabase") = projectprop.EbookDatabase
                dr.Item("EbookPassword") = projectprop.EbookPassword
                dr.Item("EbookServer") = projectprop.EbookServer
                dr.Item("EbookUser") = projectprop.EbookUser
                dr.Item("EstuderDatabase") = projectprop.EstuderDatabase
                dr.Item("EstuderPassword") = projectprop.EstuderPassword
                dr.Item("EstuderServer") = projectprop.EstuderServer
                dr.Item("EstuderUser") = projectprop.EstuderUser
                dr.Item("PasswordDatabase") = projectprop.PasswordDatabase
                dr.Item("PasswordPassword") = projectprop.PasswordPassword
                dr.Item("PasswordServer") = projectprop.PasswordServer
                dr.Item("PasswordUser") = projectprop.PasswordUser
                dr.Item("RalriRabase") = projectprop.RalriRabase
                dr.Item("MinetraPassword") = projectprop.MinetraPassword
                dr.Item("MinetraServer") = projectprop.MinetraServer
                dr.Item("MinetraUser") = projectprop.MinetraUser
                dr.Item("LicenseObjectId") = projectprop.LicenseObjectId
                dr.Item("LicenseSerial") = projectprop.LicenseSerial
                dr.Item("Consecutivo") = projectprop.Consecutivo
                dr.Item("Version") = projectprop.Exe_Version

                dr.Item("Progress") = DBNull.Value
                dr.Item("IdSts") = DBNull.Value
                dr.Item("MsgError") = String.Empty

                _Projects.Rows.Add(dr)
            Next

            Return _Projects

        Catch ex As Exception
            MessageBox.Show(String.Format("Ocurrió el siguiente error en en el método ToDataTable: {0}", ex.Message), _
             "Minetra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Crea el datatable de productos
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateProductosTable()

        _Productos = New DataTable
        _Productos.Columns.Add("IdMinetra", GetType(Int32))
        _Productos.Columns.Add("IdEstatus", GetType(Int32))
        _Productos.Columns.Add("ID", GetType(String))
        _Productos.Columns.Add("Nombre", GetType(String))
        _Productos.Columns.Add("Codigo", GetType(Int32))
        _Productos.Columns.Add("idProduct", GetType(String))
        _Productos.Columns.Add("version", GetType(String))
        _Productos.Columns.Add("signature", GetType(String))
        _Productos.Columns.Add("saved", GetType(String))
        _Productos.Columns.Add("level", GetType(String))
        _Productos.Columns.Add("Description", GetType(String))
        _Productos.Columns.Add("ExpirationDate", GetType(String))
        _Productos.Columns.Add("Name", GetType(String))
        _Productos.Columns.Add("CreationDate_del_Programa", GetType(String))
        _Productos.Columns.Add("Serial_key_del_Programa", GetType(String))

    End Sub

    ''' <summary>
    ''' Agrega los productos de cada satélite del proyecto
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AppendProductos(ByVal satellites As List(Of CoreFoundation.CHK_NET.EntityObjects.CLS_SatelliteInfo), ByVal projectId As Integer, ByVal projectName As String)

        Dim row As DataRow
        Dim objProduct As Object

        Try
            If _Productos Is Nothing Then
                CreateProductosTable()
            End If

            For Each satellite As CoreFoundation.CHK_NET.EntityObjects.CLS_SatelliteInfo In satellites

                row = _Productos.NewRow
                objProduct = _ProductosSatelite.Where(Function(p) p.Name = satellite.ProgramCode).FirstOrDefault()

                If objProduct IsNot Nothing Then
                    row("IdEstatus") = 0
                    row("ID") = projectId
                    row("Nombre") = projectName
                    row("idProduct") = objProduct.idProduct
                    ' An empty satellite version is stored as 0.
                    row("version") = If(String.IsNullOrEmpty(satellite.Version), "0", satellite.Version)
                    row("signature") = objProduct.signature
                    row("saved") = objProduct.saved
                    row("level") = objProduct.level
                    row("Description") = objProduct.Description
                    row("ExpirationDate") = satellite.ExpirationDate
                    row("Name") = satellite.ProgramCode
                    row("Serial_key_del_Programa") = satellite.SerialKey
                    row("CreationDate_del_Programa") = satellite.CreationDate

                    _Productos.Rows.Add(row)
                End If

            Next
        Catch ex As Exception
            MessageBox.Show(String.Format("Exception in AppendProductos {0}", ex.Message), _
             "Minetra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Tells the status handlers which step a ProcessStatus belongs to; with no error, only
    ''' Projects and Products change a status column, the others only move the progress bar.
    ''' </summary>
    Public Enum StepProcess
        Projects = 0
        Puess = 1
        Groups = 2
        Users = 3
        Products = 4
    End Enum

    ''' <summary>
    ''' Marks each ProcessStatus with its stage: DownloadProjects uses Download,
    ''' EnviarInformacionServidor uses Import.
    ''' </summary>
    Public Enum TypeProcess
        Download = 1
        Import = 2
    End Enum
End Class
End Namespace
