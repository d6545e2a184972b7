' Stand-in for DevExpress.XtraGrid.Views.Base (the DevExpress WinForms suite is not served here):
' the view that reads, shows, focuses and selects the rows of its GridControl's data source.
' Row handles are the positions of the rows as the grid shows them.
Imports System.ComponentModel
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns

Namespace DevExpress.XtraGrid.Views.Base
    Public Class BaseView
        Inherits Component
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            BeginUpdate()
        End Sub

        ''' <summary>Shows the view's rows once the designer has set it up.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            EndUpdate()
        End Sub


        Private _gridControl As GridControl

        Public Event DoubleClick As EventHandler
        Public Event Click As EventHandler

        Public Property Name As String = ""
        Public Property Tag As Object

        ''' <summary>The data source of the grid that shows this view.</summary>
        Public ReadOnly Property DataSource As Object
            Get
                Return If(_gridControl Is Nothing, Nothing, _gridControl.DataSource)
            End Get
        End Property

        Public Property GridControl As GridControl
            Get
                Return _gridControl
            End Get
            Set(value As GridControl)
                If _gridControl Is value Then Return
                _gridControl = value
                If value IsNot Nothing AndAlso Not value.ViewCollection.Contains(Me) Then value.ViewCollection.Add(Me)
            End Set
        End Property

        ''' <summary>The grid that shows this view (Nothing while another view is the main one).</summary>
        Protected ReadOnly Property Grid As GridControl
            Get
                If _gridControl IsNot Nothing AndAlso _gridControl.MainView Is Me Then Return _gridControl
                Return Nothing
            End Get
        End Property

        Friend Sub RaiseDoubleClick(ByVal e As EventArgs)
            RaiseEvent DoubleClick(Me, e)
        End Sub

        Friend Sub RaiseClick(ByVal e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub

        ''' <summary>Called by the grid when this view becomes its main view or its data changes; a
        ''' view without columns has nothing to prepare.</summary>
        Friend Overridable Sub Attach()
        End Sub

        ''' <summary>The number of rows the view shows.</summary>
        Public Overridable ReadOnly Property RowCount As Integer
            Get
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' In this stub this only repaints the control through Control.Refresh and does not read
        ''' the data source again. DevExpress's RefreshData reloads the view from its data source.
        ''' </summary>
        Public Overridable Sub RefreshData()
            If Grid IsNot Nothing Then Grid.Refresh()
        End Sub

        Private _updateCount As Integer

        ''' <summary>Whether BeginUpdate holds the view back from showing changes.</summary>
        Friend ReadOnly Property IsUpdating As Boolean
            Get
                Return _updateCount > 0
            End Get
        End Property

        Public Sub BeginUpdate()
            _updateCount += 1
        End Sub

        Public Sub EndUpdate()
            _updateCount = Math.Max(0, _updateCount - 1)
            If _updateCount = 0 AndAlso _gridControl IsNot Nothing AndAlso _gridControl.MainView Is Me Then _gridControl.RefreshDataSource()
        End Sub
    End Class

    Public Class ColumnViewOptionsBehavior
        Public Property Editable As Boolean = True
        Public Property [ReadOnly] As Boolean
        Public Property AllowAddRows As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowDeleteRows As DefaultBoolean = DefaultBoolean.Default
        Public Property AutoPopulateColumns As Boolean = True
        Public Property AutoExpandAllGroups As Boolean
    End Class

    Public Class ColumnViewOptionsFind
        Public Property AllowFindPanel As Boolean = True
        Public Property AlwaysVisible As Boolean
    End Class

    ''' <summary>What the grid's DataController reports.</summary>
    Public Class ViewDataController
        Private ReadOnly _view As ColumnView

        Friend Sub New(ByVal view As ColumnView)
            _view = view
        End Sub

        Public ReadOnly Property VisibleListSourceRowCount As Integer
            Get
                Return _view.RowCount
            End Get
        End Property

        Public ReadOnly Property ListSourceRowCount As Integer
            Get
                Return _view.DataRowCount
            End Get
        End Property
    End Class

    ''' <summary>The editor open in the focused cell; ReadOnly on its Properties locks it.</summary>
    Public Class ActiveCellEditor
        Private ReadOnly _grid As DataGridView

        Friend Sub New(ByVal grid As DataGridView)
            _grid = grid
            AddHandler Properties.Changed, Sub(s, e)
                                               If TypeOf _grid.EditingControl Is TextBoxBase Then
                                                   DirectCast(_grid.EditingControl, TextBoxBase).ReadOnly = Properties.ReadOnly
                                               ElseIf Properties.ReadOnly Then
                                                   _grid.CancelEdit()
                                                   _grid.EndEdit()
                                               End If
                                           End Sub
        End Sub

        ''' <summary>
        ''' In this stub this is always a new RepositoryItemTextEdit made with the editor, whatever
        ''' the column's ColumnEdit is. In DevExpress the active editor's Properties matches the
        ''' column's own repository item type.
        ''' </summary>
        Public ReadOnly Property Properties As New RepositoryItemTextEdit()

        Public Property EditValue As Object
            Get
                Return If(_grid.EditingControl Is Nothing, _grid.CurrentCell?.Value, _grid.EditingControl.Text)
            End Get
            Set(value As Object)
                If _grid.EditingControl IsNot Nothing Then _grid.EditingControl.Text = Convert.ToString(value)
            End Set
        End Property
    End Class

    ''' <summary>A view made of columns over the rows of the grid's data source.</summary>
    Public Class ColumnView
        Inherits BaseView

        Public Const InvalidRowHandle As Integer = Integer.MinValue

        Private _activeEditor As ActiveCellEditor
        Private ReadOnly _unbound As New Dictionary(Of Object, Dictionary(Of String, Object))
        Friend IsAutoPopulating As Boolean

        Public Event SelectionChanged As SelectionChangedEventHandler
        Public Event FocusedRowChanged As EventHandler
        Public Event ShownEditor As EventHandler
        Public Event CellValueChanged As EventHandler

        Public Sub New()
            Columns = New GridColumnCollection(Me)
            DataController = New ViewDataController(Me)
            AddHandler SortInfo.CollectionChanged, Sub(s, e) ApplySort()
        End Sub

        Public ReadOnly Property Columns As GridColumnCollection
        Public ReadOnly Property DataController As ViewDataController
        Public ReadOnly Property OptionsBehavior As New ColumnViewOptionsBehavior()
        Public ReadOnly Property OptionsFind As New ColumnViewOptionsFind()
        Public ReadOnly Property SortInfo As New GridColumnSortInfoCollection()
        Public Property BorderStyle As DevExpress.XtraEditors.Controls.BorderStyles

        Public ReadOnly Property VisibleColumns As IEnumerable(Of GridColumn)
            Get
                Return Columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex).ToList()
            End Get
        End Property

        ''' <summary>The DataGridView of the grid while this is its main view.</summary>
        Protected ReadOnly Property Table As DataGridView
            Get
                Return Grid
            End Get
        End Property

        Public ReadOnly Property ActiveEditor As ActiveCellEditor
            Get
                If Table Is Nothing OrElse Not Table.IsCurrentCellInEditMode Then Return Nothing
                If _activeEditor Is Nothing Then _activeEditor = New ActiveCellEditor(Table)
                Return _activeEditor
            End Get
        End Property

