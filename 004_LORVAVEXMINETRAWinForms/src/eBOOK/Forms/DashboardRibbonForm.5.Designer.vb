Imports LORVAVEX.MINETRA.WinForms.UserControls.Common
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Namespace eBOOK.Forms
Partial Public Class DashboardRibbonForm
    Inherits eBookGeneralRibbonForm

    Friend WithEvents layoutBottomLeftToTopRightItem As DevExpress.DashboardWin.Bars.TreemapBottomLeftToTopRightLayoutDirectionBarItem
    Friend WithEvents layoutBottomRightToTopLeftItem As DevExpress.DashboardWin.Bars.TreemapBottomRightToTopLeftLayoutDirectionBarItem
    Friend WithEvents layoutTopLeftToBottomRightItem As DevExpress.DashboardWin.Bars.TreemapTopLeftToBottomRightLayoutDirectionBarItem
    Friend WithEvents layoutTopRightToBottomLeftItem As DevExpress.DashboardWin.Bars.TreemapTopRightToBottomLeftLayoutDirectionBarItem
    Friend WithEvents tileLabelsItem As DevExpress.DashboardWin.Bars.TreemapTileLabelsBarItem
    Friend WithEvents tileLabelsNoneItem As DevExpress.DashboardWin.Bars.TreemapTileLabelsNoneBarItem
    Friend WithEvents tileLabelsArgumentItem As DevExpress.DashboardWin.Bars.TreemapTileLabelsArgumentBarItem
    Friend WithEvents tileLabelsValueItem As DevExpress.DashboardWin.Bars.TreemapTileLabelsValueBarItem
    Friend WithEvents tileLabelsArgumentAndValueItem As DevExpress.DashboardWin.Bars.TreemapTileLabelsArgumentAndValueBarItem
    Friend WithEvents tileTooltipsItem As DevExpress.DashboardWin.Bars.TreemapTileTooltipsBarItem
    Friend WithEvents tileTooltipsNoneItem As DevExpress.DashboardWin.Bars.TreemapTileTooltipsNoneBarItem
    Friend WithEvents tileTooltipsArgumentItem As DevExpress.DashboardWin.Bars.TreemapTileTooltipsArgumentBarItem
    Friend WithEvents tileTooltipsValueItem As DevExpress.DashboardWin.Bars.TreemapTileTooltipsValueBarItem
    Friend WithEvents tileTooltipsArgumentAndValueItem As DevExpress.DashboardWin.Bars.TreemapTileTooltipsArgumentAndValueBarItem
    Friend WithEvents groupLabelsItem As DevExpress.DashboardWin.Bars.TreemapGroupLabelsBarItem
    Friend WithEvents groupLabelsNoneItem As DevExpress.DashboardWin.Bars.TreemapGroupLabelsNoneBarItem
    Friend WithEvents groupLabelsArgumentItem As DevExpress.DashboardWin.Bars.TreemapGroupLabelsArgumentBarItem
    Friend WithEvents groupLabelsValueItem As DevExpress.DashboardWin.Bars.TreemapGroupLabelsValueBarItem
    Friend WithEvents groupLabelsArgumentAndValueItem As DevExpress.DashboardWin.Bars.TreemapGroupLabelsArgumentAndValueBarItem
    Friend WithEvents groupTooltipsItem As DevExpress.DashboardWin.Bars.TreemapGroupTooltipsBarItem
    Friend WithEvents groupTooltipsNoneItem As DevExpress.DashboardWin.Bars.TreemapGroupTooltipsNoneBarItem
    Friend WithEvents groupTooltipsArgumentItem As DevExpress.DashboardWin.Bars.TreemapGroupTooltipsArgumentBarItem
    Friend WithEvents groupTooltipsValueItem As DevExpress.DashboardWin.Bars.TreemapGroupTooltipsValueBarItem
    Friend WithEvents groupTooltipsArgumentAndValueItem As DevExpress.DashboardWin.Bars.TreemapGroupTooltipsArgumentAndValueBarItem
    Friend WithEvents groupMasterFilterItem As DevExpress.DashboardWin.Bars.GroupMasterFilterBarItem
    Friend WithEvents groupIgnoreMasterFilterItem As DevExpress.DashboardWin.Bars.GroupIgnoreMasterFilterBarItem
    Friend WithEvents undoItem As DevExpress.XtraRichEdit.UI.UndoItem
    Friend WithEvents redoItem As DevExpress.XtraRichEdit.UI.RedoItem
    Friend WithEvents fileOpenItem As DevExpress.XtraRichEdit.UI.FileOpenItem
    Friend WithEvents pasteItem As DevExpress.XtraRichEdit.UI.PasteItem
    Friend WithEvents cutItem As DevExpress.XtraRichEdit.UI.CutItem
    Friend WithEvents copyItem As DevExpress.XtraRichEdit.UI.CopyItem
    Friend WithEvents pasteSpecialItem As DevExpress.XtraRichEdit.UI.PasteSpecialItem
    Friend WithEvents clipboardGroup As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents changeFontNameItem As DevExpress.XtraRichEdit.UI.ChangeFontNameItem
    Friend WithEvents fontNameEdit As RepositoryItemFontEdit
    Friend WithEvents changeFontSizeItem As DevExpress.XtraRichEdit.UI.ChangeFontSizeItem
    Friend WithEvents fontSizeEdit As DevExpress.XtraRichEdit.Design.RepositoryItemRichEditFontSizeEdit
    Friend WithEvents fontSizeIncreaseItem As DevExpress.XtraRichEdit.UI.FontSizeIncreaseItem
    Friend WithEvents fontSizeDecreaseItem As DevExpress.XtraRichEdit.UI.FontSizeDecreaseItem
    Friend WithEvents fontGroup As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents toggleFontBoldItem As DevExpress.XtraRichEdit.UI.ToggleFontBoldItem
End Class
End Namespace
