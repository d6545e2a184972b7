' Loads projects and their licensed products into a master-detail grid on a background thread and
' marks each with license and update status. LoadDataControl starts _PurgeProjects through the
' background callback object. That worker rebuilds both DataTables, rates each product license by
' date, rolls the rating up to its project, then calls ChargeUpdateProduct to compare versions.
' Progress goes out as FireEvent step codes that _bgwBase_GralCallBack turns into splash, message
' and binding actions. The Load handler must run before LoadDataControl, since it creates the
' splash and callback objects the worker uses.
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.EVRERA.BackgroundTask

Namespace Controls
Public Class UpdateProductsXtraUserControl

    ''' <summary>
    ''' Builds the splash and callback objects, hooks the step handler and prepares the dataset. Any
    ''' exception here is only shown in a message box.
    ''' </summary>
    Private Sub UpdateProductsXtraUserControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            _ctrl_LoadingSplash = New EVRERA.Controls.CTRL_LoadingSplash(Me, EVRERA.Controls.CTRL_LoadingSplash.eLoadingType.KOwl, DevExpress.Utils.HorzAlignment.Center)
            _CLS_BackgroundCallBack = New CLS_BackgroundCallBack

            AddHandler _CLS_BackgroundCallBack.GralCallBack, AddressOf _bgwBase_GralCallBack
            'Agrega las columnas manualmente.
            _dataTable_Projects.Columns.Add("GridColumn_StatusProjectInProject", GetType(Integer))
            _dataTable_ProductsWithLicense.Columns.Add("GridColumn_ModifiedVersion", GetType(Integer))
            ' These first tables only hold the grid until the first load, because _PurgeProjects
            ' clears the dataset and replaces both tables.
            _dataSet.Tables.Add(_dataTable_Projects)
            _dataSet.Tables.Add(_dataTable_ProductsWithLicense)

            ' The two boolean arguments differ per column, so product-in-project and license
            ' columns get different editor variants.
            GridColumn_StatusProductInProject.ColumnEdit = Classes.Funciones.GetStatusLicenseRepositoryItemImageComboBox(True, True)
            GridColumn_StatusLicense.ColumnEdit = Classes.Funciones.GetStatusLicenseRepositoryItemImageComboBox(True, False)
            GridColumn_StatusProject.ColumnEdit = Classes.Funciones.GetStatusProductRepositoryItemImageComboBox(True, True)
            GridColumn9.ColumnEdit = Classes.Funciones.GetStatusProductRepositoryItemImageComboBox(True, False)
        Catch ex As Exception
            MessageBox.Show(String.Format("Ha ocurrido una excepción {0}", ex.Message), "CHK_NET", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private _ctrl_LoadingSplash As EVRERA.Controls.CTRL_LoadingSplash
    Private _CLS_BackgroundCallBack As CLS_BackgroundCallBack

    ''' <summary>
    ''' Both tables are replaced wholesale on each load, so any reference to the old table goes
    ''' stale.
    ''' </summary>
    Private _dataTable_Projects As New DataTable With {.TableName = "GridView_Projects"}
    Private _dataTable_ProductsWithLicense As New DataTable With {.TableName = "GridView_ProductsWithLicense"}
    Private _dataSet As New DataSet

    ''' <summary>
    ''' Requires the Load handler to have run first, since _CLS_BackgroundCallBack is created there.
    ''' </summary>
    Public Sub LoadDataControl()
        _CLS_BackgroundCallBack.RunMethod(New System.Threading.Thread(Sub()

                                                                           _PurgeProjects(_CLS_BackgroundCallBack)

                                                                       End Sub))
    End Sub


    ''' <summary>
    ''' Handles the step codes fired by _PurgeProjects. On success the order is "esbg", then
    ''' "Add_Relation", then "jf". On failure it is "esbg", then "exce" or "canc", then "jf".
    ''' </summary>
    Private Sub _bgwBase_GralCallBack(sender As Object, e As EVRERA.BackgroundTask.CLS_BackgroundResponse)
        Try
            Select Case e.Response.StepCustom
                Case "exce"
                    MessageBox.Show(String.Format("Ha ocurrido un error: {0}", e.Response.MssgError), "CHK_NET", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Case "canc"
                    MessageBox.Show("El proceso ha sido cancelado por el usuario.", "CHK_NET", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Case "esbg"
                    _ctrl_LoadingSplash.Show("Cargando información", "Por favor espere...")

                Case "jf"
                    _ctrl_LoadingSplash.Hide()

                Case "Add_Relation"
                    ' Links each product to its project by Id_Project. The last argument False
                    ' creates no constraints, so products without a matching project do not throw.
                    ' The relation is cleared on every reload, so this name is free again each
                    ' time.
                    _dataSet.Relations.Add("Level_ProductsWithLicense", _dataTable_Projects.Columns("Id"), _dataTable_ProductsWithLicense.Columns("Id_Project"), False)
                    ' Binding the parent table after the relation exists lets the grid show
                    ' products as the detail level.
                    Me.GridControl_Main.DataSource = _dataTable_Projects

            End Select
        Catch ex As Exception
            MessageBox.Show(String.Format("Ha ocurrido un error: {0}", ex.Message), "CHK_NET", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Worker body, run on the thread from LoadDataControl. It reloads both tables, sets license
    ''' status per product, rolls it up per project, sets update status and finally asks for the
    ''' relation and binding.
    ''' </summary>
    Private Sub _PurgeProjects(ByVal _BackgroundRealWork As CLS_BackgroundCallBack)
        Try
            _BackgroundRealWork.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "esbg"})

            Dim instanceBLLProject As New CoreFoundation.Chk_Net.BusinessLayer.CLS_Project

            ' Relations are cleared before tables so both tables and the relation name can be
            ' added again.
            _dataSet.Relations.Clear()
            _dataSet.Tables.Clear()
            ' If _GetProjects fails it returns Nothing, the next line throws, and the Catch below
            ' reports "exce".
            Me._dataTable_Projects = CType(_GetProjects(), DataTable)
            Me._dataTable_Projects.TableName = "GridView_Projects"
            ' Freshly loaded tables lack the status columns added in Load, so they are added only
            ' when missing.
            If Not Me._dataTable_Projects.Columns.Contains("GridColumn_StatusProjectInProject") Then Me._dataTable_Projects.Columns.Add("GridColumn_StatusProjectInProject", GetType(Integer))
            If Not Me._dataTable_Projects.Columns.Contains(GridColumn_StatusProductInProject.FieldName) Then Me._dataTable_Projects.Columns.Add(GridColumn_StatusProductInProject.FieldName, GetType(Integer))

            Me._dataTable_ProductsWithLicense = CType(_GetProductsWithLicense(), DataTable)
            Me._dataTable_ProductsWithLicense.TableName = "GridView_ProductsWithLicense"
            If Not Me._dataTable_ProductsWithLicense.Columns.Contains("GridColumn_ModifiedVersion") Then Me._dataTable_ProductsWithLicense.Columns.Add("GridColumn_ModifiedVersion", GetType(Integer))
            If Not Me._dataTable_ProductsWithLicense.Columns.Contains(GridColumn_StatusLicense.FieldName) Then Me._dataTable_ProductsWithLicense.Columns.Add(GridColumn_StatusLicense.FieldName, GetType(Integer))

            _dataSet.Tables.Add(_dataTable_Projects)
            _dataSet.Tables.Add(_dataTable_ProductsWithLicense)

            ' Rates each product license by the date in GridColumn8's field. A date 10 days ago
            ' gives 3, one 30 days ahead gives 2, and one 200 days ahead gives 1.
            If _dataTable_ProductsWithLicense IsNot Nothing And _dataTable_ProductsWithLicense.Rows.Count > 0 Then

                For row As Integer = 0 To _dataTable_ProductsWithLicense.Rows.Count - 1
                    ' CDate throws on DBNull, which ends the whole load through the Catch.
                    Dim DateModified As Date = CDate(_dataTable_ProductsWithLicense(row)(GridColumn8.FieldName))

                    If DateModified < Date.Now.AddDays(90) Then
                        If DateModified < Date.Now Then
                            _dataTable_ProductsWithLicense(row).Item(GridColumn_StatusLicense.FieldName) = 3
                        Else
                            _dataTable_ProductsWithLicense(row).Item(GridColumn_StatusLicense.FieldName) = 2
                        End If
                    Else
                        _dataTable_ProductsWithLicense(row).Item(GridColumn_StatusLicense.FieldName) = 1
                    End If


                Next

            End If

            ' Rolls product statuses up per project. Any 3 wins and stops the scan, otherwise any
            ' 1 gives 1, otherwise 0. For example, {2,1,2} gives 1, {1,3} gives 3 and {2,2} gives
            ' 0. Projects without products keep DBNull.
            For Each itemRef As DataRow In _dataTable_Projects.Rows
                Dim _project As CLS_ProjectInfo = instanceBLLProject.GetEntityObject(itemRef)

                ' The filter embeds the project Id unquoted, so it relies on Id being numeric.
                Dim RowsProducts = _dataTable_ProductsWithLicense.Select(String.Format("Id_Project = {0}", _project.Id))

                If RowsProducts IsNot Nothing And RowsProducts.Length > 0 Then
                    Dim StatusProjectInstalled As Integer = 0

                    For Each rowProduct In RowsProducts
                        If rowProduct(GridColumn_StatusLicense.FieldName) = 3 Then
                            StatusProjectInstalled = 3
                            Exit For
                        Else
                            If rowProduct(GridColumn_StatusLicense.FieldName) = 1 Then
                                StatusProjectInstalled = 1
                            End If
                        End If
                    Next
                    itemRef.BeginEdit()
                    itemRef(GridColumn_StatusProductInProject.FieldName) = StatusProjectInstalled
                    itemRef.EndEdit()
                End If

            Next

            ' Runs on this worker thread, before the "Add_Relation" step binds the grid.
            ChargeUpdateProduct()

            _BackgroundRealWork.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "Add_Relation"})

        Catch ex As Exception

            ' An exception is reported as a cancellation only when cancellation was requested; any
            ' other failure carries its message.
            If _BackgroundRealWork.CancellationPending Then
                _BackgroundRealWork.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "canc"})
            Else
                _BackgroundRealWork.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "exce", .MssgError = String.Format("Se ha detenido el proceso: {0}", ex.Message)})
            End If

        Finally
            ' Fired from Finally so the splash is hidden on every path.
            _BackgroundRealWork.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "jf"})

        End Try
    End Sub


    ''' <summary>
    ''' Collects data-source indexes of the selected grid rows into Indexes. Visible row handles
    ''' differ from data-source positions when the view is sorted or grouped.
    ''' </summary>
    Public Sub OpenAssistantUpdate()
        If _dataTable_Projects IsNot Nothing AndAlso _dataTable_Projects.Rows.Count > 0 Then
            Dim SelectedRows As Integer() = GridView_Projects.GetSelectedRows()

            If SelectedRows Is Nothing OrElse SelectedRows.Length <= 0 Then Return

            Dim Indexes As New List(Of Integer)
            For Each Index In SelectedRows
                ' Group rows have no data row behind them, so they are skipped.
                If GridView_Projects.IsGroupRow(Index) Then Continue For
                Dim DataSourceIndex = GridView_Projects.GetDataSourceRowIndex(Index)
                Indexes.Add(DataSourceIndex)
            Next

            Dim count As Integer = Indexes.Count
        End If

    End Sub

    ''' <summary>
    ''' Returns the projects for the configured license serial. On error it shows a message and
    ''' returns Nothing.
    ''' </summary>
    Private Function _GetProjects() As DataTable
        Try

            Dim instanceBLL As New CoreFoundation.Chk_Net.BusinessLayer.CLS_Project
            Return instanceBLL.GetProjectsTable(EVRERA.[GLOBAL].CONFIG.LicenseSerial)

        Catch ex As Exception
            MessageBox.Show(String.Format("Ha ocurrido un error al obtener los proyectos: {0}", ex.Message), "CHK_NET", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' No return type is declared, so the result is an Object that the caller casts with CType. It
    ''' reads through the corporate connection string.
    ''' </summary>
    Private Function _GetProductsWithLicense()
        Try

            Dim Results = (New CoreFoundation.eBook.BusinessLayer.InternalBooks.CLS_ProductoSatelliteBAL With {.ConnectionString = EVRERA.[GLOBAL].CONFIG_CORP.DbMinetraConnectionString}).GetProductosTable()
            Return Results

        Catch ex As Exception
            MessageBox.Show(String.Format("Ha ocurrido un error al obtener los productos: {0}", ex.Message), "CHK_NET", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' For each project, matches its product rows by name, case-insensitively against GridColumn6's
    ''' field, with the versions from CLS_ProductsProcess.GetProducts. Equal versions set
    ''' GridColumn9 to 2 and different ones set 4. Any exception stops the loop for the remaining
    ''' projects and is shown here, so _PurgeProjects still goes on to fire "Add_Relation".
    ''' </summary>
    Private Sub ChargeUpdateProduct()
        Dim EntityInfo As CLS_ProjectInfo
        Dim instanceBLLProject As New CoreFoundation.Chk_Net.BusinessLayer.CLS_Project
        Dim ProductsMain As DataRow
        Try

            If _dataTable_Projects IsNot Nothing AndAlso _dataTable_Projects.Rows.Count > 0 Then
                For Each ProductMain As DataRow In Me._dataTable_Projects.Rows

                    ProductsMain = ProductMain
                    EntityInfo = instanceBLLProject.GetEntityObject(ProductsMain)

                    ' Rows that GetEntityObject cannot turn into an entity are skipped.
                    If EntityInfo Is Nothing Then Continue For

                    Dim InfoProductSatelite = Classes.CLS_ProductsProcess.GetProducts(EntityInfo)

                    Dim Rows = _dataTable_ProductsWithLicense.Select(String.Format("Id_Project = {0}", EntityInfo.Id))

                    If Rows IsNot Nothing AndAlso Rows.Length > 0 Then
                        For Each row In Rows
                            Dim version = InfoProductSatelite.Find(Function(entity)
                                                                       Return entity.Name.Equals(row(GridColumn6.FieldName).ToString, StringComparison.OrdinalIgnoreCase)

                                                                   End Function).Version
                            ' Compares the found version with the row's GridColumn10 value through
                            ' late-bound equality.
                            If version = row(GridColumn10.FieldName) Then
                                row(GridColumn9.FieldName) = 2

                            Else
                                row(GridColumn9.FieldName) = 4
                            End If

                        Next

                        ' For example, rows marked 2, 4, 2 set PendingUpdate, so the project
                        ' becomes UpdateAvailable; all 2 gives Updated.
                        Dim PendingUpdate As Boolean = False

                        For Each r In Rows
                            ' The IsDBNull check keeps a row that was never marked from failing
                            ' the comparison with 4.
                            If Not IsDBNull(r(GridColumn9.FieldName)) AndAlso r(GridColumn9.FieldName) = 4 Then PendingUpdate = True
                        Next

                        ProductsMain(GridColumn_StatusProject.FieldName) = If(PendingUpdate, Classes.Funciones.StatusProduct.UpdateAvailable, Classes.Funciones.StatusProduct.Updated)

                    End If
                Next

            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("Ha ocurrido un error: {0}", ex.Message), "CHK_NET", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

End Class
End Namespace
