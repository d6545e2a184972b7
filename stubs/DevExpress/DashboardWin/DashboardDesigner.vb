' Stand-in for DevExpress.DashboardWin (the DevExpress WinForms suite is not served here). The suite's
' designer renders dashboards; the stand-in is a plain view of the loaded Dashboard: its data
' sources and queries in a tree, the rows of the chosen query in a grid, and New/Open/Save/Save As
' buttons that raise DashboardOpening and DashboardSaving as the suite's commands do.
Imports System.ComponentModel
Imports DevExpress.DashboardCommon

Namespace DevExpress.DashboardWin
    Public Enum DashboardSaveCommand
        Save
        SaveAs
    End Enum

    Public Class DashboardOpeningEventArgs
        Inherits EventArgs

        Public Property Handled As Boolean
    End Class

    Public Delegate Sub DashboardOpeningEventHandler(ByVal sender As Object, ByVal e As DashboardOpeningEventArgs)

    Public Class DashboardSavingEventArgs
        Inherits EventArgs

        Public Sub New(ByVal command As DashboardSaveCommand)
            Me.Command = command
        End Sub

        Public ReadOnly Property Command As DashboardSaveCommand
        Public Property Handled As Boolean
        ''' <summary>
        ''' The designer never reads Saved in this stub: a handled save returns at once whatever
        ''' Saved holds, whereas the suite's designer uses it to learn whether the handler stored
        ''' the dashboard.
        ''' </summary>
        Public Property Saved As Boolean
    End Class

    Public Delegate Sub DashboardSavingEventHandler(ByVal sender As Object, ByVal e As DashboardSavingEventArgs)

    Public Class DashboardDesigner
        Inherits UserControl

        Private _dashboard As New Dashboard()
        Private _fileName As String = ""
        Private ReadOnly _tools As New ToolStrip()
        Private ReadOnly _tree As New TreeView With {.Dock = DockStyle.Left, .Width = 240, .HideSelection = False}
        Private ReadOnly _rows As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}

        Public Event DashboardOpening As DashboardOpeningEventHandler
        Public Event DashboardSaving As DashboardSavingEventHandler
        Public Event ConfigureDataConnection As DashboardConfigureDataConnectionEventHandler
        Public Event DashboardLoaded As EventHandler
        Public Event DashboardChanged As EventHandler

        Public Sub New()
            _tools.Items.Add("New", Nothing, Sub(s, e) CreateDashboard())
            _tools.Items.Add("Open", Nothing, Sub(s, e) ShowOpenDialog())
            _tools.Items.Add("Save", Nothing, Sub(s, e) SaveDashboard(DashboardSaveCommand.Save))
            _tools.Items.Add("Save As", Nothing, Sub(s, e) SaveDashboard(DashboardSaveCommand.SaveAs))
            Controls.Add(_rows)
            Controls.Add(_tree)
            Controls.Add(_tools)
            AddHandler _tree.AfterSelect, Sub(s, e) _rows.DataSource = TryCast(e.Node.Tag, DataTable)
            Attach(_dashboard)
        End Sub

        ''' <summary>
        ''' Both properties are only stored in this stub: MenuManager builds no menus and
        ''' AllowPrintDashboardItems turns no print command on or off, unlike the suite, where they
        ''' drive the designer's menus and item printing.
        ''' </summary>
        Public Property MenuManager As Object
        Public Property AllowPrintDashboardItems As Boolean = True

        Public Property Dashboard As Dashboard
            Get
                Return _dashboard
            End Get
            Set(value As Dashboard)
                _dashboard = If(value, New Dashboard())
                Attach(_dashboard)
                RaiseEvent DashboardChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub Attach(ByVal d As Dashboard)
            AddHandler d.DataSources.CollectionChanged, Sub(s, e) ShowDashboard()
            AddHandler d.Loaded, Sub(s, e) FillDataSources()
            ShowDashboard()
        End Sub

        ''' <summary>Reads a dashboard and fills its data sources.</summary>
        Public Sub LoadDashboard(ByVal stream As IO.Stream)
            Dim d As New Dashboard()
            d.LoadFromXml(stream)
            Dashboard = d
            FillDataSources()
        End Sub

        ''' <summary>As the shown dashboard loads (LoadDashboard, or its own LoadFromXml): lets
        ''' ConfigureDataConnection set each data source's connection and fills its queries; a
        ''' source that can't be filled shows its error.</summary>
        Private Sub FillDataSources()
            For Each ds In _dashboard.DataSources.OfType(Of DashboardSqlDataSource)()
                Dim e As New DashboardConfigureDataConnectionEventArgs(ds.Name, ds.Connection.Name, ds.ConnectionParameters)
                RaiseEvent ConfigureDataConnection(Me, e)
                ds.ConnectionParameters = e.ConnectionParameters
                Try
                    ds.Fill()
                    ds.LastError = ""
                Catch ex As Exception
                    ds.LastError = ex.Message
                End Try
            Next
            ShowDashboard()
            RaiseEvent DashboardLoaded(Me, EventArgs.Empty)
        End Sub

        Public Sub LoadDashboard(ByVal path As String)
            Using fs As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read)
                LoadDashboard(fs)
            End Using
            _fileName = path
        End Sub

        Public Sub CreateDashboard()
            Dashboard = New Dashboard()
            _fileName = ""
        End Sub

        ''' <summary>Open: DashboardOpening first; unless handled, a file dialog picks the dashboard.</summary>
        Public Sub ShowOpenDialog()
            Dim e As New DashboardOpeningEventArgs()
            RaiseEvent DashboardOpening(Me, e)
            If e.Handled Then Return
            Using dlg As New OpenFileDialog With {.Filter = "Dashboard (*.xml)|*.xml"}
                If dlg.ShowDialog(FindForm()) = DialogResult.OK Then LoadDashboard(dlg.FileName)
            End Using
        End Sub

        ''' <summary>Save: DashboardSaving first; unless handled, writes the dashboard to its file
        ''' (asking for one on Save As or when there is none yet).</summary>
        Public Sub SaveDashboard(ByVal command As DashboardSaveCommand)
            Dim e As New DashboardSavingEventArgs(command)
            RaiseEvent DashboardSaving(Me, e)
            If e.Handled Then Return
            Dim path = _fileName
            If command = DashboardSaveCommand.SaveAs OrElse path = "" Then
                Using dlg As New SaveFileDialog With {.Filter = "Dashboard (*.xml)|*.xml"}
                    If dlg.ShowDialog(FindForm()) <> DialogResult.OK Then Return
                    path = dlg.FileName
                End Using
            End If
            _dashboard.SaveToXml(path)
            _fileName = path
        End Sub

        Private Sub ShowDashboard()
            _tree.Nodes.Clear()
            Dim root = _tree.Nodes.Add(_dashboard.Title.Text)
            For Each ds In _dashboard.DataSources
                Dim n = root.Nodes.Add(ds.Name)
                Dim sql = TryCast(ds, DashboardSqlDataSource)
                If sql Is Nothing Then Continue For
                If sql.LastError <> "" Then n.Nodes.Add(sql.LastError).ForeColor = Color.Red
                For Each q In sql.Queries
                    Dim table = If(sql.Result.Tables.Contains(q.Name), sql.Result.Tables(q.Name), Nothing)
                    Dim qn = n.Nodes.Add(q.Name & If(table Is Nothing, "", " (" & table.Rows.Count & ")"))
                    qn.Tag = table
                Next
            Next
            _tree.ExpandAll()
        End Sub
    End Class

    ''' <summary>The designer's context menu.</summary>
    Public Class DashboardPopupMenu
        Inherits ContextMenuStrip

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub

        Public Property Manager As Object
    End Class
End Namespace

Namespace DevExpress.DashboardWin.Native
    ''' <summary>Shares the look of the designer's bars and docking panels; the stand-in holds the
    ''' designer it serves.</summary>
    Public Class DashboardBarAndDockingController
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property Control As DashboardDesigner
    End Class
End Namespace

Namespace DevExpress.DashboardWin.Bars
    ''' <summary>Ties the dashboard ribbon items to a designer.</summary>
    Public Class DashboardBarController
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>
        ''' Setting Control only stores the designer here; the suite's bar controller uses it to
        ''' wire the ribbon's dashboard commands to that designer.
        ''' </summary>
        Public Property Control As DashboardDesigner
    End Class

    Public Class TextBoxEditorBarController
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property Control As Control
    End Class

    ''' <summary>
    ''' Both backstage classes are empty in this stub, so they show none of the suite's backstage
    ''' pages or its list of recent dashboards.
    ''' </summary>
    Public Class DashboardBackstageViewControl
        Inherits DevExpress.XtraBars.Ribbon.BackstageViewControl
    End Class

    Public Class RecentDashboardsControl
        Inherits DevExpress.XtraBars.Ribbon.BackstageViewClientControl
    End Class
End Namespace
