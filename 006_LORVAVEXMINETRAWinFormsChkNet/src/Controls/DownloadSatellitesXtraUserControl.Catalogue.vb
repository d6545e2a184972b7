Imports DevExpress.XtraGrid.Columns
Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.BackgroundTask
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports DevExpress.XtraGrid.Views.Layout

Namespace Controls

    ' The satellite catalogue that the other parts of this control read and write: one grid
    ' (GridControl1) with one card view (LayoutView1) over the product table of
    ' CLS_ProductsProcess.getProductos. The parts were written at different times and name the
    ' same view and columns differently; each name below points at the one object it means.
    Partial Public Class DownloadSatellitesXtraUserControl
        Inherits DevExpress.XtraEditors.XtraUserControl

        ' The constructor and container of the part DownloadSatellitesXtraUserControl.vb, which
        ' stays out of the build: its field initializers decrypt three literals enciphered under a
        ' key that is not in the tree, so under EVRERA's key no control could be made.
        Private components As System.ComponentModel.IContainer

        ''' <summary>
        ''' Builds the grid and its card view in code, then sets the load flags and attaches the
        ''' three click handlers; every column name used by the other parts is valid only after this
        ''' runs.
        ''' </summary>
        Public Sub New()
            InitializeComponent()
        End Sub

        Private Sub InitializeComponent()
            components = New System.ComponentModel.Container()
            GridControl1 = New DevExpress.XtraGrid.GridControl()
            LayoutView1 = New LayoutView()
            RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
            RepositoryItemHyperLinkEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
            RepositoryItemHyperLinkEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
            RepositoryItemHyperLinkEdit4 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
            RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
            RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()

            colSatelliteID = NewColumn("Satélite", Classes.ConstantsProduct.ProductName, 0)
            colLib = NewColumn("Descripción", Classes.ConstantsProduct.ProductDescription, 1)
            colLib.ColumnEdit = RepositoryItemMemoEdit1
            colFTP_METADATA = NewColumn("Icono", Classes.ConstantsProduct.ProductIcon, 2)
            colFTP_METADATA.ColumnEdit = RepositoryItemPictureEdit1
            LayoutViewColumn3 = NewColumn("Versión instalada", "InstalledVersion", 3)
            LayoutViewColumn2 = NewColumn("Versión disponible", "AvailableVersion", 4)
            colSelect = NewColumn("Instalado", "IsInstalled", 5)
            colSelect.ColumnEdit = RepositoryItemCheckEdit1
            LayoutViewColumn4 = NewColumn("Actualización", "UpdateAvailable", 6, DevExpress.Data.UnboundColumnType.Boolean)
            LayoutViewColumn4.ColumnEdit = RepositoryItemCheckEdit1
            LayoutViewColumn7 = NewColumn("Llave", "SerialKey", 7)
            LayoutViewColumn7.ColumnEdit = RepositoryItemHyperLinkEdit4
            LayoutViewColumn8 = NewColumn("Vence", "ExpirationDate", 8)
            LayoutViewColumn11 = NewColumn("Versión del proyecto", "ProjectVersion", 9, DevExpress.Data.UnboundColumnType.String)
            LayoutViewColumn5 = NewColumn("Acción", "Action", 10, DevExpress.Data.UnboundColumnType.String)
            LayoutViewColumn5.ColumnEdit = RepositoryItemHyperLinkEdit2
            RepositoryItemHyperLinkEdit2.NullText = "Desinstalar"
            colComment = NewColumn("Estado", "Message", 11)
            colFTP_LOC = NewColumn("Descarga", Classes.ConstantsProduct.ProductURL, 12)
            colFTP_LOC.ColumnEdit = RepositoryItemHyperLinkEdit1
            LayoutViewColumn6 = NewColumn("Código", "OSSinstall", 13)
            LayoutViewColumn6.Visible = False

            LayoutView1.Columns.AddRange(New LayoutViewColumn() {colSatelliteID, colLib, colFTP_METADATA, LayoutViewColumn3, LayoutViewColumn2, colSelect, LayoutViewColumn4,
                                                                LayoutViewColumn7, LayoutViewColumn8, LayoutViewColumn11, LayoutViewColumn5, colComment, colFTP_LOC, LayoutViewColumn6})
            LayoutView1.Name = "LayoutView1"
            LayoutView1.OptionsView.ViewMode = LayoutViewMode.MultiRow
            LayoutView1.OptionsView.ShowHeaderPanel = False
            LayoutView1.OptionsBehavior.Editable = False
            LayoutView1.GridControl = GridControl1
            GridControl1.MainView = LayoutView1
            GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {LayoutView1})
            GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {RepositoryItemCheckEdit1, RepositoryItemHyperLinkEdit1, RepositoryItemHyperLinkEdit2, RepositoryItemHyperLinkEdit4, RepositoryItemPictureEdit1, RepositoryItemMemoEdit1})
            GridControl1.Dock = DockStyle.Fill
            GridControl1.Name = "GridControl1"
            Controls.Add(GridControl1)
            Name = "DownloadSatellitesXtraUserControl"
            Size = New Size(900, 500)

            ' Load fills the catalogue once; a double-click on a card installs or updates it, its
            ' action link uninstalls it and its key link opens the satellite's key.
            _loadData = True
            _isRefresh = True
            IsOnClick = True
            AddHandler LayoutView1.DoubleClick, AddressOf GridView_DoubleClick
            AddHandler RepositoryItemHyperLinkEdit2.Click, AddressOf XtraRepositoryItemHyperLinkEdit_DeleteClick
            AddHandler RepositoryItemHyperLinkEdit4.Click, AddressOf XtraRepositoryItemHyperLinkEditSerialKey_InstallClick
        End Sub

        Private Function NewColumn(ByVal Caption As String, ByVal FieldName As String, ByVal Index As Integer,
                                   Optional ByVal Unbound As DevExpress.Data.UnboundColumnType = DevExpress.Data.UnboundColumnType.Bound) As LayoutViewColumn
            ' The column's Name is "col" plus its field name, so "InstalledVersion" becomes
            ' "colInstalledVersion". Unbound defaults to Bound, so only UpdateAvailable (Boolean),
            ' ProjectVersion and Action (String) are unbound columns that take no value from the
            ' product table.
            Return New LayoutViewColumn() With {.Caption = Caption, .FieldName = FieldName, .Name = "col" & FieldName, .Visible = True, .VisibleIndex = Index, .UnboundType = Unbound}
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ' The container is disposed only on an explicit dispose; GridControl1 sits in
            ' Controls, so the base call disposes it as a child control.
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

#Region "Names of the view and its columns"
        ''' <summary>
        ''' GridView, XtraLayoutView and GridSatellites all return LayoutView1, so a change made
        ''' through any one of them shows through the others.
        ''' </summary>
        Private ReadOnly Property GridView As LayoutView
            Get
                Return LayoutView1
            End Get
        End Property
        Private ReadOnly Property XtraLayoutView As LayoutView
            Get
                Return LayoutView1
            End Get
        End Property
        Private ReadOnly Property GridSatellites As LayoutView
            Get
                Return LayoutView1
            End Get
        End Property
        ''' <summary>
        ''' XtraGridControl is the same GridControl1 that hosts LayoutView1.
        ''' </summary>
        Private ReadOnly Property XtraGridControl As DevExpress.XtraGrid.GridControl
            Get
                Return GridControl1
            End Get
        End Property

        ''' <summary>The satellite's name, which is also its program code in the project.</summary>
        Private ReadOnly Property colSatellite As LayoutViewColumn
            Get
                Return colSatelliteID
            End Get
        End Property
        Private ReadOnly Property Column_ProductName As LayoutViewColumn
            Get
                Return colSatelliteID
            End Get
        End Property
        Private ReadOnly Property GridLayoutSateliteColumnCodeNameSatelite As LayoutViewColumn
            Get
                ' Satellite codes from the server are matched against this name column, caption
                ' "Satélite".
                Return colSatelliteID
            End Get
        End Property
        ''' <summary>Installed in this program's folder.</summary>
        Private ReadOnly Property FieldIsInstalled As LayoutViewColumn
            Get
                Return colSelect
            End Get
        End Property
        Private ReadOnly Property GridLayoutSateliteColumnSelect As LayoutViewColumn
            Get
                Return colSelect
            End Get
        End Property
        ''' <summary>The version the program folder holds.</summary>
        Private ReadOnly Property colRelease As LayoutViewColumn
            Get
                Return LayoutViewColumn3
            End Get
        End Property
        Private ReadOnly Property GridLayoutSateliteColumnVersionNameSatelite As LayoutViewColumn
            Get
                ' VersionNameSatelite is InstalledVersion. In the first loop of
                ' GetActualAssemblies it is parsed as the "server" version and compared with
                ' AvailableVersion.
                Return LayoutViewColumn3
            End Get
        End Property
        ''' <summary>The latest version ProductsService publishes.</summary>
        Private ReadOnly Property colVersion As LayoutViewColumn
            Get
                Return LayoutViewColumn2
            End Get
        End Property
        Private ReadOnly Property GridLayoutSateliteColumnAssemblyVersion As LayoutViewColumn
            Get
                ' AssemblyVersion is AvailableVersion. For the Democ row it is overwritten with
                ' the Estuder version before the comparison. Example: installed "1.2.0" and
                ' available "1.10.0" give 1.2 < 1.10, so UpdateAvailable becomes True.
                Return LayoutViewColumn2
            End Get
        End Property
        ''' <summary>True when the published version is newer than the installed one.</summary>
        Private ReadOnly Property colEvaluar_Editable2 As LayoutViewColumn
            Get
                Return LayoutViewColumn4
            End Get
        End Property
        Private ReadOnly Property GridLayoutSateliteColumnNewVersion As LayoutViewColumn
            Get
                ' UpdateAvailable is an unbound Boolean shown with the check editor. Only the
                ' version checks and GetActualSatelites set it to True.
                Return LayoutViewColumn4
            End Get
        End Property
        Private ReadOnly Property Column_ProductSerialKey As LayoutViewColumn
            Get
                Return LayoutViewColumn7
            End Get
        End Property
        Private ReadOnly Property GridLayoutSateliteColumnActualSerialKey As LayoutViewColumn
            Get
                ' The key column uses hyperlink editor 4, whose Click opens the key install.
                ' GetActualSerialKeys writes "SIN LLAVE" here when a satellite has no key.
                Return LayoutViewColumn7
            End Get
        End Property
        Private ReadOnly Property GridLayoutSateliteColumnExpirationdate As LayoutViewColumn
            Get
                ' Written as a short date string through "{0:d}", and only for rows whose
                ' satellite has a serial key.
                Return LayoutViewColumn8
            End Get
        End Property
        ''' <summary>The version the project's satellite record holds.</summary>
        Private ReadOnly Property GridLayoutViewColumnAssemblyProyectVersion As LayoutViewColumn
            Get
                ' ProjectVersion is unbound and is filled from the version of the satellite record
                ' that matched.
                Return LayoutViewColumn11
            End Get
        End Property
        Private ReadOnly Property colAction As LayoutViewColumn
            Get
                ' An empty Action cell shows the NullText "Desinstalar" of hyperlink editor 2,
                ' whose Click runs the delete handler.
                Return LayoutViewColumn5
            End Get
        End Property
        Private ReadOnly Property colStatus As LayoutViewColumn
            Get
                Return colComment
            End Get
        End Property
        Private ReadOnly Property colUrl As LayoutViewColumn
            Get
                Return colFTP_LOC
            End Get
        End Property
        Private ReadOnly Property Column_ProductDownloadUrl As LayoutViewColumn
            Get
                Return colFTP_LOC
            End Get
        End Property
        Private ReadOnly Property colProgramCode As LayoutViewColumn
            Get
                ' colProgramCode is the hidden OSSinstall column. Column_ProductCode below returns
                ' the name column instead.
                Return LayoutViewColumn6
            End Get
        End Property
        Private ReadOnly Property Column_ProductCode As LayoutViewColumn
            Get
                Return colSatelliteID
            End Get
        End Property
