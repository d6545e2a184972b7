' Part of a user control that lists satellites in a grid and lets the user install, update or
' register one by double-clicking its row. The Load handler runs LoadData once under a wait
' cursor. The double-click handler picks one of three paths: a background download for one named
' satellite, an update dialog for installed rows, or an install dialog for rows that are not
' installed, which may first ask for a serial key. The _isRefresh flag is the shared guard: each
' path clears it while working and sets it back when done. In the background path, callback steps
' later set the guard, cursor and splash again.
Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.BackgroundTask
Imports LORVAVEX.EVRERA.Controls
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.Enums
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.EVRERA.BusinessLayer

Namespace Controls
Partial Public Class DownloadSatellitesXtraUserControl
    Inherits DevExpress.XtraEditors.XtraUserControl

    ''' <summary>
    ''' Layout view column, fields and card for the grid's card layout; declaring them WithEvents
    ''' lets handlers in the class attach to them with Handles clauses.
    ''' </summary>
    Friend WithEvents layoutViewField_layoutViewColumn1 As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_fcSatelite As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_fcVersion1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_fcRelease As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewCard_Card1 As DevExpress.XtraGrid.Views.Layout.LayoutViewCard

    ''' <summary>
    ''' Load does its work only while this is True and clears it on the first pass, so each time it
    ''' is set the data loads at most once.
    ''' </summary>
    Private _loadData As Boolean
    ''' <summary>
    ''' Reentrancy guard: True means idle. Load and the double-click handler both require it and
    ''' clear it while they work, so a double-click during loading or during another action is
    ''' silently ignored.
    ''' </summary>
    Private _isRefresh As Boolean
    ''' <summary>
    ''' A new instance is created on each DownloadLastVersion call; its GralCallBack event drives
    ''' DownloadLastVersionResponse.
    ''' </summary>
    Private _backgroundData As CLS_BackgroundCallBack
    ''' <summary>
    ''' Splash covering the parent form; it is shown and hidden only by the callback states in
    ''' DownloadLastVersionResponse.
    ''' </summary>
    Private _ctrlCurrentLoading As CTRL_LoadingSplash

#Region "Properties"


    ''' <summary>
    ''' Gets or sets the proyectInfo.
    ''' </summary>
    ''' <value>The proyectInfo.</value>
    Public Property Project() As CLS_ProjectInfo


    ''' <summary>
    ''' Passed to the serial key form. If it is still Nothing when a key must be registered, it is
    ''' created and activated then.
    ''' </summary>
    Public Property LicenseServiceProxy() As CLS_LicenseServiceProxy

#End Region 'Properties


#Region "Events"
    ''' <summary>
    ''' Handles the Load event of the user control, if it not a design.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    Private Sub DownloadSatellitesXtraUserControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Se up if its not this control not design at this moment
        If _loadData Then

            'Just load once
            _loadData = False

            ' Both flags must hold, so a first load never overlaps an action that is already
            ' running.
            If _isRefresh Then
                _isRefresh = False
                Cursor = Cursors.WaitCursor

                Try

                    LoadData()
                Catch ex As Exception
                    'Report error and manage it.
                    Dim eventMessage As String = String.Format(My.Resources.FORMS_MSG_ERROR_LOADING_SETTINGS, ex.Message)
                    ' The failure is written to the event log under resource-defined source and
                    ' category names before it is shown to the user.
                    CLS_EventLog.WriteToEventLog(eventMessage, My.Resources.LOG_EVRERA, EventLogEntryType.Error, My.Resources.CLS_PROCESA_BASEDATOS_OBTIENECONFIG)
                    MessageBox.Show(eventMessage)
                Finally
                    ' Runs whether LoadData succeeds or fails, so the loading text is cleared, the
                    ' guard released and the cursor restored in either case.
                    SetLoadingText(String.Empty)
                    _isRefresh = True
                    Cursor = Cursors.Default
                End Try

            End If 'Load just once
        End If 'Is not design view

    End Sub

    ''' <summary>
    ''' Handles the DoubleClick event of the GridView control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    Private Sub GridView_DoubleClick(sender As Object, e As EventArgs)
        If _isRefresh Then
            _isRefresh = False
            Try

                ' Without a project nothing is attempted except the message in the Else branch.
                If Project IsNot Nothing Then
                    If GridView.GetFocusedRow() IsNot Nothing Then
                        ' Installed rows go to the update path; rows not installed go to the
                        ' install path in the Else branch.
                        If CBool(GridView.GetFocusedRowCellValue(FieldIsInstalled)) Then
                            ' Only rows whose flag cell is True are updated. A successful update
                            ' sets it to False, so the same row is not offered again.
                            If CBool(GridView.GetFocusedRowCellValue(colEvaluar_Editable2)) Then
                                'Open formDetail search to download from NET
                                SetLoadingText(String.Format(My.Resources.BTN_DOWNLOAD, GridView.GetFocusedRowCellValue(colSatellite)))
                                ' This one satellite name takes the background download path
                                ' instead of the update dialog.
                                If GridView.GetFocusedRowCellValue(colSatellite) = "MINETRA.CHK_EDMU" Then
                                    DownloadLastVersion()
                                Else
                                    'registramos el satelite 
                                    'Solo cuando tiene licencia solo para actulizar los dlls
                                    'se llama a registar satelite
                                    Dim satelliteInfo As CLS_SatelliteInfo
                                    Dim satelliteName As String
                                    Dim satelliteVersion As String
                                    Dim oldVersion As String
                                    Dim onlyDells As Boolean
                                    Dim result As Boolean

                                    Dim satelliteBal As New CLS_SatelliteBAL
                                    satelliteName = GridView.GetFocusedRowCellValue(colSatellite)
                                    ' Stored satellite data is looked up by name; its Version is
                                    ' compared with the grid's available version below.
                                    satelliteInfo = satelliteBal.GetSatellite(satelliteName)
                                    satelliteVersion = GridView.GetFocusedRowCellValue(colVersion)
                                    oldVersion = GridView.GetFocusedRowCellValue(colRelease)
                                    ' If the grid's version equals the stored version, only DLLs
                                    ' are refreshed: grid "2.1" with stored "2.1" gives True,
                                    ' while grid "2.2" with stored "2.1" gives False.
                                    onlyDells = String.Equals(satelliteVersion, satelliteInfo.Version)

                                    ' The dialog performs the update. Its Result is read before
                                    ' the Finally disposes it.
                                    Dim frm As New Forms.xCNC280010
                                    Try
                                        frm.ProyectInfo = Project
                                        frm.SatelliteName = satelliteName
                                        frm.SatelliteVersion = satelliteVersion
                                        frm.oldVersion = oldVersion
                                        frm.OnlyUpdateDlls = onlyDells

                                        frm.ShowDialog()

                                        result = frm.Result

                                    Finally
                                        frm.Dispose()
                                    End Try

                                    ' On success the row's update flag is cleared, its action is
                                    ' blanked and its release becomes the available version.
                                    ' Registration then reads the updated cells.
                                    If result Then
                                        GridView.SetFocusedRowCellValue(colEvaluar_Editable2, Not result)
                                        GridView.SetFocusedRowCellValue(colAction, String.Empty)
                                        GridView.SetFocusedRowCellValue(colRelease, GridView.GetFocusedRowCellValue(colVersion))

                                        Dim registerBal As New CLS_SatelliteBAL
                                        registerBal.RegisterSatellite(GridView.GetFocusedRowCellValue(colSatellite), GridView.GetFocusedRowCellValue(colVersion))

                                    End If

                                End If
                            End If
                        Else
                            'Open formDetail search to download from NET
                            'Open form and  call BAL method get Info
                            Dim serialKey As String = String.Empty
                            ' Stays True unless the program code is empty. In that case a serial
                            ' key is requested and a full install is done instead.
                            Dim onlyDlls As Boolean = True
                            Dim programCode As String
                            Dim satelliteName As String

                            ' Trimmed so a code made only of spaces counts as empty.
                            programCode = GridView.GetFocusedRowCellValue(colProgramCode).ToString.Trim
                            satelliteName = GridView.GetFocusedRowCellValue(colSatellite)

                            If String.IsNullOrEmpty(programCode) Then

                                ' For a satellite whose upper-cased name equals this literal,
                                ' GetLicense must return True. Otherwise an information message is
                                ' shown and the handler returns; its Finally still restores the
                                ' guard and cursor.
                                If satelliteName.ToUpper.Equals("WWW.MINETRAMASTER.COM") AndAlso Not Me.GetLicense Then
                                    MessageBox.Show(My.Resources.SERIALKEY_MSG_MINETRAER_CHK_REQUIRES, My.Resources.SERIALKEY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Return
                                End If

                                onlyDlls = False


                                ' The Using block disposes the serial key form even when the
                                ' handler returns early on cancel.
                                Using frm As New Forms.xCNC250010 With {.LicenseServiceProxy = LicenseServiceProxy, .Text = String.Format(My.Resources.FORMS_MSG_REGISTER_SERIAL_KEY, GridView.GetFocusedRowCellValue(colSatellite))}

                                    frm.InstructionsLabelControl.Text = My.Resources.xCNC250010_MSG_INSTRUCTIONS_CHK

                                    ' The validation control gets the satellite name and the
                                    ' product URL from the focused row.
                                    frm.ValidateSatelliteSerialKeyXtraUserControl1.ProgramCode = satelliteName
                                    frm.ValidateSatelliteSerialKeyXtraUserControl1.ProductUrl = GridView.GetFocusedRowCellValue(colUrl).ToString()

                                    'Open form just to generate serialkey
                                    Dim result As DialogResult = frm.ShowDialog(FindForm())
                                    ' With OK but an invalid key, serialKey stays empty. The
                                    ' install still goes ahead, but no key is registered later.
                                    ' Cancel ends the whole action.
                                    If result = DialogResult.OK Then

                                        'When result is ok
                                        'Set value serialkey 
                                        If frm.ValidateSatelliteSerialKeyXtraUserControl1.IsValid Then
                                            serialKey = frm.SerialKey
                                        End If

                                    Else
                                        'When result is cancel
                                        Return
                                    End If
                                End Using

                            End If

                            'Method that get information for one satellite and load file manifest of this satellite in a temporal folder 
                            'After that Install satellite in the current project, just load bases the files.
                            SetLoadingText(String.Format(My.Resources.FORMS_DESCRIPTION_DOWNLOAD_SATELLITE, satelliteName))
                            ' Lets the new loading text repaint before the modal install dialog
                            ' blocks the UI thread.
                            Application.DoEvents()

                            ' The install dialog does the download and installation. Its Result
                            ' decides whether the grid and registrations are updated, and it is
                            ' disposed in the Finally.
                            Dim objFormInstall As New Forms.xCNC270010
                            Dim inDetai As Boolean
                            Try
                                With objFormInstall
                                    .ProyectName = Project
                                    .SatelliteName = satelliteName
                                    .SatelliteVersion = GridView.GetFocusedRowCellValue(colVersion)

                                    .OnlyUpdateDlls = onlyDlls
                                    .ShowDialog()
                                    inDetai = .Result
                                End With
                            Finally
                                objFormInstall.Dispose()
                            End Try

                            'When the file its open, this method  change and update the values of grid.
                            'We need manage this change 
                            If inDetai Then
                                ' Marks the row installed, clears its action and copies the
                                ' available version into the release column, in the same way as
                                ' the update path.
                                GridView.SetFocusedRowCellValue(FieldIsInstalled, inDetai)
                                'Set value empty to action
                                GridView.SetFocusedRowCellValue(colAction, String.Empty)
                                ' Set the installed release to the downloaded version
                                GridView.SetFocusedRowCellValue(colRelease, GridView.GetFocusedRowCellValue(colVersion))

                                ' Register one satellite to one project
                                Dim satellitebal = New CLS_SatelliteBAL
                                satellitebal.RegisterSatellite(GridView.GetFocusedRowCellValue(colSatellite), GridView.GetFocusedRowCellValue(colVersion))

                                ' A key is registered only when one was obtained above. It goes to
                                ' the license service first, then is stored locally through the
                                ' satellite BAL.
                                If Not String.IsNullOrEmpty(serialKey) Then
                                    If LicenseServiceProxy Is Nothing Then
                                        LicenseServiceProxy = New CLS_LicenseServiceProxy
                                        LicenseServiceProxy.LicenseServiceActive()
                                    End If
                                    LicenseServiceProxy.RegisterSatelliteSerialKey(Project.Id, GridView.GetFocusedRowCellValue(colSatellite), serialKey)
                                    satellitebal.RegisterSatelliteSerialKey(GridView.GetFocusedRowCellValue(colSatellite), serialKey)
                                End If


                                Try
                                    ' Any failure in this block, such as a non-numeric project
                                    ' code or an unreachable database, is caught and only written
                                    ' to the console. The install and registrations already done
                                    ' stay in place.
                                    Dim integerProyect As Integer = CInt(CONFIG.ProjectCode)

                                    Dim configCorp As CLS_ConfigCorp = CONFIG_CORP
                                    ' Connection settings are read again from MinetraConfigPath
                                    ' and copied into the shared CONFIG_CORP before it is used.
                                    configCorp = New CLS_ConfigCorp(MinetraConfigPath)
                                    'Get connection
                                    configCorp.Read()

                                    'Go to database Minetra
                                    CONFIG_CORP.DbRalriRaBase = configCorp.DbRalriRaBase
                                    CONFIG_CORP.DbMinetraPassword = configCorp.DbMinetraPassword
                                    CONFIG_CORP.DbMinetraServer = configCorp.DbMinetraServer
                                    CONFIG_CORP.DbMinetraUser = configCorp.DbMinetraUser

                                    'Update table product
                                    If Not String.IsNullOrWhiteSpace(CONFIG_CORP.DbMinetraServer) Then

                                        ' Runs only when a server is configured. It copies the
                                        ' stored satellite's creation and expiration dates into
                                        ' the product record found by satellite name and saves it.
                                        Dim productSatelliteBal As New CLS_ProductoSatelliteBAL

                                        Dim productSatllite = productSatelliteBal.GetEntityObjectByName(GridView.GetFocusedRowCellValue(colSatellite))


                                        Dim satelliteInfo As CLS_SatelliteInfo = satellitebal.GetSatellite(GridView.GetFocusedRowCellValue(colSatellite))

                                        productSatllite.InstallationDate = satelliteInfo.CreationDate
                                        productSatllite.ExpirationDate = satelliteInfo.ExpirationDate

                                        productSatelliteBal.SaveByNameDbMinetra(productSatllite)

                                    End If
                                Catch
                                    Console.WriteLine("---No se puede conectar con Minetra.DBCORP")
                                End Try

                                ' Runs whether or not the database update above succeeded.
                                GetActualSerialKeys()

                                ' The status cell tells the user that a restart is needed after
                                ' the install.
                                GridView.SetFocusedRowCellValue(colStatus, My.Resources.FORMS_MSG_RESTART_MINETRA)

                            End If
                        End If
                    End If
                Else
                    MessageBox.Show(My.Resources.xCNC280010_MSG_NO_PROJECT)
                End If

            Catch ex As Exception
                ' Unlike Load, failures here are only shown, not written to the event log.
                MessageBox.Show(String.Format(My.Resources.FORMS_MSG_ERROR_LOADING_SETTINGS, ex.Message))
            Finally
                ' Also runs on the early returns for a missing license or a cancelled key form, so
                ' the guard is always released.
                SetLoadingText(String.Empty)
                Me.Cursor = Cursors.Default
                _isRefresh = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Downloads the last version.
    ''' </summary>
    Private Sub DownloadLastVersion()
        Try

            _backgroundData = New CLS_BackgroundCallBack

            ' The splash is created for the whole parent form but stays hidden until the initial
            ' callback state shows it.
            _ctrlCurrentLoading = New CTRL_LoadingSplash(FindForm, CTRL_LoadingSplash.eLoadingType.FullForm, DevExpress.Utils.HorzAlignment.Default)

            AddHandler _backgroundData.GralCallBack, AddressOf DownloadLastVersionResponse

            ' After this returns, the double-click's Finally sets _isRefresh back to True. The
            ' initial callback state clears it again, and the complete or error state restores it.
            _backgroundData.RunMethod(New Threading.Thread(Sub() StartThreadDownloadLastVersion()))
        Catch ex As Exception

            ' The wrapped exception reaches the double-click handler's Catch, which formats the
            ' same resource text around this already formatted message.
            Throw New Exception(String.Format(My.Resources.FORMS_MSG_ERROR_LOADING_SETTINGS, ex.Message))
        End Try
    End Sub


    ''' <summary>
    ''' Handles the GralCallBack event of the CLS_DownloadNewVersion object.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="CLS_BackgroundResponse" /> instance containing the event data.</param>
    Private Sub DownloadLastVersionResponse(sender As Object, e As CLS_BackgroundResponse)
        Try
            ' The step name is matched against resource strings; a value that matches no case is
            ' ignored.
            Dim state As String = e.Response.StepCustom
            Select Case state
                Case My.Resources.STATE_INITIAL
                    'State initial 
                    _isRefresh = False
                    Me.Cursor = Cursors.WaitCursor
                    'Mode search
                    _ctrlCurrentLoading.Show()
                Case My.Resources.STATE_UPDATE_DESCRIPTION
                    'Update the description
                    _ctrlCurrentLoading.SetCaption(e.Response.MssgGral)
                    _ctrlCurrentLoading.SetDescription(e.Response.MssgDet)

                ' Hands over to DownloadNewVersion while the splash stays visible and the guard
                ' stays cleared.
                Case My.Resources.STATE_FINISH_BACKGROUND
                    'Manage Item
                    DownloadNewVersion()
                ' Success: the guard, cursor and splash are restored before the final message is
                ' shown.
                Case My.Resources.STATE_COMPLETE
                    _isRefresh = True
                    Me.Cursor = Cursors.Default
                    _ctrlCurrentLoading.Hide()

                    MessageBox.Show(e.Response.MssgGral, My.Resources.STATE_COMPLETE, MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' On error the splash is hidden, the guard released and the error message shown.
                Case My.Resources.STATE_ERROR
                    _isRefresh = True
                    Me.Cursor = Cursors.Default
                    _ctrlCurrentLoading.Hide()

                    MessageBox.Show(e.Response.MssgGral, My.Resources.STATE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Select
        Catch ex As Exception

            ' Any exception raised inside a state step is shown here rather than leaving the
            ' handler.
            MessageBox.Show(String.Format(My.Resources.FORMS_MSG_ERROR_LOADING_SETTINGS, ex.Message), My.Resources.STATE_COMPLETE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region 'Events


End Class
End Namespace
