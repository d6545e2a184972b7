Namespace eBOOK.Forms
Partial Class DashboardRibbonForm
    Inherits eBookGeneralRibbonForm

    Friend WithEvents insertListBoxBarItem As DevExpress.DashboardWin.Bars.InsertListBoxBarItem
    Friend WithEvents insertTreeViewBarItem As DevExpress.DashboardWin.Bars.InsertTreeViewBarItem
    Friend WithEvents insertImagesBarSubItem As DevExpress.DashboardWin.Bars.InsertImagesBarSubItem
    Friend WithEvents insertImageBarItem As DevExpress.DashboardWin.Bars.InsertImageBarItem
    Friend WithEvents insertBoundImageBarItem As DevExpress.DashboardWin.Bars.InsertBoundImageBarItem
    Friend WithEvents insertTextBoxBarItem As DevExpress.DashboardWin.Bars.InsertTextBoxBarItem
    Friend WithEvents insertGroupBarItem As DevExpress.DashboardWin.Bars.InsertGroupBarItem
    Friend WithEvents dashboardTitleBarItem As DevExpress.DashboardWin.Bars.DashboardTitleBarItem
    Friend WithEvents setCurrencyCultureBarItem As DevExpress.DashboardWin.Bars.SetCurrencyCultureBarItem
    Friend WithEvents dashboardColorSchemeBarItem As DevExpress.DashboardWin.Bars.DashboardColorSchemeBarItem
    Friend WithEvents dashboardParametersBarItem As DevExpress.DashboardWin.Bars.DashboardParametersBarItem
    Friend WithEvents dashboardAutomaticUpdatesBarItem As DevExpress.DashboardWin.Bars.DashboardAutomaticUpdatesBarItem
    Friend WithEvents newDataSourceBarItem As DevExpress.DashboardWin.Bars.NewDataSourceBarItem
    Friend WithEvents editSqlConnectionBarItem As DevExpress.DashboardWin.Bars.EditSqlConnectionBarItem
    Friend WithEvents editOlapConnectionBarItem As DevExpress.DashboardWin.Bars.EditOlapConnectionBarItem
    Friend WithEvents editObjectDataSourceBarItem As DevExpress.DashboardWin.Bars.EditObjectDataSourceBarItem
    Friend WithEvents editExcelDataSourceBarItem As DevExpress.DashboardWin.Bars.EditExcelDataSourceBarItem
    Friend WithEvents editEFDataSourceBarItem As DevExpress.DashboardWin.Bars.EditEFDataSourceBarItem
    Friend WithEvents editExtractOptionsBarItem As DevExpress.DashboardWin.Bars.EditExtractOptionsBarItem
    Friend WithEvents renameDataSourceBarItem As DevExpress.DashboardWin.Bars.RenameDataSourceBarItem
    Friend WithEvents deleteDataSourceBarItem As DevExpress.DashboardWin.Bars.DeleteDataSourceBarItem
    Friend WithEvents serverModeBarItem As DevExpress.DashboardWin.Bars.ServerModeBarItem
    Friend WithEvents updateDataExtractBarItem As DevExpress.DashboardWin.Bars.UpateDataExtractBarItem
    Friend WithEvents addCalculatedFieldBarItem As DevExpress.DashboardWin.Bars.AddCalculatedFieldBarItem
    Friend WithEvents addQueryBarItem As DevExpress.DashboardWin.Bars.AddQueryBarItem
    Friend WithEvents editQueryBarItem As DevExpress.DashboardWin.Bars.EditQueryBarItem
    Friend WithEvents renameQueryBarItem As DevExpress.DashboardWin.Bars.RenameQueryBarItem
    Friend WithEvents editQueryFilterBarItem As DevExpress.DashboardWin.Bars.EditQueryFilterBarItem
    Friend WithEvents deleteQueryBarItem As DevExpress.DashboardWin.Bars.DeleteQueryBarItem
    Friend WithEvents editExtractSourceConnectionBarItem As DevExpress.DashboardWin.Bars.EditExtractSourceConnectionBarItem
    Friend WithEvents editExtractSourceBarItem As DevExpress.DashboardWin.Bars.EditExtractSourceBarItem
    Friend WithEvents editExtractSourceQueryBarItem As DevExpress.DashboardWin.Bars.EditExtractSourceQueryBarItem
    Friend WithEvents editDataSourceFilterBarItem As DevExpress.DashboardWin.Bars.EditDataSourceFilterBarItem
    Friend WithEvents clearDataSourceFilterBarItem As DevExpress.DashboardWin.Bars.ClearDataSourceFilterBarItem
    Friend WithEvents dashboardSkinsBarItem As DevExpress.DashboardWin.Bars.DashboardSkinsBarItem
    Friend WithEvents ignoreMasterFiltersBarItem As DevExpress.DashboardWin.Bars.IgnoreMasterFiltersBarItem
    Friend WithEvents pivotInitialStateBarItem As DevExpress.DashboardWin.Bars.PivotInitialStateBarItem
    Friend WithEvents pivotAutoExpandColumnBarItem As DevExpress.DashboardWin.Bars.PivotAutoExpandColumnBarItem
    Friend WithEvents pivotAutoExpandRowBarItem As DevExpress.DashboardWin.Bars.PivotAutoExpandRowBarItem
    Friend WithEvents pivotShowTotalsBarItem As DevExpress.DashboardWin.Bars.PivotShowTotalsBarItem
    Friend WithEvents pivotShowColumnTotalsBarItem As DevExpress.DashboardWin.Bars.PivotShowColumnTotalsBarItem
    Friend WithEvents pivotShowRowTotalsBarItem As DevExpress.DashboardWin.Bars.PivotShowRowTotalsBarItem
    Friend WithEvents pivotShowGrandTotalsBarItem As DevExpress.DashboardWin.Bars.PivotShowGrandTotalsBarItem
End Class
End Namespace