#Region "Rows"
        ''' <summary>Whether the grid shows the rows yet (it binds once it is on a form); until then
        ''' the rows are read from the data source in its own order.</summary>
        Private Function IsShown() As Boolean
            Return Table IsNot Nothing AndAlso (Table.Rows.Count > 0 OrElse SourceList().Count = 0)
        End Function

        Public Overrides ReadOnly Property RowCount As Integer
            Get
                If Not IsShown() Then Return SourceList().Count
                Return Table.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow)
            End Get
        End Property

        Friend ReadOnly Property DataRowCount As Integer
            Get
                Return SourceList().Count
            End Get
        End Property

        ''' <summary>The list behind the grid's DataSource (a DataTable gives its DataView).</summary>
        Protected Function SourceList() As IList
            If GridControl Is Nothing OrElse GridControl.DataSource Is Nothing Then Return New ArrayList()
            Dim l = DevExpress.Utils.DataSourceHelper.GetList(GridControl.DataSource, GridControl.DataMember)
            Return If(TryCast(l, IList), New ArrayList())
        End Function

        Public Function IsValidRowHandle(ByVal rowHandle As Integer) As Boolean
            Return rowHandle >= 0 AndAlso rowHandle < RowCount
        End Function

        ''' <summary>The row object (a DataRowView for a DataTable) at a handle.</summary>
        Public Overridable Function GetRow(ByVal rowHandle As Integer) As Object
            If Not IsValidRowHandle(rowHandle) Then Return Nothing
            If Not IsShown() Then Return SourceList()(rowHandle)
            Return Table.Rows(rowHandle).DataBoundItem
        End Function

        Public Function GetDataRow(ByVal rowHandle As Integer) As DataRow
            Dim r = GetRow(rowHandle)
            If TypeOf r Is DataRowView Then Return DirectCast(r, DataRowView).Row
            Return TryCast(r, DataRow)
        End Function

        Public Function GetFocusedRow() As Object
            Return GetRow(FocusedRowHandle)
        End Function

        Public Function GetFocusedDataRow() As DataRow
            Return GetDataRow(FocusedRowHandle)
        End Function

        Public Function GetDataSourceRowIndex(ByVal rowHandle As Integer) As Integer
            Dim r = GetRow(rowHandle)
            If r Is Nothing Then Return InvalidRowHandle
            If TypeOf r Is DataRowView Then
                Dim drv = DirectCast(r, DataRowView)
                Return drv.Row.Table.Rows.IndexOf(drv.Row)
            End If
            Return SourceList().IndexOf(r)
        End Function

        Public Function GetFocusedDataSourceRowIndex() As Integer
            Return GetDataSourceRowIndex(FocusedRowHandle)
        End Function

        ''' <summary>The handle of the row at a data-source index.</summary>
        Public Function GetRowHandle(ByVal dataSourceIndex As Integer) As Integer
            For h = 0 To RowCount - 1
                If GetDataSourceRowIndex(h) = dataSourceIndex Then Return h
            Next
            Return InvalidRowHandle
        End Function

        ''' <summary>The handle of the row whose object is the given one.</summary>
        Public Function FindRow(ByVal row As Object) As Integer
            For h = 0 To RowCount - 1
                Dim r = GetRow(h)
                If Object.Equals(r, row) OrElse (TypeOf r Is DataRowView AndAlso Object.Equals(DirectCast(r, DataRowView).Row, row)) Then Return h
            Next
            Return InvalidRowHandle
        End Function

        Public Overridable Function IsGroupRow(ByVal rowHandle As Integer) As Boolean
            ' The stand-in shows no group rows: every handle is a data row.
            Return False
        End Function

        Public Property FocusedRowHandle As Integer
            Get
                If Not IsShown() Then Return If(RowCount > 0, 0, InvalidRowHandle)
                If Table.CurrentCell Is Nothing Then Return InvalidRowHandle
                Return Table.CurrentCell.RowIndex
            End Get
            Set(value As Integer)
                If Table Is Nothing OrElse Not IsValidRowHandle(value) Then Return
                Dim col = If(Table.CurrentCell Is Nothing, FirstVisibleColumnIndex(), Table.CurrentCell.ColumnIndex)
                If col >= 0 Then Table.CurrentCell = Table.Rows(value).Cells(col)
            End Set
        End Property

        Private Function FirstVisibleColumnIndex() As Integer
            Dim c = Table.Columns.Cast(Of DataGridViewColumn)().Where(Function(x) x.Visible).OrderBy(Function(x) x.DisplayIndex).FirstOrDefault()
            Return If(c Is Nothing, -1, c.Index)
        End Function

        Public Sub MoveBy(ByVal delta As Integer)
            If RowCount = 0 Then Return
            Dim h = If(FocusedRowHandle = InvalidRowHandle, 0, FocusedRowHandle + delta)
            FocusedRowHandle = Math.Max(0, Math.Min(RowCount - 1, h))
        End Sub

        Public Sub MoveFirst()
            FocusedRowHandle = 0
        End Sub

        Public Sub MoveLast()
            FocusedRowHandle = RowCount - 1
        End Sub

        Public Sub MoveNext()
            MoveBy(1)
        End Sub

        Public Sub MovePrev()
            MoveBy(-1)
        End Sub
