Namespace eBOOK.Forms
Partial Class DashboardRibbonForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    Friend WithEvents TextBoxEditingGroup As DevExpress.DashboardWin.Bars.TextBoxEditingRibbonPageGroup
    Friend WithEvents TreemapToolsCategory As DevExpress.DashboardWin.Bars.TreemapToolsRibbonPageCategory
    Friend WithEvents DataPage4 As DevExpress.DashboardWin.Bars.DataRibbonPage
    Friend WithEvents FilteringGroup3 As DevExpress.DashboardWin.Bars.FilteringRibbonPageGroup
    Friend WithEvents MasterFilterGroup4 As DevExpress.DashboardWin.Bars.MasterFilterRibbonPageGroup
    Friend WithEvents DashboardItemDesignPage2 As DevExpress.DashboardWin.Bars.DashboardItemDesignRibbonPage
    Friend WithEvents TreemapLayoutGroup As DevExpress.DashboardWin.Bars.TreemapLayoutRibbonPageGroup
    Friend WithEvents TreemapTileLabelsGroup As DevExpress.DashboardWin.Bars.TreemapTileLabelsRibbonPageGroup
    Friend WithEvents TreemapGroupLabelsGroup As DevExpress.DashboardWin.Bars.TreemapGroupLabelsRibbonPageGroup
    Friend WithEvents ColoringOptionsGroup2 As DevExpress.DashboardWin.Bars.ColoringOptionsRibbonPageGroup
    Friend WithEvents ImageToolsCategory As DevExpress.DashboardWin.Bars.ImageToolsRibbonPageCategory
    Friend WithEvents ImageItemDesignPage As DevExpress.DashboardWin.Bars.DashboardItemDesignRibbonPage
    Friend WithEvents ImageCommonItemDesignGroup As DevExpress.DashboardWin.Bars.CommonItemDesignRibbonPageGroup
    Friend WithEvents ImageOpenGroup As DevExpress.DashboardWin.Bars.ImageOpenRibbonPageGroup
    Friend WithEvents ImageSizeModeGroup As DevExpress.DashboardWin.Bars.ImageSizeModeRibbonPageGroup
    Friend WithEvents ImageAlignmentGroup As DevExpress.DashboardWin.Bars.ImageAlignmentRibbonPageGroup
    Friend WithEvents GroupToolsCategory As DevExpress.DashboardWin.Bars.GroupToolsRibbonPageCategory
    Friend WithEvents DataItemsPage As DevExpress.DashboardWin.Bars.DataRibbonPage
    Friend WithEvents MasterFilterItemsGroup As DevExpress.DashboardWin.Bars.MasterFilterRibbonPageGroup
    Friend WithEvents GroupItemDesignPage As DevExpress.DashboardWin.Bars.DashboardItemDesignRibbonPage
    Friend WithEvents GroupCommonItemDesignGroup As DevExpress.DashboardWin.Bars.CommonItemDesignRibbonPageGroup
    Friend WithEvents TextBoxEditorCategory As DevExpress.DashboardWin.Bars.TextBoxEditorRibbonPageCategory
    Friend WithEvents FilePage As DevExpress.XtraRichEdit.UI.FileRibbonPage
    Friend WithEvents CommonGroup As DevExpress.XtraRichEdit.UI.CommonRibbonPageGroup
    Friend WithEvents HomePage As DevExpress.XtraRichEdit.UI.HomeRibbonPage
    Friend WithEvents ClipboardGroup2 As DevExpress.XtraRichEdit.UI.ClipboardRibbonPageGroup
    Friend WithEvents FontPageGroup As DevExpress.XtraRichEdit.UI.FontRibbonPageGroup
    Friend WithEvents ParagraphGroup As DevExpress.XtraRichEdit.UI.ParagraphRibbonPageGroup
    Friend WithEvents StylesGroup As DevExpress.XtraRichEdit.UI.StylesRibbonPageGroup
    Friend WithEvents EditingGroup As DevExpress.XtraRichEdit.UI.EditingRibbonPageGroup
    Friend WithEvents InsertPage As DevExpress.XtraRichEdit.UI.InsertRibbonPage
    Friend WithEvents TablesGroup As DevExpress.XtraRichEdit.UI.TablesRibbonPageGroup
    Friend WithEvents IllustrationsGroup As DevExpress.XtraRichEdit.UI.IllustrationsRibbonPageGroup
    Friend WithEvents LinksGroup As DevExpress.XtraRichEdit.UI.LinksRibbonPageGroup
    Friend WithEvents SymbolsGroup As DevExpress.XtraRichEdit.UI.SymbolsRibbonPageGroup
    Friend WithEvents PageLayoutPage As DevExpress.XtraRichEdit.UI.PageLayoutRibbonPage
    Friend WithEvents PageBackgroundGroup As DevExpress.XtraRichEdit.UI.PageBackgroundRibbonPageGroup
    Friend WithEvents TableDesignPage As DevExpress.XtraRichEdit.UI.TableDesignRibbonPage
    Friend WithEvents TableStyleOptionsGroup As DevExpress.XtraRichEdit.UI.TableStyleOptionsRibbonPageGroup
    Friend WithEvents TableStylesGroup As DevExpress.XtraRichEdit.UI.TableStylesRibbonPageGroup
End Class
End Namespace
