' Stand-in for DevExpress.XtraVerticalGrid (the DevExpress WinForms suite is not served here): a grid
' with one row per field (caption and value); category rows head their child rows.
Imports System.ComponentModel
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraVerticalGrid.Rows

Namespace DevExpress.XtraVerticalGrid.Rows
    Public Class RowProperties
        Public Property Caption As String = ""
        Public Property FieldName As String = ""
        Public Property Value As Object
        Public Property AllowEdit As Boolean = True
        Public Property RowEdit As RepositoryItem
        Public Property [ReadOnly] As Boolean
    End Class

    Public Class BaseRow
        Public Sub New()
            ChildRows = New VGridRows()
        End Sub

        Public ReadOnly Property Properties As New RowProperties()
        Public ReadOnly Property ChildRows As VGridRows
        Public Property Name As String = ""
        Public Property Visible As Boolean = True
        Public Property Expanded As Boolean = True
    End Class

    Public Class EditorRow
        Inherits BaseRow

        Public Sub New()
        End Sub

        Public Sub New(ByVal fieldName As String)
            Properties.FieldName = fieldName
            Properties.Caption = fieldName
        End Sub
    End Class

    Public Class CategoryRow
        Inherits BaseRow

        Public Sub New()
        End Sub

        Public Sub New(ByVal caption As String)
            Properties.Caption = caption
        End Sub
    End Class

    Public Class VGridRows
        Inherits System.Collections.ObjectModel.Collection(Of BaseRow)

        Public Event CollectionChanged As EventHandler

        Public Sub AddRange(ByVal rows As BaseRow())
            For Each r In rows
                Add(r)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BaseRow)
            MyBase.InsertItem(index, item)
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraVerticalGrid
    Public Class VGridControl
        Inherits DataGridView

        Private _recordWidth As Integer = 100

        Public Sub New()
            Rows = New VGridRows()
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            RowHeadersVisible = False
            ColumnHeadersVisible = False
            SelectionMode = DataGridViewSelectionMode.CellSelect
            Columns.Add(New DataGridViewTextBoxColumn() With {.Name = "Caption", .ReadOnly = True, .Width = 150})
            Columns.Add(New DataGridViewTextBoxColumn() With {.Name = "Value", .AutoSizeMode = DataGridViewAutoSizeColumnMode.None, .Width = _recordWidth})
            Columns("Caption").DefaultCellStyle.BackColor = SystemColors.Control
            Columns("Value").DefaultCellStyle.WrapMode = DataGridViewTriState.True
            AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            AddHandler Rows.CollectionChanged, Sub(s, e) ShowRows()
        End Sub

        Public Shadows ReadOnly Property Rows As VGridRows
        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection()

        ''' <summary>The width of the value column.</summary>
        Public Property RecordWidth As Integer
            Get
                Return _recordWidth
            End Get
            Set(value As Integer)
                _recordWidth = value
                Columns("Value").Width = value
            End Set
        End Property

        ''' <summary>Sizes the caption and value columns to their contents.</summary>
        Public Sub BestFit()
            Columns("Caption").Width = Columns("Caption").GetPreferredWidth(DataGridViewAutoSizeColumnMode.AllCells, True)
            Dim w = Columns("Value").GetPreferredWidth(DataGridViewAutoSizeColumnMode.AllCells, True)
            RecordWidth = Math.Min(Math.Max(w, 60), Math.Max(60, ClientSize.Width - Columns("Caption").Width - 4))
        End Sub

        ''' <summary>Shows every visible row: categories bold across, editor rows as caption and value.</summary>
        Private Sub ShowRows()
            MyBase.Rows.Clear()
            For Each r In Rows
                AddRow(r, 0)
            Next
        End Sub

        Private Sub AddRow(ByVal r As BaseRow, ByVal level As Integer)
            If Not r.Visible Then Return
            Dim indent = New String(" "c, level * 3)
            ' Editor rows show their value as plain text here, unlike DevExpress, which draws and
            ' edits each row with the editor its RowEdit gives.
            Dim i = MyBase.Rows.Add(indent & r.Properties.Caption, If(TypeOf r Is CategoryRow, "", DisplayText(r)))
            Dim row = MyBase.Rows(i)
            row.Tag = r
            If TypeOf r Is CategoryRow Then
                row.DefaultCellStyle.Font = New Font(Font, FontStyle.Bold)
                row.DefaultCellStyle.BackColor = SystemColors.ControlLight
                row.ReadOnly = True
            Else
                row.Cells(1).ReadOnly = Not r.Properties.AllowEdit OrElse r.Properties.ReadOnly OrElse (r.Properties.RowEdit IsNot Nothing AndAlso r.Properties.RowEdit.ReadOnly)
                If TypeOf r.Properties.RowEdit Is RepositoryItemHyperLinkEdit Then row.Cells(1).Style.ForeColor = Color.Blue
            End If
            AddHandler r.ChildRows.CollectionChanged, Sub(s, e) ShowRows()
            ' This stub gives the user no way to expand or collapse a category, unlike DevExpress;
            ' Expanded is read only when the rows are redrawn.
            If r.Expanded Then
                For Each c In r.ChildRows
                    AddRow(c, level + 1)
                Next
            End If
        End Sub

        Private Shared Function DisplayText(ByVal r As BaseRow) As String
            If r.Properties.RowEdit IsNot Nothing Then Return r.Properties.RowEdit.GetDisplayText(r.Properties.Value)
            Return If(r.Properties.Value Is Nothing OrElse IsDBNull(r.Properties.Value), "", r.Properties.Value.ToString())
        End Function

        Protected Overrides Sub OnCellEndEdit(e As DataGridViewCellEventArgs)
            MyBase.OnCellEndEdit(e)
            Dim r = TryCast(MyBase.Rows(e.RowIndex).Tag, BaseRow)
            ' Value takes whatever the text cell holds after the edit, not a value of the type
            ' that the row's DevExpress editor would keep.
            If r IsNot Nothing AndAlso e.ColumnIndex = 1 Then r.Properties.Value = MyBase.Rows(e.RowIndex).Cells(1).Value
        End Sub

        Protected Overrides Sub OnCellContentClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellContentClick(e)
            If e.RowIndex < 0 Then Return
            Dim r = TryCast(MyBase.Rows(e.RowIndex).Tag, BaseRow)
            If r IsNot Nothing AndAlso e.ColumnIndex = 1 AndAlso r.Properties.RowEdit IsNot Nothing Then r.Properties.RowEdit.RaiseClick(Me)
        End Sub
    End Class
End Namespace
