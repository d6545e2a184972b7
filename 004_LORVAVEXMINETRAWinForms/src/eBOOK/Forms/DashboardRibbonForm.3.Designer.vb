Namespace eBOOK.Forms
Partial Class DashboardRibbonForm
    Inherits eBookGeneralRibbonForm

    Friend WithEvents PivotShowGrandTotalsBarItem1 as Global.DevExpress.DashboardWin.Bars.PivotShowGrandTotalsBarItem
    Friend WithEvents PivotShowColumnGrandTotalsBarItem1 as Global.DevExpress.DashboardWin.Bars.PivotShowColumnGrandTotalsBarItem
    Friend WithEvents PivotShowRowGrandTotalsBarItem1 as Global.DevExpress.DashboardWin.Bars.PivotShowRowGrandTotalsBarItem
    Friend WithEvents PivotLayoutTypeBarItem1 as Global.DevExpress.DashboardWin.Bars.PivotLayoutTypeBarItem
    Friend WithEvents PivotLayoutTypeCompactBarItem1 as Global.DevExpress.DashboardWin.Bars.PivotLayoutTypeCompactBarItem
    Friend WithEvents PivotLayoutTypeTabularBarItem1 as Global.DevExpress.DashboardWin.Bars.PivotLayoutTypeTabularBarItem
    Friend WithEvents PivotRowTotalsPositionBarItem1 as Global.DevExpress.DashboardWin.Bars.PivotRowTotalsPositionBarItem
    Friend WithEvents PivotRowTotalsPositionTopBarItem1 as Global.DevExpress.DashboardWin.Bars.PivotRowTotalsPositionTopBarItem
    Friend WithEvents PivotRowTotalsPositionBottomBarItem1 as Global.DevExpress.DashboardWin.Bars.PivotRowTotalsPositionBottomBarItem
    Friend WithEvents PivotColumnTotalsPositionBarItem1 as Global.DevExpress.DashboardWin.Bars.PivotColumnTotalsPositionBarItem
    Friend WithEvents PivotColumnTotalsPositionNearBarItem1 as Global.DevExpress.DashboardWin.Bars.PivotColumnTotalsPositionNearBarItem
    Friend WithEvents PivotColumnTotalsPositionFarBarItem1 as Global.DevExpress.DashboardWin.Bars.PivotColumnTotalsPositionFarBarItem
    Friend WithEvents PivotValuesPositionBarItem1 as Global.DevExpress.DashboardWin.Bars.PivotValuesPositionBarItem
    Friend WithEvents PivotValuesPositionColumnsBarItem1 as Global.DevExpress.DashboardWin.Bars.PivotValuesPositionColumnsBarItem
    Friend WithEvents PivotValuesPositionRowsBarItem1 as Global.DevExpress.DashboardWin.Bars.PivotValuesPositionRowsBarItem

    Friend WithEvents MasterFilterBarItem1 as Global.DevExpress.DashboardWin.Bars.MasterFilterBarItem
    Friend WithEvents MultipleValuesMasterFilterBarItem1 as Global.DevExpress.DashboardWin.Bars.MultipleValuesMasterFilterBarItem

    Friend WithEvents DrillDownBarItem1 as Global.DevExpress.DashboardWin.Bars.DrillDownBarItem
    Friend WithEvents CrossDataSourceFilteringBarItem1 as Global.DevExpress.DashboardWin.Bars.CrossDataSourceFilteringBarItem

    Friend WithEvents GridHorizontalLinesBarItem1 as Global.DevExpress.DashboardWin.Bars.GridHorizontalLinesBarItem
    Friend WithEvents GridVerticalLinesBarItem1 as Global.DevExpress.DashboardWin.Bars.GridVerticalLinesBarItem
    Friend WithEvents GridBandedRowsBarItem1 as Global.DevExpress.DashboardWin.Bars.GridBandedRowsBarItem
    Friend WithEvents GridMergeCellsBarItem1 as Global.DevExpress.DashboardWin.Bars.GridMergeCellsBarItem
    Friend WithEvents GridColumnHeadersBarItem1 as Global.DevExpress.DashboardWin.Bars.GridColumnHeadersBarItem
    Friend WithEvents GridWordWrapBarItem1 as Global.DevExpress.DashboardWin.Bars.GridWordWrapBarItem

    Friend WithEvents GridAutoFitToContentsColumnWidthModeBarItem1 as Global.DevExpress.DashboardWin.Bars.GridAutoFitToContentsColumnWidthModeBarItem
    Friend WithEvents GridAutoFitToGridColumnWidthModeBarItem1 as Global.DevExpress.DashboardWin.Bars.GridAutoFitToGridColumnWidthModeBarItem
    Friend WithEvents ManualGridColumnWidthModeBarItem1 as Global.DevExpress.DashboardWin.Bars.ManualGridColumnWidthModeBarItem
    Friend WithEvents ChartTargetDimensionsArgumentsBarItem1 As Global.DevExpress.DashboardWin.Bars.ChartTargetDimensionsArgumentsBarItem
    Friend WithEvents ChartTargetDimensionsSeriesBarItem1 As Global.DevExpress.DashboardWin.Bars.ChartTargetDimensionsSeriesBarItem
    Friend WithEvents ChartTargetDimensionsPointsBarItem1 As Global.DevExpress.DashboardWin.Bars.ChartTargetDimensionsPointsBarItem
    Friend WithEvents ChartRotateBarItem1 As Global.DevExpress.DashboardWin.Bars.ChartRotateBarItem
    Friend WithEvents ChartXAxisSettingsBarItem1 As Global.DevExpress.DashboardWin.Bars.ChartXAxisSettingsBarItem
    Friend WithEvents ChartYAxisSettingsBarItem1 As Global.DevExpress.DashboardWin.Bars.ChartYAxisSettingsBarItem

    Friend WithEvents ChartShowLegendBarItem1 As Global.DevExpress.DashboardWin.Bars.ChartShowLegendBarItem
    Friend WithEvents GalleryChartLegendPositionItem1 As Global.DevExpress.DashboardWin.Bars.GalleryChartLegendPositionItem
    Friend WithEvents GalleryChartSeriesTypeItem1 As Global.DevExpress.DashboardWin.Bars.GalleryChartSeriesTypeItem
    Friend WithEvents UseGlobalColorsBarItem1 As Global.DevExpress.DashboardWin.Bars.UseGlobalColorsBarItem
    Friend WithEvents UseLocalColorsBarItem1 As Global.DevExpress.DashboardWin.Bars.UseLocalColorsBarItem
    Friend WithEvents EditActualColorsBarItem1 As Global.DevExpress.DashboardWin.Bars.EditActualColorsBarItem

    Friend WithEvents ScatterChartRotateBarItem1 As Global.DevExpress.DashboardWin.Bars.ScatterChartRotateBarItem
    Friend WithEvents ScatterChartXAxisSettingsBarItem1 As Global.DevExpress.DashboardWin.Bars.ScatterChartXAxisSettingsBarItem

End Class
End Namespace
