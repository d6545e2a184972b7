Namespace eBOOK.Forms
Partial Public Class DashboardRibbonForm
    Inherits eBookGeneralRibbonForm

    Friend WithEvents middleRightAlignItem As DevExpress.XtraRichEdit.UI.SetFloatingObjectMiddleRightAlignmentItem
    Friend WithEvents bottomLeftAlignItem As DevExpress.XtraRichEdit.UI.SetFloatingObjectBottomLeftAlignmentItem
    Friend WithEvents bottomCenterAlignItem As DevExpress.XtraRichEdit.UI.SetFloatingObjectBottomCenterAlignmentItem
    Friend WithEvents bottomRightAlignItem As DevExpress.XtraRichEdit.UI.SetFloatingObjectBottomRightAlignmentItem
    Friend WithEvents bringForwardSubItem As DevExpress.XtraRichEdit.UI.FloatingObjectBringForwardSubItem
    Friend WithEvents bringForwardItem As DevExpress.XtraRichEdit.UI.FloatingObjectBringForwardItem
    Friend WithEvents bringToFrontItem As DevExpress.XtraRichEdit.UI.FloatingObjectBringToFrontItem
    Friend WithEvents bringInFrontOfTextItem As DevExpress.XtraRichEdit.UI.FloatingObjectBringInFrontOfTextItem
    Friend WithEvents sendBackwardSubItem As DevExpress.XtraRichEdit.UI.FloatingObjectSendBackwardSubItem
    Friend WithEvents sendBackwardItem As DevExpress.XtraRichEdit.UI.FloatingObjectSendBackwardItem
    Friend WithEvents sendToBackItem As DevExpress.XtraRichEdit.UI.FloatingObjectSendToBackItem
    Friend WithEvents sendBehindTextItem As DevExpress.XtraRichEdit.UI.FloatingObjectSendBehindTextItem
    Friend WithEvents pivotToolsCategory As DevExpress.DashboardWin.Bars.PivotToolsRibbonPageCategory
    Friend WithEvents dataPage As DevExpress.DashboardWin.Bars.DataRibbonPage
    Friend WithEvents filteringGroup As DevExpress.DashboardWin.Bars.FilteringRibbonPageGroup
    Friend WithEvents interactivitySettingsGroup As DevExpress.DashboardWin.Bars.InteractivitySettingsRibbonPageGroup
    Friend WithEvents itemDesignPage As DevExpress.DashboardWin.Bars.DashboardItemDesignRibbonPage
    Friend WithEvents commonItemDesignGroup As DevExpress.DashboardWin.Bars.CommonItemDesignRibbonPageGroup
    Friend WithEvents pivotInitialStateGroup As DevExpress.DashboardWin.Bars.PivotInitialStateRibbonPageGroup
    Friend WithEvents pivotLayoutGroup As DevExpress.DashboardWin.Bars.PivotLayoutRibbonPageGroup
    Friend WithEvents gridToolsCategory As DevExpress.DashboardWin.Bars.GridToolsRibbonPageCategory
    Friend WithEvents gridDataPage As DevExpress.DashboardWin.Bars.DataRibbonPage
    Friend WithEvents dataFilteringGroup As DevExpress.DashboardWin.Bars.FilteringRibbonPageGroup
    Friend WithEvents masterFilterGroup As DevExpress.DashboardWin.Bars.MasterFilterRibbonPageGroup
    Friend WithEvents filterInteractivitySettingsGroup As DevExpress.DashboardWin.Bars.InteractivitySettingsRibbonPageGroup
    Friend WithEvents filterItemDesignPage As DevExpress.DashboardWin.Bars.DashboardItemDesignRibbonPage
    Friend WithEvents filterCommonItemDesignGroup As DevExpress.DashboardWin.Bars.CommonItemDesignRibbonPageGroup
    Friend WithEvents gridStyleGroup As DevExpress.DashboardWin.Bars.GridStyleRibbonPageGroup
    Friend WithEvents gridLayoutGroup As DevExpress.DashboardWin.Bars.GridLayoutRibbonPageGroup
    Friend WithEvents gridColumnWidthModeGroup As DevExpress.DashboardWin.Bars.GridColumnWidthModeRibbonPageGroup
    Friend WithEvents chartToolsCategory As DevExpress.DashboardWin.Bars.ChartToolsRibbonPageCategory
    Friend WithEvents chartDataPage As DevExpress.DashboardWin.Bars.DataRibbonPage
    Friend WithEvents chartFilteringGroup As DevExpress.DashboardWin.Bars.FilteringRibbonPageGroup
    Friend WithEvents chartMasterFilterGroup As DevExpress.DashboardWin.Bars.MasterFilterRibbonPageGroup
    Friend WithEvents chartInteractivitySettingsGroup As DevExpress.DashboardWin.Bars.InteractivitySettingsRibbonPageGroup
    Friend WithEvents targetDimensionsGroup As DevExpress.DashboardWin.Bars.TargetDimensionsRibbonPageGroup
    Friend WithEvents targetItemDesignPage As DevExpress.DashboardWin.Bars.DashboardItemDesignRibbonPage
    Friend WithEvents targetCommonItemDesignGroup As DevExpress.DashboardWin.Bars.CommonItemDesignRibbonPageGroup
    Friend WithEvents chartLayoutGroup As DevExpress.DashboardWin.Bars.ChartLayoutPageGroup
    Friend WithEvents chartLegendPositionGroup As DevExpress.DashboardWin.Bars.ChartLegendPositionPageGroup
    Friend WithEvents chartStyleGroup As DevExpress.DashboardWin.Bars.ChartStylePageGroup
    Friend WithEvents coloringOptionsGroup As DevExpress.DashboardWin.Bars.ColoringOptionsRibbonPageGroup
End Class
End Namespace
