' Stand-in for DevExpress.XtraGrid.Columns (the DevExpress WinForms suite is not served here): grid
' columns, their options and summaries.
Imports System.ComponentModel
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid.Columns
    Public Class OptionsColumn
        Public Property AllowEdit As Boolean = True
        Public Property AllowFocus As Boolean = True
        Public Property [ReadOnly] As Boolean
        Public Property AllowSort As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowGroup As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowMove As Boolean = True
        Public Property AllowShowHide As Boolean = True
        Public Property ShowInCustomizationForm As Boolean = True
        Public Property AllowSize As Boolean = True
    End Class

    Public Class OptionsColumnFilter
        Public Property AllowAutoFilter As Boolean = True
        Public Property AllowFilter As Boolean = True
    End Class

    ''' <summary>One column of a view: the field it shows and how.</summary>
    Public Class GridColumn
        Inherits Component

        Private _fieldName As String = ""
        Private _caption As String = ""
        Private _visibleIndex As Integer = -1
        Private _visible As Boolean
        Private _width As Integer = 75
        Private _sortOrder As ColumnSortOrder = ColumnSortOrder.None
        Private _columnEdit As RepositoryItem

        Public Sub New()
        End Sub

        Public Property View As ColumnView
        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property ToolTip As String = ""
        Public Property UnboundType As UnboundColumnType = UnboundColumnType.Bound
        Public Property UnboundExpression As String = ""
        Public Property CustomizationCaption As String = ""
        Public ReadOnly Property DisplayFormat As New FormatInfo()
        Public ReadOnly Property AppearanceCell As New AppearanceObject()
        Public ReadOnly Property AppearanceHeader As New AppearanceObject()
        Public ReadOnly Property OptionsColumn As New OptionsColumn()
        Public ReadOnly Property OptionsFilter As New OptionsColumnFilter()
        ''' <summary>
        ''' No code in this stub reads this collection, so no summary is ever shown under the
        ''' column. DevExpress shows column summaries in the view footer once the footer is turned
        ''' on.
        ''' </summary>
        Public ReadOnly Property Summary As New GridColumnSummaryItemCollection()

        Public Property FieldName As String
            Get
                Return _fieldName
            End Get
            Set(value As String)
                _fieldName = If(value, "")
                Changed()
            End Set
        End Property

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                Changed()
            End Set
        End Property

        ''' <summary>The caption shown in the header (the field name when no caption is set).</summary>
        Public ReadOnly Property GetCaption As String
            Get
                Return If(_caption <> "", _caption, _fieldName)
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                If value = _visible Then Return
                _visible = value
                If value AndAlso _visibleIndex < 0 Then
                    _visibleIndex = If(View Is Nothing, 0, View.Columns.Where(Function(c) c.Visible AndAlso c IsNot Me).Count())
                ElseIf Not value Then
                    _visibleIndex = -1
                End If
                Changed()
            End Set
        End Property

        Public Property VisibleIndex As Integer
            Get
                Return _visibleIndex
            End Get
            Set(value As Integer)
                _visibleIndex = value
                _visible = value >= 0
                Changed()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                Changed()
            End Set
        End Property

        Public Property SortOrder As ColumnSortOrder
            Get
                Return _sortOrder
            End Get
            Set(value As ColumnSortOrder)
                _sortOrder = value
                Changed()
            End Set
        End Property

        Public Property ColumnEdit As RepositoryItem
            Get
                Return _columnEdit
            End Get
            Set(value As RepositoryItem)
                _columnEdit = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property AbsoluteIndex As Integer
            Get
                Return If(View Is Nothing, -1, View.Columns.IndexOf(Me))
            End Get
        End Property

        ''' <summary>The width that shows the caption and every cell of the column.</summary>
        Public Function GetBestWidth() As Integer
            If View Is Nothing Then Return _width
            Return View.GetBestWidth(Me)
        End Function

        Public Sub BestFit()
            Width = GetBestWidth()
        End Sub

        Protected Sub Changed()
            If View IsNot Nothing Then View.OnColumnChanged(Me)
        End Sub

        Public Overrides Function ToString() As String
            Return GetCaption
        End Function
    End Class

    Public Class GridColumnCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridColumn)

        Private ReadOnly _view As ColumnView

        Public Sub New(ByVal view As ColumnView)
            _view = view
        End Sub

        Public Sub AddRange(ByVal columns As GridColumn())
            For Each c In columns
                Add(c)
            Next
        End Sub

        Public Overloads Function AddField(ByVal fieldName As String) As GridColumn
            Dim c As New GridColumn With {.FieldName = fieldName}
            Add(c)
            Return c
        End Function

        Public Overloads Function Add() As GridColumn
            Dim c As New GridColumn()
            Add(c)
            Return c
        End Function

        Public Function ColumnByFieldName(ByVal fieldName As String) As GridColumn
            Return Me.FirstOrDefault(Function(c) String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function ColumnByName(ByVal name As String) As GridColumn
            Return Me.FirstOrDefault(Function(c) c.Name = name)
        End Function

        Default Public Overloads ReadOnly Property Item(ByVal fieldName As String) As GridColumn
            Get
                Return ColumnByFieldName(fieldName)
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As GridColumn)
            MyBase.InsertItem(index, item)
            item.View = _view
            If item.Visible = False AndAlso item.VisibleIndex < 0 AndAlso _view IsNot Nothing AndAlso _view.IsAutoPopulating Then item.Visible = True
            If _view IsNot Nothing Then _view.OnColumnChanged(item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim c = Me(index)
            MyBase.RemoveItem(index)
            c.View = Nothing
            If _view IsNot Nothing Then _view.OnColumnChanged(Nothing)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If _view IsNot Nothing Then _view.OnColumnChanged(Nothing)
        End Sub
    End Class

    Public Class GridColumnSortInfo
        Public Sub New(ByVal column As GridColumn, ByVal sortOrder As ColumnSortOrder)
            Me.Column = column
            Me.SortOrder = sortOrder
        End Sub

        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property SortOrder As ColumnSortOrder
    End Class

    Public Class GridColumnSortInfoCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridColumnSortInfo)

        Public Event CollectionChanged As EventHandler

        Public Sub AddRange(ByVal items As GridColumnSortInfo())
            For Each i In items
                Add(i)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As GridColumnSortInfo)
            MyBase.InsertItem(index, item)
            If item.Column IsNot Nothing Then item.Column.SortOrder = item.SortOrder
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid
    ''' <summary>A summary over a column: count, sum, average, min or max of its values.</summary>
    Public Class GridSummaryItem
        Public Sub New()
        End Sub

        Public Sub New(ByVal summaryType As SummaryItemType, ByVal fieldName As String, ByVal displayFormat As String)
            Me.SummaryType = summaryType
            Me.FieldName = fieldName
            Me.DisplayFormat = displayFormat
        End Sub

        Public Property SummaryType As SummaryItemType = SummaryItemType.None
        Public Property FieldName As String = ""
        Public Property DisplayFormat As String = ""
        Public Property Tag As Object

        ''' <summary>Works the summary out over the given values.</summary>
        Public Function Calculate(ByVal values As IEnumerable(Of Object)) As Object
            Dim present = values.Where(Function(v) v IsNot Nothing AndAlso Not IsDBNull(v)).ToList()
            Select Case SummaryType
                Case SummaryItemType.Count : Return values.Count()
                Case SummaryItemType.Sum : Return present.Sum(Function(v) Convert.ToDecimal(v))
                Case SummaryItemType.Average : Return If(present.Count = 0, CObj(Nothing), present.Average(Function(v) Convert.ToDecimal(v)))
                Case SummaryItemType.Min : Return If(present.Count = 0, Nothing, present.Min())
                Case SummaryItemType.Max : Return If(present.Count = 0, Nothing, present.Max())
                Case Else : Return Nothing
            End Select
        End Function

        Public Function GetDisplayText(ByVal value As Object) As String
            If DisplayFormat = "" Then Return If(value Is Nothing, "", value.ToString())
            Return String.Format(DisplayFormat, value)
        End Function
    End Class

    Public Class GridColumnSummaryItem
        Inherits GridSummaryItem

        Public Sub New()
        End Sub

        Public Sub New(ByVal summaryType As SummaryItemType, ByVal fieldName As String, ByVal displayFormat As String)
            MyBase.New(summaryType, fieldName, displayFormat)
        End Sub
    End Class

    Public Class GridGroupSummaryItem
        Inherits GridSummaryItem

        Public Sub New()
        End Sub

        Public Sub New(ByVal summaryType As SummaryItemType, ByVal fieldName As String, ByVal showInGroupColumnFooter As Columns.GridColumn, ByVal displayFormat As String)
            MyBase.New(summaryType, fieldName, displayFormat)
            Me.ShowInGroupColumnFooter = showInGroupColumnFooter
        End Sub

        Public Property ShowInGroupColumnFooter As Columns.GridColumn
    End Class

    Public Class GridSummaryItemCollection(Of T As GridSummaryItem)
        Inherits System.Collections.ObjectModel.Collection(Of T)

        Public Sub AddRange(ByVal items As T())
            For Each i In items
                Add(i)
            Next
        End Sub
    End Class

    Public Class GridColumnSummaryItemCollection
        Inherits GridSummaryItemCollection(Of GridSummaryItem)
    End Class

    Public Class GridGroupSummaryItemCollection
        Inherits GridSummaryItemCollection(Of GridSummaryItem)
    End Class
End Namespace
