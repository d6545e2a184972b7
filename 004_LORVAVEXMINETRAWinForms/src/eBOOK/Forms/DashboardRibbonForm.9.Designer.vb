Namespace eBOOK.Forms
Partial Class DashboardRibbonForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm


    Friend WithEvents ScatterChartToolsCategory As DevExpress.DashboardWin.Bars.ScatterChartToolsRibbonPageCategory
    Friend WithEvents FilteringGroup2 As DevExpress.DashboardWin.Bars.FilteringRibbonPageGroup
    Friend WithEvents MasterFilterGroup3 As DevExpress.DashboardWin.Bars.MasterFilterRibbonPageGroup
    Friend WithEvents InteractivitySettingsGroup3 As DevExpress.DashboardWin.Bars.InteractivitySettingsRibbonPageGroup
    Friend WithEvents DashboardItemDesignPage3 As DevExpress.DashboardWin.Bars.DashboardItemDesignRibbonPage
    Friend WithEvents CommonItemDesignGroup2 As DevExpress.DashboardWin.Bars.CommonItemDesignRibbonPageGroup
    Friend WithEvents ScatterChartLayoutGroup As DevExpress.DashboardWin.Bars.ScatterChartLayoutPageGroup
    Friend WithEvents ScatterChartPointLabelGroup As DevExpress.DashboardWin.Bars.ScatterChartPointLabelPageGroup
    Friend WithEvents ScatterChartLegendPositionGroup As DevExpress.DashboardWin.Bars.ScatterChartLegendPositionPageGroup
    Friend WithEvents ColoringOptionsBarGroup As DevExpress.DashboardWin.Bars.ColoringOptionsRibbonPageGroup
    Friend WithEvents PiesToolsCategory As DevExpress.DashboardWin.Bars.PiesToolsRibbonPageCategory
    Friend WithEvents DataAnalysisPage As DevExpress.DashboardWin.Bars.DataRibbonPage
    Friend WithEvents FilteringOptionsGroup As DevExpress.DashboardWin.Bars.FilteringRibbonPageGroup
    Friend WithEvents MasterFilterOptionsGroup As DevExpress.DashboardWin.Bars.MasterFilterRibbonPageGroup
    Friend WithEvents InteractivitySettingsOptionsGroup As DevExpress.DashboardWin.Bars.InteractivitySettingsRibbonPageGroup
    Friend WithEvents DashboardItemDesignDataPage As DevExpress.DashboardWin.Bars.DashboardItemDesignRibbonPage
    Friend WithEvents CommonItemDesignOptionsGroup As DevExpress.DashboardWin.Bars.CommonItemDesignRibbonPageGroup
    Friend WithEvents ContentArrangementGroup As DevExpress.DashboardWin.Bars.ContentArrangementRibbonPageGroup
    Friend WithEvents PieLabelsGroup As DevExpress.DashboardWin.Bars.PieLabelsRibbonPageGroup
    Friend WithEvents PieStyleGroup As DevExpress.DashboardWin.Bars.PieStyleRibbonPageGroup
    Friend WithEvents ColoringOptionsChartGroup As DevExpress.DashboardWin.Bars.ColoringOptionsRibbonPageGroup
    Friend WithEvents GaugesToolsCategory As DevExpress.DashboardWin.Bars.GaugesToolsRibbonPageCategory
    Friend WithEvents GaugesDataPage As DevExpress.DashboardWin.Bars.DataRibbonPage
    Friend WithEvents FilteringSettingsGroup As DevExpress.DashboardWin.Bars.FilteringRibbonPageGroup
    Friend WithEvents MasterFilterSettingsGroup As DevExpress.DashboardWin.Bars.MasterFilterRibbonPageGroup
    Friend WithEvents InteractivitySettingsDataGroup As DevExpress.DashboardWin.Bars.InteractivitySettingsRibbonPageGroup
    Friend WithEvents DashboardItemDesignOptionsPage As DevExpress.DashboardWin.Bars.DashboardItemDesignRibbonPage
    Friend WithEvents CommonItemDesignSettingsGroup As DevExpress.DashboardWin.Bars.CommonItemDesignRibbonPageGroup
    Friend WithEvents ContentArrangementOptionsGroup As DevExpress.DashboardWin.Bars.ContentArrangementRibbonPageGroup
    Friend WithEvents GaugeStyleGroup As DevExpress.DashboardWin.Bars.GaugeStyleRibbonPageGroup
    Friend WithEvents GaugesLabelsGroup As DevExpress.DashboardWin.Bars.GaugesLabelsRibbonPageGroup
    Friend WithEvents CardsToolsCategory As DevExpress.DashboardWin.Bars.CardsToolsRibbonPageCategory
    Friend WithEvents DataDesignPage As DevExpress.DashboardWin.Bars.DataRibbonPage
    Friend WithEvents FilteringDataGroup As DevExpress.DashboardWin.Bars.FilteringRibbonPageGroup
    Friend WithEvents MasterFilterDataGroup As DevExpress.DashboardWin.Bars.MasterFilterRibbonPageGroup
    Friend WithEvents InteractivitySettingsDesignGroup As DevExpress.DashboardWin.Bars.InteractivitySettingsRibbonPageGroup
    Friend WithEvents DashboardItemDesignSettingsPage As DevExpress.DashboardWin.Bars.DashboardItemDesignRibbonPage
    Friend WithEvents CommonItemDesignDataGroup As DevExpress.DashboardWin.Bars.CommonItemDesignRibbonPageGroup
    Friend WithEvents ContentArrangementSettingsGroup As DevExpress.DashboardWin.Bars.ContentArrangementRibbonPageGroup

End Class
End Namespace
