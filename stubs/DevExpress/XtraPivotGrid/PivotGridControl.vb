' Stand-in for DevExpress.XtraPivotGrid (the DevExpress WinForms suite is not served here): the
' stand-in shows the data source's rows with one column per field, and exports them.
Imports System.ComponentModel

Namespace DevExpress.XtraPivotGrid
    ''' <summary>
    ''' Field definitions drive a plain DataGridView here instead of a pivot grid. Adding a field,
    ''' changing a field's Width or setting DataSource rebuilds the columns, ordered by Area and
    ''' then AreaIndex, with hidden fields left out, and each export passes the column captions and
    ''' cell values to ExcelWriter. Unlike the suite's pivot grid, nothing is grouped or summed, and
    ''' DataArea and FilterArea fields appear as ordinary columns of raw row values.
    ''' </summary>
    Public Enum PivotArea
        RowArea
        ColumnArea
        FilterArea
        DataArea
    End Enum

    Public Class PivotGridField
        Inherits Component

        Private _width As Integer = 100

        Public Sub New()
        End Sub

        Public Sub New(ByVal fieldName As String, ByVal area As PivotArea)
            Me.FieldName = fieldName
            Me.Area = area
        End Sub

        Public Property FieldName As String = ""
        Public Property Caption As String = ""
        Public Property Name As String = ""
        Public Property Area As PivotArea = PivotArea.RowArea
        Public Property AreaIndex As Integer
        Public Property Visible As Boolean = True
        Friend Property Owner As PivotGridControl

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                If Owner IsNot Nothing Then Owner.ShowFields()
            End Set
        End Property

        Public ReadOnly Property DisplayCaption As String
            Get
                Return If(Caption <> "", Caption, FieldName)
            End Get
        End Property

        ''' <summary>Sets the width that shows the caption and every value of the field.</summary>
        Public Sub BestFit()
            If Owner Is Nothing Then Return
            Width = Owner.BestWidth(Me)
        End Sub
    End Class

    Public Class PivotGridFieldCollection
        Inherits System.Collections.ObjectModel.Collection(Of PivotGridField)

        Private ReadOnly _owner As PivotGridControl

        Friend Sub New(ByVal owner As PivotGridControl)
            _owner = owner
        End Sub

        Public Sub AddRange(ByVal fields As PivotGridField())
            For Each f In fields
                Add(f)
            Next
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal fieldName As String) As PivotGridField
            Get
                Return Me.FirstOrDefault(Function(f) f.FieldName = fieldName)
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As PivotGridField)
            MyBase.InsertItem(index, item)
            item.Owner = _owner
            _owner.ShowFields()
        End Sub
    End Class

    Public Class PivotGridControl
        Inherits DataGridView

        Public Sub New()
            Fields = New PivotGridFieldCollection(Me)
            AutoGenerateColumns = False
            AllowUserToAddRows = False
            [ReadOnly] = True
        End Sub

        Public ReadOnly Property Fields As PivotGridFieldCollection

        Public Shadows Property DataSource As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(value As Object)
                MyBase.DataSource = value
                ShowFields()
            End Set
        End Property

        Friend Sub ShowFields()
            Columns.Clear()
            For Each f In Fields.Where(Function(x) x.Visible).OrderBy(Function(x) CInt(x.Area)).ThenBy(Function(x) x.AreaIndex)
                Columns.Add(New DataGridViewTextBoxColumn() With {.HeaderText = f.DisplayCaption, .DataPropertyName = f.FieldName, .Width = Math.Max(20, f.Width), .Tag = f})
            Next
        End Sub

        Friend Function BestWidth(ByVal f As PivotGridField) As Integer
            Dim col = Columns.Cast(Of DataGridViewColumn)().FirstOrDefault(Function(c) c.Tag Is f)
            If col Is Nothing Then Return f.Width
            Return col.GetPreferredWidth(DataGridViewAutoSizeColumnMode.AllCells, True)
        End Function

        Private Function Captions() As List(Of String)
            Return Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText).ToList()
        End Function

        Private Function Values() As List(Of Object())
            Return MyBase.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                Select(Function(r) r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value).ToArray()).ToList()
        End Function

        Public Sub ExportToXls(ByVal filePath As String)
            DevExpress.XtraPrinting.ExcelWriter.WriteXls(filePath, Captions(), Values(), Nothing)
        End Sub

        Public Sub ExportToXls(ByVal filePath As String, ByVal options As DevExpress.XtraPrinting.XlsExportOptions)
            DevExpress.XtraPrinting.ExcelWriter.WriteXls(filePath, Captions(), Values(), options)
        End Sub

        Public Sub ExportToXlsx(ByVal filePath As String)
            DevExpress.XtraPrinting.ExcelWriter.WriteXlsx(filePath, Captions(), Values(), Nothing)
        End Sub

        Public Sub ExportToXlsx(ByVal filePath As String, ByVal options As DevExpress.XtraPrinting.XlsExportOptions)
            DevExpress.XtraPrinting.ExcelWriter.WriteXlsx(filePath, Captions(), Values(), options)
        End Sub
    End Class
End Namespace
