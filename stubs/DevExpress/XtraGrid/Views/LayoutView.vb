' Stand-in for DevExpress.XtraGrid.Views.Layout (the DevExpress WinForms suite is not served here):
' the card-layout view, its card template, fields and options. The stand-in shows its cards as the
' rows of the grid; the fields say which columns each card shows.
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraLayout

Namespace DevExpress.XtraGrid.Views.Base
    Public Enum GridAnimationType
        [Default]
        AnimateAllContent
        AnimateFocusedItem
        NeverAnimate
    End Enum
End Namespace

Namespace DevExpress.XtraGrid.Views.Layout
    Public Enum LayoutViewMode
        SingleRecord
        Row
        Column
        MultiRow
        MultiColumn
        Carousel
    End Enum

    Public Enum FieldTextAlignMode
        AlignInGroups
        AlignGlobal
        AutoSize
        CustomSize
    End Enum

    Public Enum ScrollBarOrientation
        [Default]
        Horizontal
        Vertical
    End Enum


    Public Enum SortFilterButtonShowMode
        [Default]
        Nowhere
        InFieldCaption
        InFieldValue
    End Enum

    Public Class LayoutViewOptionsView
        Public Property ShowCardCaption As Boolean = True
        Public Property ShowHeaderPanel As Boolean = True
        Public Property ViewMode As LayoutViewMode = LayoutViewMode.SingleRecord
        Public Property AnimationType As DevExpress.XtraGrid.Views.Base.GridAnimationType = DevExpress.XtraGrid.Views.Base.GridAnimationType.Default
        Public Property ShowCardExpandButton As Boolean = True
    End Class

    Public Class LayoutViewOptionsCustomization
        Public Property AllowFilter As Boolean = True
        Public Property AllowSort As Boolean = True
    End Class

    Public Class LayoutViewOptionsItemText
        Public Property AlignMode As FieldTextAlignMode = FieldTextAlignMode.AlignInGroups
        Public Property TextToControlDistance As Integer = 5
    End Class

    Public Class LayoutViewOptionsMultiRecordMode
        Public Property MaxCardColumns As Integer = -1
        Public Property MaxCardRows As Integer = -1
        Public Property MultiRowScrollBarOrientation As ScrollBarOrientation = ScrollBarOrientation.Default
    End Class

    Public Class LayoutViewFieldOptions
        Public Property SortFilterButtonShowMode As SortFilterButtonShowMode = SortFilterButtonShowMode.Default
    End Class

    ''' <summary>The place of a column on the card.</summary>
    Public Class LayoutViewField
        Inherits LayoutControlItem

        Public Property EditorPreferredWidth As Integer
        Public Property ColumnName As String = ""
    End Class

    ''' <summary>The card template: the group holding the fields.</summary>
    Public Class LayoutViewCard
        Inherits LayoutControlGroup

        Public Property ExpandButtonLocation As GroupElementLocation = GroupElementLocation.Default
        Public Property HeaderButtonsLocation As GroupElementLocation = GroupElementLocation.Default
    End Class

    Public Class LayoutView
        Inherits ColumnView

        Public Sub New()
        End Sub

        Public Sub New(ByVal grid As GridControl)
            GridControl = grid
        End Sub

        Public Property CardMinSize As Size
        Public Property TemplateCard As LayoutViewCard
        Public Property CardCaptionFormat As String = ""
        Public ReadOnly Property HiddenItems As New LayoutItemCollection()
        Public ReadOnly Property OptionsView As New LayoutViewOptionsView()
        Public ReadOnly Property OptionsCustomization As New LayoutViewOptionsCustomization()
        Public ReadOnly Property OptionsItemText As New LayoutViewOptionsItemText()
        Public ReadOnly Property OptionsMultiRecordMode As New LayoutViewOptionsMultiRecordMode()
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Columns
    Public Class LayoutViewColumn
        Inherits GridColumn

        Private _layoutViewField As DevExpress.XtraGrid.Views.Layout.LayoutViewField

        ''' <summary>The column's place on the card: a column whose field is on the card, not among the
        ''' view's hidden items, is shown.</summary>
        Public Property LayoutViewField As DevExpress.XtraGrid.Views.Layout.LayoutViewField
            Get
                Return _layoutViewField
            End Get
            Set(value As DevExpress.XtraGrid.Views.Layout.LayoutViewField)
                _layoutViewField = value
                Dim Layout = TryCast(View, DevExpress.XtraGrid.Views.Layout.LayoutView)
                Visible = value IsNot Nothing AndAlso (Layout Is Nothing OrElse Not Layout.HiddenItems.Contains(value))
            End Set
        End Property
        Public ReadOnly Property OptionsField As New DevExpress.XtraGrid.Views.Layout.LayoutViewFieldOptions()
    End Class
End Namespace
