' Stand-in for smaller parts of DevExpress.Utils (the DevExpress WinForms suite is not served here):
' layout-saving options, the behaviour manager and format information.
Imports System.ComponentModel

Namespace DevExpress.Utils
    ''' <summary>Which parts of a layout SaveLayoutToStream writes.</summary>
    Public Class OptionsLayoutBase
        Public Shared ReadOnly Property FullLayout As New OptionsLayoutBase()
    End Class

    ''' <summary>How a value is shown as text.</summary>
    Public Class FormatInfo
        Public Property FormatString As String = ""
        Public Property FormatType As FormatType = FormatType.None

        Public Function GetDisplayText(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If FormatString <> "" AndAlso TypeOf value Is IFormattable Then
                Return DirectCast(value, IFormattable).ToString(FormatString, Nothing)
            End If
            Return value.ToString()
        End Function
    End Class
End Namespace

Namespace DevExpress.Utils.Behaviors
    ''' <summary>Holds behaviours attached to controls; the project only creates it.</summary>
    Public Class BehaviorManager
        Inherits Component
        Implements ISupportInitialize

        Public Sub New()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class
End Namespace

Namespace DevExpress.Images
    ''' <summary>Named images of the suite's image gallery. The gallery is not here: each name gets
    ''' one blank image of the size its name tells (16x16 unless it says 32x32).</summary>
    Public Class ImageResourceCache
        Public Shared ReadOnly Property [Default] As New ImageResourceCache()
        Private ReadOnly _cache As New Dictionary(Of String, Image)(StringComparer.OrdinalIgnoreCase)

        Public Function GetImage(ByVal name As String) As Image
            If name Is Nothing Then Return Nothing
            SyncLock _cache
                Dim img As Image = Nothing
                If Not _cache.TryGetValue(name, img) Then
                    Dim side = If(name.Contains("32x32"), 32, 16)
                    img = New Bitmap(side, side)
                    _cache(name) = img
                End If
                Return img
            End SyncLock
        End Function
    End Class
End Namespace

Namespace DevExpress.Data
    Public Enum ColumnSortOrder
        None
        Ascending
        Descending
    End Enum

    Public Enum SummaryItemType
        Sum
        Min
        Max
        Count
        Average
        [Custom]
        None
    End Enum

    Public Enum UnboundColumnType
        Bound
        [Integer]
        [Decimal]
        [DateTime]
        [String]
        [Boolean]
        [Object]
    End Enum

    Public Enum CollectionChangeAction
        Add
        Remove
        Refresh
    End Enum

    Public Class SelectionChangedEventArgs
        Inherits EventArgs

        Public Sub New(ByVal action As CollectionChangeAction, ByVal controllerRow As Integer)
            Me.Action = action
            Me.ControllerRow = controllerRow
        End Sub

        Public ReadOnly Property Action As CollectionChangeAction
        Public ReadOnly Property ControllerRow As Integer
    End Class

    Public Delegate Sub SelectionChangedEventHandler(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)
End Namespace

Namespace DevExpress.Export
    Public Enum ExportType
        [Default]
        DataAware
        WYSIWYG
    End Enum
End Namespace