#End Region

#Region "Cell values"
        Private Function FieldOf(ByVal column As Object) As String
            If TypeOf column Is GridColumn Then Return DirectCast(column, GridColumn).FieldName
            Return Convert.ToString(column)
        End Function

        Private Function IsUnbound(ByVal field As String) As Boolean
            Dim c = Columns.ColumnByFieldName(field)
            Return c IsNot Nothing AndAlso c.UnboundType <> UnboundColumnType.Bound
        End Function

        ''' <summary>The value of a field (or column) in a row: read from the row object, or from the
        ''' values kept for unbound columns.</summary>
        Public Function GetRowCellValue(ByVal rowHandle As Integer, ByVal column As Object) As Object
            Dim row = GetRow(rowHandle)
            If row Is Nothing Then Return Nothing
            Dim field = FieldOf(column)
            If IsUnbound(field) Then
                Dim values As Dictionary(Of String, Object) = Nothing
                Dim v As Object = Nothing
                If _unbound.TryGetValue(RowKey(row), values) AndAlso values.TryGetValue(field, v) Then Return v
                ' An expression that is a text literal ('...') gives that text.
                Dim Expression As String = Columns.ColumnByFieldName(field).UnboundExpression
                If Expression.Length > 1 AndAlso Expression.StartsWith("'") AndAlso Expression.EndsWith("'") Then Return Expression.Substring(1, Expression.Length - 2)
                ' In this stub, any other expression gives Nothing here, for example "[Price] *
                ' [Qty]". DevExpress evaluates the whole expression language against the row's
                ' fields.
                Return Nothing
            End If
            If TypeOf row Is DataRowView Then
                Dim drv = DirectCast(row, DataRowView)
                If drv.Row.Table.Columns.Contains(field) Then Return drv(field)
                Return Nothing
            End If
            Dim p = TypeDescriptor.GetProperties(row).Find(field, True)
            Return If(p Is Nothing, Nothing, p.GetValue(row))
        End Function

        Public Function GetRowCellDisplayText(ByVal rowHandle As Integer, ByVal column As Object) As String
            Dim v = GetRowCellValue(rowHandle, column)
            Dim c = If(TypeOf column Is GridColumn, DirectCast(column, GridColumn), Columns.ColumnByFieldName(FieldOf(column)))
            If c IsNot Nothing AndAlso c.ColumnEdit IsNot Nothing Then Return c.ColumnEdit.GetDisplayText(v)
            If c IsNot Nothing Then Return c.DisplayFormat.GetDisplayText(v)
            Return If(v Is Nothing OrElse IsDBNull(v), "", v.ToString())
        End Function

        Public Sub SetRowCellValue(ByVal rowHandle As Integer, ByVal column As Object, ByVal value As Object)
            Dim row = GetRow(rowHandle)
            If row Is Nothing Then Return
            Dim field = FieldOf(column)
            If IsUnbound(field) Then
                Dim key = RowKey(row)
                If Not _unbound.ContainsKey(key) Then _unbound(key) = New Dictionary(Of String, Object)
                _unbound(key)(field) = value
            ElseIf TypeOf row Is DataRowView Then
                Dim drv = DirectCast(row, DataRowView)
                drv(field) = If(value, DBNull.Value)
                drv.EndEdit()
            Else
                Dim p = TypeDescriptor.GetProperties(row).Find(field, True)
                If p IsNot Nothing Then p.SetValue(row, value)
            End If
            If IsShown() Then
                Dim col = Table.Columns.Cast(Of DataGridViewColumn)().FirstOrDefault(Function(c) TypeOf c.Tag Is GridColumn AndAlso String.Equals(DirectCast(c.Tag, GridColumn).FieldName, field, StringComparison.OrdinalIgnoreCase))
                If col IsNot Nothing AndAlso col.DataPropertyName = "" Then Table.Rows(rowHandle).Cells(col.Index).Value = value
                Table.InvalidateRow(rowHandle)
            End If
            RaiseEvent CellValueChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Keeps a value typed into an unbound column's cell.</summary>
        Friend Sub KeepUnboundValue(ByVal rowHandle As Integer, ByVal column As GridColumn, ByVal value As Object)
            Dim row = GetRow(rowHandle)
            If row Is Nothing Then Return
            Dim key = RowKey(row)
            If Not _unbound.ContainsKey(key) Then _unbound(key) = New Dictionary(Of String, Object)
            _unbound(key)(column.FieldName) = value
            RaiseEvent CellValueChanged(Me, EventArgs.Empty)
        End Sub

        Private Shared Function RowKey(ByVal row As Object) As Object
            Return If(TypeOf row Is DataRowView, DirectCast(row, DataRowView).Row, row)
        End Function

        Public Function GetFocusedRowCellValue(ByVal column As Object) As Object
            Return GetRowCellValue(FocusedRowHandle, column)
        End Function

        Public Function GetFocusedRowCellDisplayText(ByVal column As Object) As String
            Return GetRowCellDisplayText(FocusedRowHandle, column)
        End Function

        Public Sub SetFocusedRowCellValue(ByVal column As Object, ByVal value As Object)
            SetRowCellValue(FocusedRowHandle, column, value)
        End Sub

        Public Function GetFocusedValue() As Object
            If Table Is Nothing OrElse Table.CurrentCell Is Nothing Then Return Nothing
            Return Table.CurrentCell.Value
        End Function
