Imports DevExpress.XtraBars
Imports DevExpress.XtraRichEdit.UI
Imports DevExpress.XtraRichEdit.Forms.Design
Namespace eBOOK.Forms
Partial Class DashboardRibbonForm
    Inherits eBookGeneralRibbonForm

    Friend WithEvents Ribbon_ReplaceAction As DevExpress.XtraRichEdit.UI.ReplaceItem
    Friend WithEvents Ribbon_InsertTable As DevExpress.XtraRichEdit.UI.InsertTableItem
    Friend WithEvents Ribbon_InsertPictureInInsertTab As DevExpress.XtraRichEdit.UI.InsertPictureItem
    Friend WithEvents Ribbon_InsertFloatingPicture As DevExpress.XtraRichEdit.UI.InsertFloatingPictureItem
    Friend WithEvents Ribbon_InsertBookmarkInInsertTab As DevExpress.XtraRichEdit.UI.InsertBookmarkItem
    Friend WithEvents Ribbon_InsertHyperlinkInInsertTab As DevExpress.XtraRichEdit.UI.InsertHyperlinkItem
    Friend WithEvents Ribbon_InsertSymbolInInsertTab As DevExpress.XtraRichEdit.UI.InsertSymbolItem
    Friend WithEvents Ribbon_ChangePageColor As DevExpress.XtraRichEdit.UI.ChangePageColorItem

    Friend WithEvents Ribbon_ToggleFirstRowCondFmt As DevExpress.XtraRichEdit.UI.ToggleFirstRowItem
    Friend WithEvents Ribbon_ToggleLastRowCondFmt As DevExpress.XtraRichEdit.UI.ToggleLastRowItem
    Friend WithEvents Ribbon_ToggleBandedRowsCondFmt As DevExpress.XtraRichEdit.UI.ToggleBandedRowsItem
    Friend WithEvents Ribbon_ToggleFirstColumnCondFmt As DevExpress.XtraRichEdit.UI.ToggleFirstColumnItem
    Friend WithEvents Ribbon_ToggleLastColumnCondFmt As DevExpress.XtraRichEdit.UI.ToggleLastColumnItem
    Friend WithEvents Ribbon_ToggleBandedColumnsCondFmt As DevExpress.XtraRichEdit.UI.ToggleBandedColumnsItem
    Friend WithEvents Ribbon_GalleryChangeTableStyle As DevExpress.XtraRichEdit.UI.GalleryChangeTableStyleItem

    Friend WithEvents Ribbon_ChangeTableBorderLineStyle As DevExpress.XtraRichEdit.UI.ChangeTableBorderLineStyleItem
    Friend WithEvents Ribbon_RepositoryItemBorderLineStyle As DevExpress.XtraRichEdit.Forms.Design.RepositoryItemBorderLineStyle
    Friend WithEvents Ribbon_ChangeTableBorderLineWeight As DevExpress.XtraRichEdit.UI.ChangeTableBorderLineWeightItem
    Friend WithEvents Ribbon_RepositoryItemBorderLineWeight As DevExpress.XtraRichEdit.Forms.Design.RepositoryItemBorderLineWeight
    Friend WithEvents Ribbon_ChangeTableBorderColor As DevExpress.XtraRichEdit.UI.ChangeTableBorderColorItem

    Friend WithEvents Ribbon_ChangeTableBorders As DevExpress.XtraRichEdit.UI.ChangeTableBordersItem
    Friend WithEvents Ribbon_ToggleTableCellsBottomBorder As DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomBorderItem
    Friend WithEvents Ribbon_ToggleTableCellsTopBorder As DevExpress.XtraRichEdit.UI.ToggleTableCellsTopBorderItem
    Friend WithEvents Ribbon_ToggleTableCellsLeftBorder As DevExpress.XtraRichEdit.UI.ToggleTableCellsLeftBorderItem
    Friend WithEvents Ribbon_ToggleTableCellsRightBorder As DevExpress.XtraRichEdit.UI.ToggleTableCellsRightBorderItem
    Friend WithEvents Ribbon_ResetTableCellsAllBorders As DevExpress.XtraRichEdit.UI.ResetTableCellsAllBordersItem
    Friend WithEvents Ribbon_ToggleTableCellsAllBorders As DevExpress.XtraRichEdit.UI.ToggleTableCellsAllBordersItem
    Friend WithEvents Ribbon_ToggleTableCellsOutsideBorder As DevExpress.XtraRichEdit.UI.ToggleTableCellsOutsideBorderItem
    Friend WithEvents Ribbon_ToggleTableCellsInsideBorder As DevExpress.XtraRichEdit.UI.ToggleTableCellsInsideBorderItem
    Friend WithEvents Ribbon_ToggleTableCellsInsideHorizontalBorder As DevExpress.XtraRichEdit.UI.ToggleTableCellsInsideHorizontalBorderItem
    Friend WithEvents Ribbon_ToggleTableCellsInsideVerticalBorder As DevExpress.XtraRichEdit.UI.ToggleTableCellsInsideVerticalBorderItem
    Friend WithEvents Ribbon_ToggleShowTableGridLines As DevExpress.XtraRichEdit.UI.ToggleShowTableGridLinesItem
    Friend WithEvents Ribbon_ChangeTableCellsShading As DevExpress.XtraRichEdit.UI.ChangeTableCellsShadingItem

    Friend WithEvents Ribbon_SelectTableElements As DevExpress.XtraRichEdit.UI.SelectTableElementsItem
    Friend WithEvents Ribbon_SelectTableCell As DevExpress.XtraRichEdit.UI.SelectTableCellItem
    Friend WithEvents Ribbon_SelectTableColumn As DevExpress.XtraRichEdit.UI.SelectTableColumnItem
    Friend WithEvents Ribbon_SelectTableRow As DevExpress.XtraRichEdit.UI.SelectTableRowItem
    Friend WithEvents Ribbon_SelectTable As DevExpress.XtraRichEdit.UI.SelectTableItem

    Friend WithEvents Ribbon_ShowTablePropertiesForm As DevExpress.XtraRichEdit.UI.ShowTablePropertiesFormItem
    Friend WithEvents Ribbon_DeleteTableElements As DevExpress.XtraRichEdit.UI.DeleteTableElementsItem
    Friend WithEvents Ribbon_ShowDeleteTableCellsForm As DevExpress.XtraRichEdit.UI.ShowDeleteTableCellsFormItem

    Friend WithEvents Ribbon_DeleteTableColumns As DevExpress.XtraRichEdit.UI.DeleteTableColumnsItem

End Class
End Namespace