#End Region

#Region "Loading text, licence and the program's own update"
        ''' <summary>Shows what the control is doing in the host form's status bar.</summary>
        Private Sub SetLoadingText(ByVal Text As String)
            SetProgramMessage(Text)
        End Sub

        ''' <summary>True when the licence service accepts the project's licence.</summary>
        Private Function GetLicense() As Boolean
            ' The proxy is created once and then reused, so LicenseServiceActive runs only on the
            ' first call.
            If LicenseServiceProxy Is Nothing Then
                LicenseServiceProxy = New CLS_LicenseServiceProxy
                LicenseServiceProxy.LicenseServiceActive()
            End If
            ' This reads [GLOBAL].CONFIG, so CONFIG must already be set by one of the Get*
            ' methods.
            Dim License = LicenseServiceProxy.GetLicense([GLOBAL].CONFIG.LicenseSerial)
            ' When no licence comes back, ValidateLicense is not called and the result is False.
            Return License IsNot Nothing AndAlso LicenseServiceProxy.ValidateLicense(License)
        End Function

        ''' <summary>
        ''' Background side of DownloadLastVersion: checks for and fetches the newest version of the
        ''' program (DoGetActualAssemblies) and reports its steps to DownloadLastVersionResponse
        ''' under the STATE_* names that it listens for.
        ''' </summary>
        Private Sub StartThreadDownloadLastVersion()
            ' STATE_INITIAL is fired before the callback exists, so listeners see the start even
            ' if the work fails at once.
            _backgroundData.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = My.Resources.STATE_INITIAL})
            ' Each call replaces BackgroundCallBack with a new object and a new handler. The
            ' handler is attached before DoGetActualAssemblies runs, so callbacks raised on this
            ' object during that call reach it.
            BackgroundCallBack = New CLS_BackgroundCallBack
            AddHandler BackgroundCallBack.GralCallBack,
                Sub(sender As Object, e As CLS_BackgroundResponse)
                    ' Only ".", "FIN" and "ERR" are forwarded; any other StepCustom value is
                    ' dropped. A "." step passes both MssgGral and MssgDet, while "ERR" passes
                    ' only MssgGral.
                    Select Case e.Response.StepCustom
                        Case "."
                            _backgroundData.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = My.Resources.STATE_UPDATE_DESCRIPTION, .MssgGral = e.Response.MssgGral, .MssgDet = e.Response.MssgDet})
                        Case "FIN"
                            _backgroundData.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = My.Resources.STATE_FINISH_BACKGROUND})
                        Case "ERR"
                            _backgroundData.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = My.Resources.STATE_ERROR, .MssgGral = e.Response.MssgGral})
                    End Select
                End Sub
            DoGetActualAssemblies()
        End Sub

        ''' <summary>UI side once the background work is done: starts the updated program and reports completion.</summary>
        Private Sub DownloadNewVersion()
            Try
                ' When OpenProDownloadDialog throws, STATE_COMPLETE is never fired, and the Catch
                ' reports STATE_ERROR with the exception message instead.
                OpenProDownloadDialog()
                ' STATE_COMPLETE serves as both the step name and the general message.
                _backgroundData.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = My.Resources.STATE_COMPLETE, .MssgGral = My.Resources.STATE_COMPLETE})
            Catch ex As Exception
                _backgroundData.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = My.Resources.STATE_ERROR, .MssgGral = ex.Message})
            End Try
        End Sub
#End Region

    End Class

End Namespace
