' Stand-in for DevExpress.XtraGrid.Views.Grid (the DevExpress WinForms suite is not served here):
' the table view of a GridControl and its options.
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid.Views.Grid
    Public Enum GridMultiSelectMode
        RowSelect
        CellSelect
        CheckBoxRowSelect
    End Enum

    Public Class GridOptionsView
        Public Property ShowGroupPanel As Boolean = True
        Public Property ShowIndicator As Boolean = True
        Public Property ShowFooter As Boolean
        Public Property ColumnAutoWidth As Boolean = True
        Public Property ShowAutoFilterRow As Boolean
        Public Property ShowColumnHeaders As Boolean = True
    End Class

    Public Class GridOptionsSelection
        Public Property MultiSelect As Boolean
        Public Property MultiSelectMode As GridMultiSelectMode = GridMultiSelectMode.RowSelect
        Public Property EnableAppearanceFocusedCell As Boolean = True
        Public Property EnableAppearanceFocusedRow As Boolean = True
        Public Property CheckBoxSelectorField As String = ""
        Public Property ShowCheckBoxSelectorInColumnHeader As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowCheckBoxSelectorInGroupRow As DefaultBoolean = DefaultBoolean.Default
    End Class

    Public Class GridOptionsPrint
        Public Property PrintFooter As Boolean = True
        Public Property UsePrintStyles As Boolean = True
        Public Property ExpandAllDetails As Boolean
        Public Property ExpandAllGroups As Boolean = True
        Public Property PrintDetails As Boolean
        Public Property AutoWidth As Boolean = True
    End Class

    Public Class GridOptionsDetail
        Public Property ShowDetailTabs As Boolean = True
        Public Property EnableMasterViewMode As Boolean = True
    End Class

    ''' <summary>
    ''' Only four appearances exist here. DevExpress's GridView appearance set also has others, such
    ''' as EvenRow, OddRow, FooterPanel and GroupPanel.
    ''' </summary>
    Public Class GridViewAppearances
        Public ReadOnly Property SelectedRow As New AppearanceObject()
        Public ReadOnly Property FocusedRow As New AppearanceObject()
        Public ReadOnly Property Row As New AppearanceObject()
        Public ReadOnly Property HeaderPanel As New AppearanceObject()
    End Class

    Public Class GridView
        Inherits ColumnView

        Public Sub New()
        End Sub

        Public Sub New(ByVal grid As GridControl)
            GridControl = grid
        End Sub

        Public ReadOnly Property OptionsView As New GridOptionsView()
        Public ReadOnly Property OptionsSelection As New GridOptionsSelection()
        Public ReadOnly Property OptionsPrint As New GridOptionsPrint()
        Public ReadOnly Property OptionsDetail As New GridOptionsDetail()
        Public ReadOnly Property Appearance As New GridViewAppearances()
        Public ReadOnly Property GroupSummary As New GridGroupSummaryItemCollection()
        Public Property GroupPanelText As String = ""
        ''' <summary>
        ''' GroupCount is a plain settable number in this stub. In DevExpress it is read-only and
        ''' counts the grouped columns.
        ''' </summary>
        Public Property GroupCount As Integer
        Public Property ViewCaption As String = ""
    End Class

    Public Class BandedGridView
        Inherits GridView
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Card
    Public Class CardOptionsView
        Public Property ShowCardCaption As Boolean = True
        Public Property ShowQuickCustomizeButton As Boolean = True
    End Class

    ''' <summary>The card view; the stand-in shows its cards as the rows of the grid.</summary>
    Public Class CardView
        Inherits ColumnView

        Public ReadOnly Property OptionsView As New CardOptionsView()
        Public Property CardCaptionFormat As String = ""
        Public Property CardWidth As Integer = 200
    End Class
End Namespace
