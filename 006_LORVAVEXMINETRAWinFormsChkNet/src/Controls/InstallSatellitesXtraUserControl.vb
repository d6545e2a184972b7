' A WinForms user control that lists satellite products in a DevExpress layout view and lets the
' user install one after validating its license, uninstall it, remove it fully, or open its web
' site. On first load it checks the system database connection, marks which rows are installed and
' fills in their serial keys. Every click handler and the load routine share the IsReady flag, so
' a second action is ignored while one is running, and each resets the flag in its Finally block.
' The refresh methods first replace the global EVRERA configuration with the connection strings of
' the current Project and then read satellites through CLS_SatelliteBAL. GetActualAssemblies does
' nothing until the grid has a data source, so GetSearchSatelite or another binding must run
' before it.
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.Chk_Net.BusinessLayer
Imports DevExpress.LookAndFeel
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.EVRERA.Data
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Forms
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Classes


Namespace Controls
Public Class InstallSatellitesXtraUserControl
    ''' <summary>
    ''' Lets the Load body run a single time even if the Load event fires again.
    ''' </summary>
    Dim IsLoad As Boolean = True
    ''' <summary>
    ''' Busy flag that blocks re-entry; it is cleared when an action starts and set back to True in
    ''' each Finally block.
    ''' </summary>
    Dim IsReady As Boolean = True
    ''' <summary>
    ''' Must be set by the host before install or uninstall; those handlers show "El Proyecto no
    ''' esta identificado." when it is Nothing.
    ''' </summary>
    Private _Project As CLS_ProjectInfo
    ''' <summary>
    ''' May start as Nothing; the install handler creates and activates one on demand and stores it
    ''' here, so later clicks reuse it.
    ''' </summary>
    Private _LicenseServiceProxy As CLS_LicenseServiceProxy

    Public Property Project() As CLS_ProjectInfo
        Get
            Return _Project
        End Get
        Set(ByVal value As CLS_ProjectInfo)
            _Project = value
        End Set
    End Property

    Public Property LicenseServiceProxy() As CLS_LicenseServiceProxy
        Get
            Return _LicenseServiceProxy
        End Get
        Set(ByVal value As CLS_LicenseServiceProxy)
            Me._LicenseServiceProxy = value
        End Set
    End Property

    Private Sub Loading(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsLoad Then Exit Sub
        IsLoad = False

        ' Checked only after IsLoad is cleared, so if the control is busy the first load is
        ' skipped for good.
        If Not IsReady Then Exit Sub
        IsReady = False
        Me.Cursor = Cursors.WaitCursor
        Try
            ' When the string is empty or the connection fails, rows stay unmarked and no message
            ' is shown.
            If Not String.IsNullOrEmpty(EVRERA.[GLOBAL].CONFIG.SystemConnectionString) AndAlso _
                EVRERA.DataAccess.SqlHelper.VerifyDatabaseConnection(EVRERA.[GLOBAL].CONFIG.SystemConnectionString) Then
                GetActualAssemblies()
                GetActualSerialKeys()
            End If
            ' The Finally block still runs after this Return, clearing the status text and
            ' restoring IsReady and the cursor.
            Return
        Catch ex As Exception
            Dim errorMessage As String = String.Format("Error al cargar los productos satelitales: {0}", ex.Message)
            EVRERA.BusinessLayer.CLS_EventLog.WriteToEventLog(errorMessage, "CHK_NET", EventLogEntryType.Error, "Application")
            MessageBox.Show(errorMessage)
        Finally
            SetProgramMessage(String.Empty)
            IsReady = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub
    ''' <summary>
    ''' Installs the assembly of the focused row, asking for a license key first when the row is not
    ''' yet installed, and retries on failure for as long as the user agrees.
    ''' </summary>
    Private Sub InstallSatelliteClickEvent(ByVal sender As Object, ByVal e As EventArgs) Handles RepositoryItemHyperLinkEditInstall.Click
        If Not IsReady Then Exit Sub
        IsReady = False
        Dim winFrmProgress As xFrmProgress = Nothing
        Try

            If Project IsNot Nothing Then
                If LayoutView1.GetFocusedRow IsNot Nothing Then

                    'Valida la licencia----------------------------------------------
                    Dim serialKeyString As String = String.Empty
                    ' A row already flagged FullInstalled skips the license dialog.
                    ' serialKeyString then stays empty, so no key is registered after
                    ' installation.
                    If Not LayoutView1.GetFocusedRowCellValue(FullInstalledLayoutViewColumn) Then
                        Dim ValidateSatelliteSerialKey As New xCNC250010
                        ValidateSatelliteSerialKey.LicenseServiceProxy = LicenseServiceProxy
                        ValidateSatelliteSerialKey.Text = String.Format("Registrar Licencia del Producto {0}", LayoutView1.GetFocusedRowCellValue(CodeLayoutViewColumn))
                        Using DlgValidateSatelliteSerialKey = ValidateSatelliteSerialKey
                            DlgValidateSatelliteSerialKey.InstructionsLabelControl.Text = "Es necesario introducir y validar su clave de licencia para instalar este producto"
                            DlgValidateSatelliteSerialKey.ValidateSatelliteSerialKeyXtraUserControl1.ProgramCode = LayoutView1.GetFocusedRowCellValue(CodeLayoutViewColumn)
                            DlgValidateSatelliteSerialKey.ValidateSatelliteSerialKeyXtraUserControl1.ProductUrl = LayoutView1.GetFocusedRowCellValue(WebSiteLayoutViewColumn).ToString
                            ' If the dialog is cancelled, or it returns OK with no valid key, the
                            ' handler returns. The Finally block then restores the control's
                            ' state.
                            If DlgValidateSatelliteSerialKey.ShowDialog(Me.FindForm) = System.Windows.Forms.DialogResult.OK Then
                                If DlgValidateSatelliteSerialKey.ValidateSatelliteSerialKeyXtraUserControl1.IsValid Then
                                    serialKeyString = DlgValidateSatelliteSerialKey.SerialKey

                                End If
                                If String.IsNullOrEmpty(serialKeyString) Then
                                    Return
                                End If
                            Else
                                Return
                            End If
                        End Using
                    End If
                    'Activa la licencia----------------------------------------------
                    Dim pmessage As String = String.Format("Instalando producto {0}", LayoutView1.GetFocusedRowCellValue(CodeLayoutViewColumn))
                    SetProgramMessage(pmessage)
                    ' One progress row is created and the same table is passed to both the
                    ' progress form and InstallAssembly, so the two work on one shared table.
                    Dim progresstable As New GeneralTables.ProgressTableDataTable
                    progresstable.Rows.Add(progresstable.NewProgressTableRow)
                    winFrmProgress = New xFrmProgress(progresstable)
                    winFrmProgress.Show(Me)
                    ' Lets the progress form paint before the install call blocks the UI thread.
                    System.Windows.Forms.Application.DoEvents()
                    Dim ExMessage As String = String.Empty
                    Dim InstallationIsOkey As Boolean
                    ' Repeats until InstallAssembly returns True or the user answers anything but
                    ' Yes to the reinstall prompt. An exception inside one attempt is caught here,
                    ' so the loop continues and the prompt shows its message.
                    Do
                        Try
                            ' ExMessage is not cleared between attempts. If an attempt returns
                            ' False after an earlier exception, the prompt still shows that
                            ' earlier exception's text.
                            InstallationIsOkey = CLS_AppExtAssemblyInfo.InstallAssembly(Project, LayoutView1.GetFocusedRowCellValue(AssemblyNameLayoutViewColumn), progresstable)

                            ' The result is written to the row even when it is False, so the
                            ' installed flag always matches the last attempt.
                            LayoutView1.SetFocusedRowCellValue(FullInstalledLayoutViewColumn, InstallationIsOkey)
                            LayoutView1.SetFocusedRowCellValue(InstallLayoutViewColumn, String.Empty)
                            If InstallationIsOkey Then
                                If Not String.IsNullOrEmpty(serialKeyString) Then
                                    If LicenseServiceProxy Is Nothing Then
                                        LicenseServiceProxy = New CLS_LicenseServiceProxy
                                        LicenseServiceProxy.LicenseServiceActive()
                                    End If
                                    ' The key is registered with the license service first and
                                    ' then in the local satellite table. If the remote call
                                    ' throws, the local registration is skipped and the prompt
                                    ' appears with installation already flagged as successful.
                                    LicenseServiceProxy.RegisterSatelliteSerialKey(Project.Id, LayoutView1.GetFocusedRowCellValue(CodeLayoutViewColumn), serialKeyString)
                                    Dim satelliteBAL As New CLS_SatelliteBAL
                                    satelliteBAL.RegisterSatelliteSerialKey(LayoutView1.GetFocusedRowCellValue(CodeLayoutViewColumn), serialKeyString)
                                End If
                                ' Reloads the serial key column so the newly registered key
                                ' replaces "No ha sido Registrado".
                                GetActualSerialKeys()
                                LayoutView1.SetFocusedRowCellValue(ActionLayoutViewColumn, "Desinstalar")
                                MessageBox.Show(String.Format("El producto {0} ha sido instalado satisfactoriamente", LayoutView1.GetFocusedRowCellValue(CodeLayoutViewColumn)), "Mensaje", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            End If
                        Catch ex As Exception
                            ExMessage = ex.Message
                        End Try

                    Loop Until InstallationIsOkey OrElse _
                        MessageBox.Show(String.Format("No se pudo instalar el producto {0} debido a errores de instalacion, desea reinstalar ?{1}{2}", LayoutView1.GetFocusedRowCellValue(CodeLayoutViewColumn), vbNewLine, ExMessage), _
                        "Mensaje", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes

                    ' Closes the progress form here; the Finally block disposes it whether or not
                    ' this line is reached.
                    winFrmProgress.Close()
                    Return

                End If
            Else
                MessageBox.Show("El Proyecto no esta identificado.")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            If winFrmProgress IsNot Nothing Then
                winFrmProgress.Dispose()
            End If
            SetProgramMessage(String.Empty)

            Me.Cursor = Cursors.Default
            IsReady = True
        End Try
    End Sub

    ''' <summary>
    ''' Opens the uninstall dialog for the focused row, passing it the project id, program code,
    ''' license proxy and product URL. Only an OK result refreshes the keys and clears the action
    ''' text.
    ''' </summary>
    Private Sub UnInstallSatelliteClickEvent(ByVal sender As Object, ByVal e As EventArgs) Handles RepositoryItemHyperLinkEditUnInstall.Click
        If Not IsReady Then Exit Sub
        IsReady = False

        Try
            Dim hyperLink As DevExpress.XtraEditors.HyperLinkEdit = TryCast(sender, DevExpress.XtraEditors.HyperLinkEdit)
            ' An empty link value means the row offers no uninstall action. Exit Sub inside Try
            ' still runs the Finally cleanup.
            If hyperLink IsNot Nothing AndAlso String.IsNullOrEmpty(CStr(hyperLink.EditValue)) Then Exit Sub

            If Project IsNot Nothing Then
                If LayoutView1.GetFocusedRow IsNot Nothing Then
                    Dim programStr As String = LayoutView1.GetFocusedRowCellValue(SerialKeyLayoutViewColumn).ToString.Trim
                    SetProgramMessage(String.Format("Instalador del Producto {0}", LayoutView1.GetFocusedRowCellValue(CodeLayoutViewColumn)))

                    Using univ As New xCNC240010
                        univ.ProjectId = Project.Id
                        univ.ProgramCode = LayoutView1.GetFocusedRowCellValue(CodeLayoutViewColumn)
                        univ.LicenseServiceProxy = LicenseServiceProxy
                        univ.ProductUrl = LayoutView1.GetFocusedRowCellValue(WebSiteLayoutViewColumn)
                        If univ.ShowDialog(Me.FindForm) = System.Windows.Forms.DialogResult.OK Then
                            GetActualSerialKeys()
                            LayoutView1.SetFocusedRowCellValue(ActionLayoutViewColumn, String.Empty)
                            MessageBox.Show("Producto Desinstalado con exito ", "Mensaje", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End Using

                End If
            Else
                MessageBox.Show("El Proyecto no esta identificado.")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            SetProgramMessage(String.Empty)
            Me.Cursor = Cursors.Default
            IsReady = True
        End Try

    End Sub

    ''' <summary>
    ''' Opens the focused product's web site by handing its URL to the shell through Process.Start.
    ''' </summary>
    Private Sub WebSiteClickEvent(ByVal sender As Object, ByVal e As EventArgs) Handles RepositoryItemHyperLinkEdit3.Click
        If Not IsReady Then Exit Sub
        IsReady = False

        Try
            ' OrElse keeps the cell from being read when no row has focus.
            If LayoutView1.GetFocusedRow Is Nothing OrElse _
                String.IsNullOrEmpty(LayoutView1.GetFocusedRowCellValue(WebSiteLayoutViewColumn)) Then Exit Sub

            SetProgramMessage("Contactando al servidor internet")
            System.Diagnostics.Process.Start(LayoutView1.GetFocusedRowCellValue(WebSiteLayoutViewColumn))
            Return
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            SetProgramMessage(String.Empty)
            Me.Cursor = Cursors.Default
            IsReady = True
        End Try
    End Sub

    ''' <summary>
    ''' Fully removes the focused product, but only when the local satellite table has a record for
    ''' its code and the user confirms.
    ''' </summary>
    Private Sub FullUnInstallSatelliteClickEvent(ByVal sender As Object, ByVal e As EventArgs) Handles RepositoryItemHyperLinkEditFullUnInstall.Click
        If Not IsReady Then Exit Sub
        IsReady = False

        Try
            Dim hyperLink As DevExpress.XtraEditors.HyperLinkEdit = TryCast(sender, DevExpress.XtraEditors.HyperLinkEdit)
            If hyperLink IsNot Nothing AndAlso String.IsNullOrEmpty(CStr(hyperLink.EditValue)) Then Exit Sub

            Dim programCode As String = LayoutView1.GetFocusedRowCellValue(CodeLayoutViewColumn)
            SetProgramMessage("Registrar llave seriar")
            Dim satelliteBAL As New CLS_SatelliteBAL
            Dim satellite As CoreFoundation.CHK_NET.EntityObjects.CLS_SatelliteInfo = satelliteBAL.GetSatellite(programCode)
            If satellite IsNot Nothing Then
                If MessageBox.Show(String.Format("¿Desea eliminar el producto {0}?", programCode), "Mensaje", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    SetProgramMessage(String.Format("Eliminando producto {0}", programCode))
                    ' Only a True result from UninstallAssembly rebinds and refreshes the grid; on
                    ' False the handler ends without any message.
                    If CLS_AppExtAssemblyInfo.UninstallAssembly(Project, LayoutView1.GetFocusedRowCellValue(AssemblyNameLayoutViewColumn)) Then
                        ' Rebinding replaces the rows and drops the installed flags and serial
                        ' keys set earlier, so the next two calls apply them again.
                        GridControl1.DataSource = CLS_AppExtAssemblyInfo.GetAssemblies()
                        GetActualAssemblies()
                        GetActualSerialKeys()
                        MessageBox.Show("Producto eliminado con exito", "Mensaje", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If

            Return
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            SetProgramMessage(String.Empty)
            Me.Cursor = Cursors.Default
            IsReady = True
        End Try
    End Sub

    ''' <summary>
    ''' Status text reaches the host only when it is an eBookGeneralRibbonForm; with any other host,
    ''' or none, the text is dropped.
    ''' </summary>
    Private Sub SetProgramMessage(ByVal msg As String)

        Dim Form As eBookGeneralRibbonForm = TryCast(Me.FindForm, eBookGeneralRibbonForm)
        If Form IsNot Nothing Then
            Form.SetProgramMessage(msg)
        End If
    End Sub

    ''' <summary>
    ''' Binds the product list only once. It runs when the grid has no data source, a Project is
    ''' set, and UpdateTableProducts returns True; a later call leaves the existing binding alone.
    ''' </summary>
    Public Sub GetSearchSatelite()
        Dim projectBLL As New CoreFoundation.Chk_Net.BusinessLayer.CLS_Project
        If Me.Project IsNot Nothing Then
            ' Changes the process-wide configuration, so every later data access uses this
            ' project's connection strings.
            EVRERA.[GLOBAL].CONFIG = projectBLL.GetConnectionStringsObject(Me.Project)
        End If

        If Me.GridControl1.DataSource Is Nothing AndAlso _
            Me.Project IsNot Nothing AndAlso _
            CLS_ProductsProcess.UpdateTableProducts(Me.Project) Then
            Me.GridControl1.DataSource = CLS_ProductsProcess.getProductos()
        End If

    End Sub

    ''' <summary>
    ''' Marks each grid row whose code matches a satellite in the database as fully installed.
    ''' Satellites without a serial key also get their expiration date shown.
    ''' </summary>
    Public Sub GetActualAssemblies()
        Try
            Dim projectBLL As New CoreFoundation.Chk_Net.BusinessLayer.CLS_Project

            If Me.Project IsNot Nothing Then
                EVRERA.[GLOBAL].CONFIG = projectBLL.GetConnectionStringsObject(Me.Project)
            End If

            ' Requires a bound grid, so before GetSearchSatelite has bound data this method does
            ' nothing.
            If EVRERA.[GLOBAL].CONFIG IsNot Nothing AndAlso Not String.IsNullOrEmpty(EVRERA.[GLOBAL].CONFIG.SystemConnectionString) AndAlso Me.GridControl1.DataSource IsNot Nothing AndAlso Me.Project IsNot Nothing Then
                Dim databaseproyection As List(Of CoreFoundation.CHK_NET.EntityObjects.CLS_SatelliteInfo) = New CLS_SatelliteBAL().GetSatellites()

                If databaseproyection IsNot Nothing AndAlso databaseproyection.Count > 0 Then
                    For Each databaseProy As CoreFoundation.CHK_NET.EntityObjects.CLS_SatelliteInfo In databaseproyection
                        If databaseProy IsNot Nothing Then
                            Dim iIndex As Integer
                            ' Inner loop over rows for each satellite. With n satellites and m
                            ' rows it can make n×m comparisons, and it stops at the first matching
                            ' row.
                            For iIndex = 0 To Me.LayoutView1.RowCount - 1
                                ' The True argument makes the comparison ignore case, so ToUpper
                                ' has no effect on matching. For example, a satellite code "ab "
                                ' matches a row code "AB".
                                If String.Compare(Me.LayoutView1.GetDataRow(iIndex).Item(Me.CodeLayoutViewColumn.FieldName).ToString.Trim, databaseProy.ProgramCode.Trim.ToUpper, True) = 0 Then
                                    Me.LayoutView1.SetRowCellValue(iIndex, Me.FullInstalledLayoutViewColumn, True)
                                    ' A satellite that has a serial key stops here, so only
                                    ' keyless satellites get the "Vence el:" expiration text.
                                    If Not String.IsNullOrEmpty(databaseProy.SerialKey) Then Exit For
                                    Me.LayoutView1.SetRowCellValue(iIndex, Me.ExpirationDateLayoutViewColumn, String.Format("Vence el: {0}", databaseProy.ExpirationDate.ToShortDateString))
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            ' The error is shown rather than rethrown, so the Load handler still goes on to
            ' GetActualSerialKeys.
            MessageBox.Show(String.Format("Error al llenar la tabla de assemblies modulos satelitales !!! {0}", ex.Message))
        End Try

    End Sub

    ''' <summary>
    ''' Writes each satellite's serial key into its matching row, using "No ha sido Registrado" when
    ''' the key is empty. Unlike GetActualAssemblies it does not check the data source; with no rows
    ''' the inner loop simply does not run.
    ''' </summary>
    Public Sub GetActualSerialKeys()
        Dim projectBLL As New CoreFoundation.Chk_Net.BusinessLayer.CLS_Project

        If Me.Project IsNot Nothing Then
            EVRERA.[GLOBAL].CONFIG = projectBLL.GetConnectionStringsObject(Me.Project)
        End If

        If EVRERA.[GLOBAL].CONFIG IsNot Nothing AndAlso Not String.IsNullOrEmpty(EVRERA.[GLOBAL].CONFIG.SystemConnectionString) Then
            Dim databaseproyection As List(Of CoreFoundation.CHK_NET.EntityObjects.CLS_SatelliteInfo) = New CLS_SatelliteBAL().GetSatellites()
            If databaseproyection IsNot Nothing AndAlso databaseproyection.Count > 0 Then
                For Each databaseProy As CoreFoundation.CHK_NET.EntityObjects.CLS_SatelliteInfo In databaseproyection
                    Dim iIndex As Integer
                    For iIndex = 0 To Me.LayoutView1.RowCount - 1
                        Dim serialKey As String = databaseProy.SerialKey
                        If String.IsNullOrEmpty(serialKey) Then serialKey = "No ha sido Registrado"
                        ' Matching ignores case and surrounding spaces of both codes. Rows with no
                        ' matching satellite keep whatever the key cell held before.
                        If String.Compare(Me.LayoutView1.GetDataRow(iIndex).Item(Me.CodeLayoutViewColumn.FieldName).ToString.Trim, databaseProy.ProgramCode.Trim, True) = 0 Then
                            Me.LayoutView1.SetRowCellValue(iIndex, Me.SerialKeyLayoutViewColumn, serialKey)
                            Exit For
                        End If
                    Next
                Next

            End If
        End If

    End Sub

End Class
End Namespace
