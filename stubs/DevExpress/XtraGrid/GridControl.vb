' Stand-in for DevExpress.XtraGrid.GridControl (the DevExpress WinForms suite is not served here):
' a DataGridView that shows its DataSource through its MainView (columns, focus, selection).
Imports System.ComponentModel
Imports DevExpress.Data
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraGrid
    Public Class GridLevelNode
        Public Property LevelTemplate As BaseView
        Public Property RelationName As String = ""
        Public ReadOnly Property Nodes As New GridLevelNodeCollection()
    End Class

    Public Class GridLevelNodeCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridLevelNode)

        Public Sub AddRange(ByVal nodes As GridLevelNode())
            For Each n In nodes
                Add(n)
            Next
        End Sub
    End Class

    Public Class ViewRepositoryCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseView)

        Public Sub AddRange(ByVal views As BaseView())
            For Each v In views
                If Not Contains(v) Then Add(v)
            Next
        End Sub
    End Class

    Public Class GridControl
        Inherits DataGridView
        Implements IDXMenuManager

        Private _mainView As BaseView
        Private _building As Boolean
        Private _list As IBindingList

        Public Sub New()
            AutoGenerateColumns = False
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            AllowUserToResizeRows = False
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
            MultiSelect = False
            BackgroundColor = SystemColors.Window
            RowHeadersWidth = 24
        End Sub


        Public ReadOnly Property ViewCollection As New ViewRepositoryCollection()
        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection()
        ''' <summary>
        ''' The level tree and ShowOnlyPredefinedDetails are stored but never read in this stub, so
        ''' no detail view is shown. DevExpress builds master-detail views from the LevelTree
        ''' relations.
        ''' </summary>
        Public ReadOnly Property LevelTree As New GridLevelNode()
        Public Property ShowOnlyPredefinedDetails As Boolean
        Public Property MenuManager As IDXMenuManager
        ''' <summary>
        ''' Setting this changes nothing in this stub, because no navigator is drawn. DevExpress
        ''' shows its embedded data navigator under the grid when this is True.
        ''' </summary>
        Public Property UseEmbeddedNavigator As Boolean

        ''' <summary>The view that shows the data; a GridView is made on first use when none is set.</summary>
        Public Property MainView As BaseView
            Get
                If _mainView Is Nothing AndAlso Not DesignMode Then
                    _mainView = New GridView()
                    _mainView.GridControl = Me
                End If
                Return _mainView
            End Get
            Set(value As BaseView)
                _mainView = value
                If value IsNot Nothing Then value.GridControl = Me
                Attach()
            End Set
        End Property

        Public ReadOnly Property DefaultView As BaseView
            Get
                Return MainView
            End Get
        End Property

        ''' <summary>
        ''' This always gives MainView in this stub. In DevExpress it gives whichever view has
        ''' focus, which can be an open detail view.
        ''' </summary>
        Public ReadOnly Property FocusedView As BaseView
            Get
                Return MainView
            End Get
        End Property

        Public Shadows Property DataSource As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(value As Object)
                MyBase.DataSource = value
                Attach()
                If _list IsNot Nothing Then RemoveHandler _list.ListChanged, AddressOf List_ListChanged
                _list = TryCast(DevExpress.Utils.DataSourceHelper.GetList(value, DataMember), IBindingList)
                If _list IsNot Nothing Then AddHandler _list.ListChanged, AddressOf List_ListChanged
                FocusFirstRow()
            End Set
        End Property

        ' As the DevExpress grid does, a bound list that has rows has its first row focused.
        Private Sub FocusFirstRow()
            If Not IsDisposed AndAlso CurrentCell Is Nothing AndAlso Rows.Count > 0 AndAlso View IsNot Nothing Then View.FocusedRowHandle = 0
        End Sub

        Private Sub List_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
            FocusFirstRow()
        End Sub

        Public Sub RefreshDataSource()
            If MyBase.DataSource IsNot Nothing Then
                Dim cm = TryCast(BindingContext(MyBase.DataSource, DataMember), CurrencyManager)
                If cm IsNot Nothing Then cm.Refresh()
            End If
            Attach()
        End Sub

        Public Sub ExportToXlsx(ByVal filePath As String)
            CType(MainView, ColumnView).ExportToXlsx(filePath)
        End Sub

        Public Sub ExportToXlsx(ByVal filePath As String, ByVal options As DevExpress.XtraPrinting.XlsExportOptions)
            CType(MainView, ColumnView).ExportToXlsx(filePath, options)
        End Sub

        Public Sub ExportToXls(ByVal filePath As String)
            CType(MainView, ColumnView).ExportToXls(filePath)
        End Sub

        Public Sub ExportToXls(ByVal filePath As String, ByVal options As DevExpress.XtraPrinting.XlsExportOptions)
            CType(MainView, ColumnView).ExportToXls(filePath, options)
        End Sub

        Private ReadOnly Property View As ColumnView
            Get
                Return TryCast(MainView, ColumnView)
            End Get
        End Property

        Private Sub Attach()
            If _mainView Is Nothing AndAlso MyBase.DataSource Is Nothing Then Return
            If View Is Nothing Then Return
            View.Attach()
            BuildColumns()
        End Sub

        ''' <summary>Makes one grid column for each visible view column, in VisibleIndex order.</summary>
        Friend Sub BuildColumns()
            Dim v = View
            If v Is Nothing OrElse _building Then Return
            _building = True
            Try
                Columns.Clear()
                Dim props = If(MyBase.DataSource Is Nothing, Nothing, DevExpress.Utils.DataSourceHelper.GetItemProperties(MyBase.DataSource, DataMember))
                For Each c In v.VisibleColumns
                    Dim p = If(props Is Nothing OrElse c.FieldName = "", Nothing, props.Find(c.FieldName, True))
                    Dim col As DataGridViewColumn
                    Dim isCheck = TypeOf c.ColumnEdit Is RepositoryItemCheckEdit OrElse
                                  (c.ColumnEdit Is Nothing AndAlso (c.UnboundType = UnboundColumnType.Boolean OrElse (p IsNot Nothing AndAlso p.PropertyType Is GetType(Boolean))))
                    If isCheck Then
                        col = New DataGridViewCheckBoxColumn()
                    ElseIf TypeOf c.ColumnEdit Is RepositoryItemPictureEdit OrElse (p IsNot Nothing AndAlso (p.PropertyType Is GetType(Byte()) OrElse GetType(Image).IsAssignableFrom(p.PropertyType))) Then
                        col = New DataGridViewImageColumn() With {.ImageLayout = DataGridViewImageCellLayout.Zoom}
                    ElseIf TypeOf c.ColumnEdit Is RepositoryItemProgressBar Then
                        col = New DataGridViewTextBoxColumn()
                    Else
                        col = New DataGridViewTextBoxColumn()
                    End If
                    col.Name = If(c.Name <> "", c.Name, "col" & c.FieldName)
                    col.HeaderText = c.GetCaption
                    col.ToolTipText = c.ToolTip
                    col.Tag = c
                    col.Width = Math.Max(20, c.Width)
                    If c.UnboundType = UnboundColumnType.Bound AndAlso p IsNot Nothing Then col.DataPropertyName = p.Name
                    col.ReadOnly = Not c.OptionsColumn.AllowEdit OrElse c.OptionsColumn.ReadOnly OrElse p Is Nothing AndAlso c.UnboundType = UnboundColumnType.Bound
                    col.SortMode = If(c.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False, DataGridViewColumnSortMode.NotSortable, DataGridViewColumnSortMode.Automatic)
                    If c.DisplayFormat.FormatString <> "" Then col.DefaultCellStyle.Format = c.DisplayFormat.FormatString
                    If c.AppearanceCell.Options.UseTextOptions Then col.DefaultCellStyle.Alignment = CType(CInt(c.AppearanceCell.TextOptions.ToContentAlignment()), DataGridViewContentAlignment)
                    If c.AppearanceCell.Options.UseFont AndAlso c.AppearanceCell.Font IsNot Nothing Then col.DefaultCellStyle.Font = c.AppearanceCell.Font
                    Columns.Add(col)
                    ' A card is as tall as its largest field.
                    If TypeOf v Is DevExpress.XtraGrid.Views.Layout.LayoutView AndAlso col.DefaultCellStyle.Font IsNot Nothing Then RowTemplate.Height = Math.Max(RowTemplate.Height, col.DefaultCellStyle.Font.Height + 8)
                Next
                ApplyOptions()
                ApplySort()
            Finally
                _building = False
            End Try
        End Sub

        Private Sub ApplyOptions()
            Dim v = View
            Dim editable = v.OptionsBehavior.Editable AndAlso Not v.OptionsBehavior.ReadOnly
            [ReadOnly] = Not editable
            AllowUserToAddRows = editable AndAlso v.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.True
            AllowUserToDeleteRows = editable AndAlso v.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.True
            Dim gv = TryCast(v, GridView)
            If gv IsNot Nothing Then
                RowHeadersVisible = gv.OptionsView.ShowIndicator
                ColumnHeadersVisible = gv.OptionsView.ShowColumnHeaders
                MultiSelect = gv.OptionsSelection.MultiSelect
                SelectionMode = If(gv.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CellSelect, DataGridViewSelectionMode.CellSelect, DataGridViewSelectionMode.FullRowSelect)
                AutoSizeColumnsMode = If(gv.OptionsView.ColumnAutoWidth, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
                If gv.Appearance.SelectedRow.Options.UseBackColor Then DefaultCellStyle.SelectionBackColor = gv.Appearance.SelectedRow.BackColor
                If gv.Appearance.SelectedRow.Options.UseForeColor Then DefaultCellStyle.SelectionForeColor = gv.Appearance.SelectedRow.ForeColor
            Else
                RowHeadersVisible = False
                AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            End If
        End Sub

        Friend Sub ApplySort()
            Dim v = View
            If v Is Nothing Then Return
            Dim sorted = v.Columns.FirstOrDefault(Function(c) c.SortOrder <> ColumnSortOrder.None AndAlso c.Visible)
            If sorted Is Nothing Then Return
            Dim col = Columns.Cast(Of DataGridViewColumn)().FirstOrDefault(Function(x) x.Tag Is sorted)
            If col Is Nothing OrElse col.DataPropertyName = "" OrElse Not TypeOf DevExpress.Utils.DataSourceHelper.GetList(MyBase.DataSource, DataMember) Is IBindingList Then Return
            Sort(col, If(sorted.SortOrder = ColumnSortOrder.Descending, ListSortDirection.Descending, ListSortDirection.Ascending))
        End Sub

        Protected Overrides Sub OnDataBindingComplete(e As DataGridViewBindingCompleteEventArgs)
            MyBase.OnDataBindingComplete(e)
            If View IsNot Nothing Then View.FillUnboundCells()
            FocusFirstRow()
            ClearSelection()
            If CurrentCell IsNot Nothing Then Rows(CurrentCell.RowIndex).Selected = True
        End Sub

        Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
            Dim c = TryCast(Columns(e.ColumnIndex).Tag, GridColumn)
            ' An empty picture (DBNull) paints as no image; Mono's image cell can't convert DBNull.
            If TypeOf Columns(e.ColumnIndex) Is DataGridViewImageColumn AndAlso IsDBNull(e.Value) Then
                e.Value = Nothing
                e.FormattingApplied = True
            End If
            If c IsNot Nothing AndAlso View IsNot Nothing AndAlso e.RowIndex >= 0 AndAlso Not Rows(e.RowIndex).IsNewRow Then
                If c.UnboundType <> UnboundColumnType.Bound AndAlso TypeOf Columns(e.ColumnIndex) Is DataGridViewTextBoxColumn Then
                    Dim Value As Object = View.GetRowCellValue(e.RowIndex, c)
                    e.Value = If(c.ColumnEdit IsNot Nothing AndAlso (Value Is Nothing OrElse IsDBNull(Value)), c.ColumnEdit.GetDisplayText(Value), c.DisplayFormat.GetDisplayText(Value))
                    e.FormattingApplied = True
                ElseIf c.ColumnEdit IsNot Nothing AndAlso TypeOf Columns(e.ColumnIndex) Is DataGridViewTextBoxColumn Then
                    e.Value = c.ColumnEdit.GetDisplayText(e.Value)
                    e.FormattingApplied = True
                End If
            End If
            MyBase.OnCellFormatting(e)
        End Sub

        ' An edit in an unbound column is kept by the view, as the data source has no field for it.
        Protected Overrides Sub OnCellValueChanged(e As DataGridViewCellEventArgs)
            MyBase.OnCellValueChanged(e)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse View Is Nothing OrElse _building Then Return
            Dim c = TryCast(Columns(e.ColumnIndex).Tag, GridColumn)
            If c IsNot Nothing AndAlso c.UnboundType <> UnboundColumnType.Bound AndAlso Columns(e.ColumnIndex).DataPropertyName = "" Then
                View.KeepUnboundValue(e.RowIndex, c, Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
            End If
        End Sub

        Protected Overrides Sub OnCellContentClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellContentClick(e)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            ' A check box takes its new value at once, not when the cell is left.
            If TypeOf Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn AndAlso IsCurrentCellDirty Then CommitEdit(DataGridViewDataErrorContexts.Commit)
            Dim c = TryCast(Columns(e.ColumnIndex).Tag, GridColumn)
            If c IsNot Nothing AndAlso c.ColumnEdit IsNot Nothing Then c.ColumnEdit.RaiseClick(Me)
        End Sub

        Protected Overrides Sub OnSelectionChanged(e As EventArgs)
            MyBase.OnSelectionChanged(e)
            If View IsNot Nothing Then View.RaiseSelectionChanged()
        End Sub

        Protected Overrides Sub OnCurrentCellChanged(e As EventArgs)
            MyBase.OnCurrentCellChanged(e)
            If View IsNot Nothing Then View.RaiseFocusedRowChanged()
        End Sub

        Protected Overrides Sub OnEditingControlShowing(e As DataGridViewEditingControlShowingEventArgs)
            MyBase.OnEditingControlShowing(e)
            If View IsNot Nothing Then View.RaiseShownEditor()
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            If MainView IsNot Nothing Then MainView.RaiseDoubleClick(e)
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            If MainView IsNot Nothing Then MainView.RaiseClick(e)
        End Sub

        Protected Overrides Sub OnDataError(displayErrorDialogIfNoHandler As Boolean, e As DataGridViewDataErrorEventArgs)
            ' A value the cell can't show (e.g. DBNull in a check box) is shown empty, not as a dialog.
            e.ThrowException = False
            MyBase.OnDataError(False, e)
        End Sub
    End Class
End Namespace
