Namespace Common
Public Class GridCheckBoxRowSelector
    Protected m_view As DevExpress.XtraGrid.Views.Grid.GridView
    Public ReadOnly Property IsSelectedAll As Boolean
        Get
            ' Counts only cached data-row handles (group rows are never cached) against the
            ' visible data-row count, so rows hidden by filtering are not needed for "all".
            Return selection.Count = View.DataController.VisibleListSourceRowCount
        End Get
    End Property
    Public Property View() As DevExpress.XtraGrid.Views.Grid.GridView
        Get
            Return m_view
        End Get
        Set(ByVal value As DevExpress.XtraGrid.Views.Grid.GridView)
            ' Returns early for the same view so the SelectionChanged handler is not hooked twice;
            ' otherwise the old view is unhooked before the new one is configured, and assigning
            ' Nothing only detaches.
            If m_view Is value Then Return
            Detach()
            Attach(value)
        End Set
    End Property
    Public ReadOnly Property CheckMarkColumn() As DevExpress.XtraGrid.Columns.GridColumn
        Get
            Return checkedColumn
        End Get
    End Property
    ''' <summary>
    ''' Boxed row handles of selected data rows, rebuilt from the grid on each SelectionChanged;
    ''' positions here are the indexes used by GetSelectedRow and GetSelectedHandler.
    ''' </summary>
    Protected selection As ArrayList
    Public Sub New()
        selection = New ArrayList()
    End Sub
    Public Sub New(ByVal view As DevExpress.XtraGrid.Views.Grid.GridView)
        Me.New()
        ' Assigning through the property rather than the field runs Attach, which configures the
        ' view and hooks its event.
        Me.View = view
    End Sub
    Public ReadOnly Property SelectedCount() As Integer
        Get
            Return selection.Count
        End Get
    End Property
    Public Event CheckValueChanged(ByVal sender As Object, ByVal rowHandle As Integer)
    Public Function GetSelectedRow(ByVal index As Integer) As Object
        ' The index is a position in the cached list, not a row handle; the stored handle is
        ' unboxed and resolved to its data object.
        Return m_view.GetRow(CInt(selection(index)))
    End Function
    Public Function GetSelectedIndex(ByVal row As Object) As Integer
        Dim rowHandle As Integer = m_view.FindRow(row)
        ' Gives -1 when the row's handle is not in the cached list.
        Return selection.IndexOf(rowHandle)
    End Function
    Public Function GetSelectedHandler(ByVal index As Object) As Integer
        Return CInt(selection(CInt(index)))
    End Function
    Public Sub ClearSelection()
        m_view.ClearSelection()
    End Sub
    Public Sub SelectAll()
        m_view.SelectAll()
    End Sub
    Public Sub SelectGroup(ByVal rowHandle As Integer, ByVal [select] As Boolean)
        If m_view.IsGroupRow(rowHandle) Then
            ' Selecting skips rows already selected, while deselecting always calls UnselectRow;
            ' for example, select=True on a selected group row does nothing.
            If Not m_view.IsRowSelected(rowHandle) OrElse (Not [select]) Then
                If [select] Then
                    m_view.SelectRow(rowHandle)
                Else
                    m_view.UnselectRow(rowHandle)
                End If
            End If
        End If
    End Sub
    Public Sub SelectRow(ByVal rowHandle As Integer, ByVal [select] As Boolean)
        If Not m_view.IsRowSelected(rowHandle) OrElse (Not [select]) Then
            If [select] Then
                m_view.SelectRow(rowHandle)
            Else
                m_view.UnselectRow(rowHandle)
            End If
        End If
    End Sub
    Public Sub InvertRowSelection(ByVal rowHandle As Integer)
        m_view.InvertRowSelection(rowHandle)
    End Sub
    Public Function IsGroupRowSelected(ByVal rowHandle As Integer) As Boolean
        If m_view.IsGroupRow(rowHandle) Then
            Return m_view.IsRowSelected(rowHandle)
        Else
            Return False
        End If
    End Function
    Public Function IsGroupIndexSelected(ByVal index As Integer) As Boolean
        Return m_view.IsGroupRow(GetSelectedHandler(index))
    End Function
    Public Function IsRowSelected(ByVal rowHandle As Integer) As Boolean
        Return m_view.IsRowSelected(rowHandle)
    End Function
    Public Sub RemoveSelection(ByVal rowHandle As Integer)
        ' Edits only the cached list; the grid's own selection is unchanged, so the next
        ' SelectionChanged restores the handle if the row is still selected.
        If selection.Contains(rowHandle) Then selection.Remove(rowHandle)
    End Sub
    ''' <summary>
    ''' Re-entry guard: true while the cache is being rebuilt, so a nested SelectionChanged returns
    ''' without touching the list.
    ''' </summary>
    Private m_allowRaiseEvent As Boolean = False
    Protected Overridable Sub Attach(ByVal view As DevExpress.XtraGrid.Views.Grid.GridView)
        If view Is Nothing Then Return
        ' Turns on multi-selection with checkbox rows, plus select-all checkboxes in the column
        ' header and in group rows.
        view.OptionsSelection.MultiSelect = True
        view.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        view.OptionsSelection.ShowCheckBoxSelectorInColumnHeader = DevExpress.Utils.DefaultBoolean.True
        view.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.True
        view.Appearance.SelectedRow.BackColor = System.Drawing.SystemColors.Highlight
        view.Appearance.SelectedRow.ForeColor = System.Drawing.SystemColors.HighlightText
        Dim items = view.VisibleColumns
        ' Takes the first column visible at attach time whose Name is "ichecke", or Nothing when
        ' no visible column matches.
        checkedColumn = items.FirstOrDefault(Function(col) col.Name = "ichecke")
        m_view = view
        AddHandler m_view.SelectionChanged, AddressOf m_view_SelectionChanged
    End Sub
    Protected Overridable Sub Detach()
        If m_view Is Nothing Then Return
        RemoveHandler m_view.SelectionChanged, AddressOf m_view_SelectionChanged
        m_view = Nothing
    End Sub
    Private Sub m_view_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs)
        If m_allowRaiseEvent Then Return
        m_allowRaiseEvent = True
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        ' Clearing first makes the cache mirror the grid's current selection exactly rather than
        ' accumulate handles across events.
        selection.Clear()
        Dim rows As Integer() = view.GetSelectedRows()
        For Each rowHandle As Integer In rows
            ' Group rows are skipped so SelectedCount and IsSelectedAll reflect data rows only.
            If view.IsGroupRow(rowHandle) Then Continue For
            selection.Add(rowHandle)
        Next
        m_allowRaiseEvent = False
    End Sub
    Private checkedColumn As DevExpress.XtraGrid.Columns.GridColumn
End Class
End Namespace
