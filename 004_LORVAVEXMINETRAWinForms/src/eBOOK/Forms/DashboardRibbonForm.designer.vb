Namespace eBOOK.Forms
Partial Class DashboardRibbonForm
    Inherits eBookGeneralRibbonForm

#Region " Componenti MapControl "
    Friend WithEvents mapEuropeBarItem As DevExpress.DashboardWin.Bars.MapEuropeBarItem
    Friend WithEvents mapAsiaBarItem As DevExpress.DashboardWin.Bars.MapAsiaBarItem
    Friend WithEvents mapNorthAmericaBarItem As DevExpress.DashboardWin.Bars.MapNorthAmericaBarItem
    Friend WithEvents mapSouthAmericaBarItem As DevExpress.DashboardWin.Bars.MapSouthAmericaBarItem
    Friend WithEvents mapAfricaBarItem As DevExpress.DashboardWin.Bars.MapAfricaBarItem
    Friend WithEvents mapUsaBarItem As DevExpress.DashboardWin.Bars.MapUSABarItem
    Friend WithEvents mapCanadaBarItem As DevExpress.DashboardWin.Bars.MapCanadaBarItem
    Friend WithEvents mapFullExtentBarItem As DevExpress.DashboardWin.Bars.MapFullExtentBarItem
#End Region

#Region " Componenti ImageImportBarItem "
    Friend WithEvents imageLoadBarItem As DevExpress.DashboardWin.Bars.ImageLoadBarItem
    Friend WithEvents imageImportBarItem As DevExpress.DashboardWin.Bars.ImageImportBarItem
#End Region

#Region " Componenti TextBoxEditorControl "
    Friend WithEvents textBoxEditTextBarItem As DevExpress.DashboardWin.Bars.TextBoxEditTextBarItem
    Friend WithEvents textBoxInsertFieldBarItem As DevExpress.DashboardWin.Bars.TextBoxInsertFieldBarItem
#End Region

    Friend WithEvents rangeFilterEditDateTimePeriodsBarItem As DevExpress.DashboardWin.Bars.RangeFilterEditDateTimePeriodsBarItem
    Friend WithEvents pivotResetLayoutOptionsBarItem As DevExpress.DashboardWin.Bars.PivotResetLayoutOptionsBarItem

    Friend WithEvents dashboardBackstageRecentTab As DevExpress.DashboardWin.Bars.DashboardBackstageRecentTab
    Friend WithEvents dashboardBackstageNewButton As DevExpress.DashboardWin.Bars.DashboardBackstageNewButton
    Friend WithEvents dashboardBackstageOpenButton As DevExpress.DashboardWin.Bars.DashboardBackstageOpenButton
    Friend WithEvents dashboardBackstageSaveButton As DevExpress.DashboardWin.Bars.DashboardBackstageSaveButton
    Friend WithEvents dashboardBackstageSaveAsButton As DevExpress.DashboardWin.Bars.DashboardBackstageSaveAsButton
    Friend WithEvents fileNewBarItem As DevExpress.DashboardWin.Bars.FileNewBarItem
    Friend WithEvents fileOpenBarItem As DevExpress.DashboardWin.Bars.FileOpenBarItem
    Friend WithEvents fileSaveBarItem As DevExpress.DashboardWin.Bars.FileSaveBarItem
    Friend WithEvents fileSaveAsBarItem As DevExpress.DashboardWin.Bars.FileSaveAsBarItem
    Friend WithEvents quickAccessUndoBarItem As DevExpress.DashboardWin.Bars.QuickAccessUndoBarItem
    Friend WithEvents quickAccessRedoBarItem As DevExpress.DashboardWin.Bars.QuickAccessRedoBarItem
    Friend WithEvents undoBarItem As DevExpress.DashboardWin.Bars.UndoBarItem
    Friend WithEvents redoBarItem As DevExpress.DashboardWin.Bars.RedoBarItem
    Friend WithEvents insertPivotBarItem As DevExpress.DashboardWin.Bars.InsertPivotBarItem
    Friend WithEvents insertGridBarItem As DevExpress.DashboardWin.Bars.InsertGridBarItem
    Friend WithEvents insertChartBarItem As DevExpress.DashboardWin.Bars.InsertChartBarItem
    Friend WithEvents insertScatterChartBarItem As DevExpress.DashboardWin.Bars.InsertScatterChartBarItem
    Friend WithEvents insertPiesBarItem As DevExpress.DashboardWin.Bars.InsertPiesBarItem
    Friend WithEvents insertGaugesBarItem As DevExpress.DashboardWin.Bars.InsertGaugesBarItem
    Friend WithEvents insertCardsBarItem As DevExpress.DashboardWin.Bars.InsertCardsBarItem
    Friend WithEvents insertTreemapBarItem As DevExpress.DashboardWin.Bars.InsertTreemapBarItem
    Friend WithEvents insertChoroplethMapBarItem As DevExpress.DashboardWin.Bars.InsertChoroplethMapBarItem
    Friend WithEvents insertGeoPointMapBarSubItem As DevExpress.DashboardWin.Bars.InsertGeoPointMapBarSubItem
    Friend WithEvents insertGeoPointMapBarItem As DevExpress.DashboardWin.Bars.InsertGeoPointMapBarItem
    Friend WithEvents insertBubbleMapBarItem As DevExpress.DashboardWin.Bars.InsertBubbleMapBarItem
    Friend WithEvents insertPieMapBarItem As DevExpress.DashboardWin.Bars.InsertPieMapBarItem
    Friend WithEvents insertRangeFilterBarItem As DevExpress.DashboardWin.Bars.InsertRangeFilterBarItem
    Friend WithEvents insertFilterElementSubItem As DevExpress.DashboardWin.Bars.InsertFilterElementSubItem
    Friend WithEvents insertComboBoxBarItem As DevExpress.DashboardWin.Bars.InsertComboBoxBarItem

End Class
End Namespace
