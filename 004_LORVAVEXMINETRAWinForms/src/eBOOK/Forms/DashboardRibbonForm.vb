Namespace eBOOK.Forms
    Partial Public Class DashboardRibbonForm
        Inherits eBookGeneralRibbonForm

#Region "Declarations"

        ''' <summary>
        ''' Declared WithEvents so methods in any part of this partial class can attach with a
        ''' Handles clause. Assigning a new instance moves those handlers to it, and setting the
        ''' field to Nothing detaches them.
        ''' </summary>
        Friend WithEvents Designer As DevExpress.DashboardWin.DashboardDesigner
        ''' <summary>
        ''' BackstageView and BackstageViewClient come from different libraries, the dashboard bars
        ''' namespace and the general ribbon namespace, so code that works on both must use each
        ''' field's own type; neither can stand in for the other.
        ''' </summary>
        Friend WithEvents BackstageView As DevExpress.DashboardWin.Bars.DashboardBackstageViewControl
        Friend WithEvents BackstageViewClient As DevExpress.XtraBars.Ribbon.BackstageViewClientControl
        ''' <summary>
        ''' Like every WithEvents field here, RecentDashboards is Nothing until something assigns
        ''' it, and a Handles clause on it does nothing before that assignment.
        ''' </summary>
        Friend WithEvents RecentDashboards As DevExpress.DashboardWin.Bars.RecentDashboardsControl
        ''' <summary>
        ''' BarAndDockingController is typed from the DashboardWin.Native namespace, unlike the
        ''' other bar fields, so a change to its declared type must stay within that namespace's
        ''' classes.
        ''' </summary>
        Friend WithEvents BarAndDockingController As DevExpress.DashboardWin.Native.DashboardBarAndDockingController
        ''' <summary>
        ''' Friend access lets other types in the same assembly read or replace PopupMenu; replacing
        ''' it moves any Handles-clause handlers to the new menu.
        ''' </summary>
        Friend WithEvents PopupMenu As DevExpress.DashboardWin.DashboardPopupMenu
        ''' <summary>
        ''' ShowItemCaptionItem, DuplicateItem and DeleteItem each have a distinct bar-item type, so
        ''' a handler written for one cannot be attached to another through a Handles clause.
        ''' </summary>
        Friend WithEvents ShowItemCaptionItem As DevExpress.DashboardWin.Bars.ShowItemCaptionBarItem
        Friend WithEvents DuplicateItem As DevExpress.DashboardWin.Bars.DuplicateItemBarItem
        Friend WithEvents DeleteItem As DevExpress.DashboardWin.Bars.DeleteItemBarItem
        ''' <summary>
        ''' Each conversion target has its own field and bar-item type. Removing or renaming one
        ''' breaks compilation of any Handles clause elsewhere in the class that names it.
        ''' </summary>
        Friend WithEvents ConvertDashboardItemTypeItem As DevExpress.DashboardWin.Bars.ConvertDashboardItemTypeBarItem
        ''' <summary>
        ''' The Convert fields follow one pattern, one field and one bar-item type per target; a new
        ''' target needs a new field of its own type.
        ''' </summary>
        Friend WithEvents ConvertToPivotItem As DevExpress.DashboardWin.Bars.ConvertToPivotBarItem
        Friend WithEvents ConvertToGridItem As DevExpress.DashboardWin.Bars.ConvertToGridBarItem
        Friend WithEvents ConvertToChartItem As DevExpress.DashboardWin.Bars.ConvertToChartBarItem
        Friend WithEvents ConvertToScatterChartItem As DevExpress.DashboardWin.Bars.ConvertToScatterChartBarItem
        Friend WithEvents ConvertToPieItem As DevExpress.DashboardWin.Bars.ConvertToPieBarItem
        Friend WithEvents ConvertToGaugeItem As DevExpress.DashboardWin.Bars.ConvertToGaugeBarItem
        Friend WithEvents ConvertToCardItem As DevExpress.DashboardWin.Bars.ConvertToCardBarItem
        Friend WithEvents ConvertToTreemapItem As DevExpress.DashboardWin.Bars.ConvertToTreemapBarItem
        Friend WithEvents ConvertToChoroplethMapItem As DevExpress.DashboardWin.Bars.ConvertToChoroplethMapBarItem
        ''' <summary>
        ''' ConvertGeoPointMapBaseItem and ConvertToFilterElementsBaseItem have their own base-typed
        ''' fields next to the specific targets that follow them, so handlers can attach to either
        ''' level.
        ''' </summary>
        Friend WithEvents ConvertGeoPointMapBaseItem As DevExpress.DashboardWin.Bars.ConvertGeoPointMapBaseBarItem
        Friend WithEvents ConvertToGeoPointMapItem As DevExpress.DashboardWin.Bars.ConvertToGeoPointMapBarItem
        Friend WithEvents ConvertToBubbleMapItem As DevExpress.DashboardWin.Bars.ConvertToBubbleMapBarItem
        Friend WithEvents ConvertToPieMapItem As DevExpress.DashboardWin.Bars.ConvertToPieMapBarItem
        Friend WithEvents ConvertToRangeFilterItem As DevExpress.DashboardWin.Bars.ConvertToRangeFilterBarItem
        Friend WithEvents ConvertToFilterElementsBaseItem As DevExpress.DashboardWin.Bars.ConvertToFilterElementsBaseBarItem
        Friend WithEvents ConvertToComboBoxItem As DevExpress.DashboardWin.Bars.ConvertToComboBoxBarItem
        Friend WithEvents ConvertToListBoxItem As DevExpress.DashboardWin.Bars.ConvertToListBoxBarItem
        Friend WithEvents ConvertToTreeViewItem As DevExpress.DashboardWin.Bars.ConvertToTreeViewBarItem
        Friend WithEvents ConvertToBoundImageItem As DevExpress.DashboardWin.Bars.ConvertToBoundImageBarItem
        Friend WithEvents ConvertToTextBoxItem As DevExpress.DashboardWin.Bars.ConvertToTextBoxBarItem
        ''' <summary>
        ''' RemoveDataItems through UpdateData are single command fields; the field names differ
        ''' from their type names, so searches for a type must use the type, not the field.
        ''' </summary>
        Friend WithEvents RemoveDataItems As DevExpress.DashboardWin.Bars.RemoveDataItemsBarItem
        Friend WithEvents TransposeItem As DevExpress.DashboardWin.Bars.TransposeItemBarItem
        Friend WithEvents EditRules As DevExpress.DashboardWin.Bars.EditRulesBarItem
        Friend WithEvents EditItemNames As DevExpress.DashboardWin.Bars.EditItemNamesBarItem
        Friend WithEvents DeleteGroup As DevExpress.DashboardWin.Bars.DeleteGroupBarItem
        Friend WithEvents EditFilter As DevExpress.DashboardWin.Bars.EditFilterBarItem
        Friend WithEvents ClearFilter As DevExpress.DashboardWin.Bars.ClearFilterBarItem
        ''' <summary>
        ''' UpdateData is declared WithEvents like the rest, so its events can be handled in any
        ''' part of this partial class.
        ''' </summary>
        Friend WithEvents UpdateData As DevExpress.DashboardWin.Bars.UpdateDataBarItem
        ''' <summary>
        ''' The map-shape commands are separate fields, so each can have its own handler and be
        ''' shown or hidden on its own.
        ''' </summary>
        Friend WithEvents MapLoad As DevExpress.DashboardWin.Bars.MapLoadBarItem
        Friend WithEvents MapImport As DevExpress.DashboardWin.Bars.MapImportBarItem
        Friend WithEvents MapDefaultShapefile As DevExpress.DashboardWin.Bars.MapDefaultShapefileBarItem
        ''' <summary>
        ''' MapWorldCountries is the last declared field; a new map command added after it keeps the
        ''' map group together.
        ''' </summary>
        Friend WithEvents MapWorldCountries As DevExpress.DashboardWin.Bars.MapWorldCountriesBarItem

#End Region

    End Class

End Namespace