#End Region

#Region "Selection"
        Public Overridable Function GetSelectedRows() As Integer()
            If Table Is Nothing Then Return New Integer() {}
            Dim rowHandles = Table.SelectedRows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Index).ToList()
            If rowHandles.Count = 0 AndAlso Table.CurrentCell IsNot Nothing AndAlso Not Table.Rows(Table.CurrentCell.RowIndex).IsNewRow Then
                rowHandles.Add(Table.CurrentCell.RowIndex)
            End If
            rowHandles.Sort()
            Return rowHandles.ToArray()
        End Function

        Public Function IsRowSelected(ByVal rowHandle As Integer) As Boolean
            Return GetSelectedRows().Contains(rowHandle)
        End Function

        Public Sub SelectRow(ByVal rowHandle As Integer)
            If Table IsNot Nothing AndAlso IsValidRowHandle(rowHandle) Then Table.Rows(rowHandle).Selected = True
        End Sub

        Public Sub UnselectRow(ByVal rowHandle As Integer)
            If Table IsNot Nothing AndAlso IsValidRowHandle(rowHandle) Then Table.Rows(rowHandle).Selected = False
        End Sub

        Public Sub ClearSelection()
            If Table IsNot Nothing Then Table.ClearSelection()
        End Sub

        Public Sub SelectAll()
            If Table IsNot Nothing Then Table.SelectAll()
        End Sub

        Public Sub InvertRowSelection(ByVal rowHandle As Integer)
            If Table IsNot Nothing AndAlso IsValidRowHandle(rowHandle) Then Table.Rows(rowHandle).Selected = Not Table.Rows(rowHandle).Selected
        End Sub

        ''' <summary>Puts the kept values of unbound columns into the grid's cells.</summary>
        Friend Sub FillUnboundCells()
            If Not IsShown() Then Return
            For Each col In Table.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.DataPropertyName = "" AndAlso TypeOf c.Tag Is GridColumn)
                Dim gc = DirectCast(col.Tag, GridColumn)
                If gc.UnboundType = UnboundColumnType.Bound Then Continue For
                For Each row As DataGridViewRow In Table.Rows
                    If Not row.IsNewRow Then row.Cells(col.Index).Value = GetRowCellValue(row.Index, gc)
                Next
            Next
        End Sub

        Friend Sub RaiseSelectionChanged()
            RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs(DevExpress.Data.CollectionChangeAction.Refresh, FocusedRowHandle))
        End Sub

        Friend Sub RaiseFocusedRowChanged()
            RaiseEvent FocusedRowChanged(Me, EventArgs.Empty)
        End Sub

        Friend Sub RaiseShownEditor()
            RaiseEvent ShownEditor(Me, EventArgs.Empty)
        End Sub
#End Region

#Region "Columns on the grid"
        Friend Sub OnColumnChanged(ByVal column As GridColumn)
            If Grid IsNot Nothing AndAlso Not IsAutoPopulating AndAlso Not IsUpdating Then Grid.BuildColumns()
        End Sub

        Public Sub PopulateColumns()
            IsAutoPopulating = True
            Try
                Dim props = DevExpress.Utils.DataSourceHelper.GetItemProperties(GridControl.DataSource, GridControl.DataMember)
                Dim i = 0
                For Each p As PropertyDescriptor In props
                    If Columns.ColumnByFieldName(p.Name) Is Nothing Then
                        Columns.Add(New GridColumn With {.FieldName = p.Name, .Caption = p.DisplayName, .VisibleIndex = i})
                        i += 1
                    End If
                Next
            Finally
                IsAutoPopulating = False
            End Try
        End Sub

        Friend Overrides Sub Attach()
            If GridControl Is Nothing OrElse GridControl.DataSource Is Nothing Then Return
            If Columns.Count = 0 AndAlso OptionsBehavior.AutoPopulateColumns Then PopulateColumns()
        End Sub

        Friend Function GetBestWidth(ByVal column As GridColumn) As Integer
            Dim font = If(Grid Is Nothing, Control.DefaultFont, Grid.Font)
            Dim w = TextRenderer.MeasureText(column.GetCaption, font).Width + 16
            For h = 0 To RowCount - 1
                w = Math.Max(w, TextRenderer.MeasureText(GetRowCellDisplayText(h, column), font).Width + 10)
            Next
            Return w
        End Function

        Public Sub BestFitColumns()
            For Each c In VisibleColumns
                c.Width = GetBestWidth(c)
            Next
        End Sub

        Private Sub ApplySort()
            If Grid IsNot Nothing Then Grid.ApplySort()
        End Sub

        Public Sub ClearSorting()
            SortInfo.Clear()
            For Each c In Columns
                c.SortOrder = ColumnSortOrder.None
            Next
        End Sub
#End Region

#Region "Export and layout"
        Private Function ExportRows(ByVal asText As Boolean) As IEnumerable(Of Object())
            Dim cols = VisibleColumns.ToList()
            Dim rows As New List(Of Object())
            For h = 0 To RowCount - 1
                Dim handle = h
                rows.Add(cols.Select(Function(c) If(asText, CObj(GetRowCellDisplayText(handle, c)), GetRowCellValue(handle, c))).ToArray())
            Next
            Return rows
        End Function

        Public Sub ExportToXls(ByVal filePath As String)
            ExportToXls(filePath, New DevExpress.XtraPrinting.XlsExportOptions())
        End Sub

        Public Sub ExportToXls(ByVal filePath As String, ByVal options As DevExpress.XtraPrinting.XlsExportOptions)
            DevExpress.XtraPrinting.ExcelWriter.WriteXls(filePath, VisibleColumns.Select(Function(c) c.GetCaption).ToList(),
                                                         ExportRows(options IsNot Nothing AndAlso options.TextExportMode = DevExpress.XtraPrinting.TextExportMode.Text), options)
        End Sub

        Public Sub ExportToXlsx(ByVal filePath As String)
            ExportToXlsx(filePath, New DevExpress.XtraPrinting.XlsxExportOptions())
        End Sub

        Public Sub ExportToXlsx(ByVal filePath As String, ByVal options As DevExpress.XtraPrinting.XlsExportOptions)
            DevExpress.XtraPrinting.ExcelWriter.WriteXlsx(filePath, VisibleColumns.Select(Function(c) c.GetCaption).ToList(),
                                                          ExportRows(options IsNot Nothing AndAlso options.TextExportMode = DevExpress.XtraPrinting.TextExportMode.Text), options)
        End Sub

        ''' <summary>Writes the columns' field, caption, visibility, order, width and sort as XML.</summary>
        Public Sub SaveLayoutToStream(ByVal stream As IO.Stream)
            SaveLayoutToStream(stream, OptionsLayoutBase.FullLayout)
        End Sub

        ''' <summary>
        ''' The options argument is ignored in this stub, so the same column attributes are always
        ''' written. In DevExpress the OptionsLayoutBase passed in chooses which parts of the layout
        ''' are stored.
        ''' </summary>
        Public Sub SaveLayoutToStream(ByVal stream As IO.Stream, ByVal options As OptionsLayoutBase)
            Dim doc As New XElement("Layout",
                Columns.Select(Function(c) New XElement("Column",
                    New XAttribute("Name", c.Name), New XAttribute("FieldName", c.FieldName),
                    New XAttribute("VisibleIndex", c.VisibleIndex), New XAttribute("Width", c.Width),
                    New XAttribute("SortOrder", CInt(c.SortOrder)))))
            Dim bytes = Text.Encoding.UTF8.GetBytes(doc.ToString())
            stream.Write(bytes, 0, bytes.Length)
        End Sub

        Public Sub RestoreLayoutFromStream(ByVal stream As IO.Stream)
            RestoreLayoutFromStream(stream, OptionsLayoutBase.FullLayout)
        End Sub

        ''' <summary>
        ''' The options argument is ignored in this stub, so every saved column attribute is
        ''' applied. In DevExpress the layout options choose which stored parts are restored.
        ''' </summary>
        Public Sub RestoreLayoutFromStream(ByVal stream As IO.Stream, ByVal options As OptionsLayoutBase)
            Dim doc = XElement.Load(stream)
            For Each e In doc.Elements("Column")
                Dim c = Columns.FirstOrDefault(Function(x) x.Name <> "" AndAlso x.Name = CStr(e.Attribute("Name")))
                If c Is Nothing Then c = Columns.ColumnByFieldName(CStr(e.Attribute("FieldName")))
                If c Is Nothing Then Continue For
                c.VisibleIndex = CInt(e.Attribute("VisibleIndex"))
                c.Width = CInt(e.Attribute("Width"))
                c.SortOrder = CType(CInt(e.Attribute("SortOrder")), ColumnSortOrder)
            Next
        End Sub
#End Region
    End Class
End Namespace
