Namespace eBOOK.Forms
Partial Class DashboardRibbonForm
    Inherits eBookGeneralRibbonForm

    Friend WithEvents toggleFontItalicItem As DevExpress.XtraRichEdit.UI.ToggleFontItalicItem
    Friend WithEvents toggleFontUnderlineItem As DevExpress.XtraRichEdit.UI.ToggleFontUnderlineItem
    Friend WithEvents toggleFontDoubleUnderlineItem As DevExpress.XtraRichEdit.UI.ToggleFontDoubleUnderlineItem
    Friend WithEvents toggleFontStrikeoutItem As DevExpress.XtraRichEdit.UI.ToggleFontStrikeoutItem
    Friend WithEvents toggleFontDoubleStrikeoutItem As DevExpress.XtraRichEdit.UI.ToggleFontDoubleStrikeoutItem
    Friend WithEvents toggleFontSuperscriptItem As DevExpress.XtraRichEdit.UI.ToggleFontSuperscriptItem
    Friend WithEvents toggleFontSubscriptItem As DevExpress.XtraRichEdit.UI.ToggleFontSubscriptItem
    Friend WithEvents fontStyleGroup As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents changeFontColorItem As DevExpress.XtraRichEdit.UI.ChangeFontColorItem
    Friend WithEvents changeFontHighlightColorItem As DevExpress.XtraRichEdit.UI.ChangeFontHighlightColorItem
    Friend WithEvents changeTextCaseItem As DevExpress.XtraRichEdit.UI.ChangeTextCaseItem
    Friend WithEvents makeTextUpperCaseItem As DevExpress.XtraRichEdit.UI.MakeTextUpperCaseItem
    Friend WithEvents makeTextLowerCaseItem As DevExpress.XtraRichEdit.UI.MakeTextLowerCaseItem
    Friend WithEvents capitalizeEachWordCaseItem As DevExpress.XtraRichEdit.UI.CapitalizeEachWordCaseItem
    Friend WithEvents toggleTextCaseItem As DevExpress.XtraRichEdit.UI.ToggleTextCaseItem
    Friend WithEvents clearFormattingItem As DevExpress.XtraRichEdit.UI.ClearFormattingItem
    Friend WithEvents clearFormattingGroup As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents toggleBulletedListItem As DevExpress.XtraRichEdit.UI.ToggleBulletedListItem
    Friend WithEvents toggleNumberingListItem As DevExpress.XtraRichEdit.UI.ToggleNumberingListItem
    Friend WithEvents toggleMultiLevelListItem As DevExpress.XtraRichEdit.UI.ToggleMultiLevelListItem
    Friend WithEvents listGroup As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents decreaseIndentItem As DevExpress.XtraRichEdit.UI.DecreaseIndentItem
    Friend WithEvents increaseIndentItem As DevExpress.XtraRichEdit.UI.IncreaseIndentItem
    Friend WithEvents toggleShowWhitespaceItem As DevExpress.XtraRichEdit.UI.ToggleShowWhitespaceItem
    Friend WithEvents viewGroup As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents toggleParagraphAlignmentLeftItem As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentLeftItem
    Friend WithEvents toggleParagraphAlignmentCenterItem As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentCenterItem
    Friend WithEvents toggleParagraphAlignmentJustifyItem As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentJustifyItem
    Friend WithEvents spacingGroup As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents changeParagraphLineSpacingItem As DevExpress.XtraRichEdit.UI.ChangeParagraphLineSpacingItem
    Friend WithEvents setSingleParagraphSpacingItem As DevExpress.XtraRichEdit.UI.SetSingleParagraphSpacingItem
    Friend WithEvents setSesquialteralParagraphSpacingItem As DevExpress.XtraRichEdit.UI.SetSesquialteralParagraphSpacingItem
    Friend WithEvents setDoubleParagraphSpacingItem As DevExpress.XtraRichEdit.UI.SetDoubleParagraphSpacingItem
    Friend WithEvents showLineSpacingFormItem As DevExpress.XtraRichEdit.UI.ShowLineSpacingFormItem
    Friend WithEvents addSpacingBeforeParagraphItem As DevExpress.XtraRichEdit.UI.AddSpacingBeforeParagraphItem
    Friend WithEvents removeSpacingBeforeParagraphItem As DevExpress.XtraRichEdit.UI.RemoveSpacingBeforeParagraphItem
    Friend WithEvents addSpacingAfterParagraphItem As DevExpress.XtraRichEdit.UI.AddSpacingAfterParagraphItem
    Friend WithEvents removeSpacingAfterParagraphItem As DevExpress.XtraRichEdit.UI.RemoveSpacingAfterParagraphItem
    Friend WithEvents changeParagraphBackColorItem As DevExpress.XtraRichEdit.UI.ChangeParagraphBackColorItem
    Friend WithEvents galleryChangeStyleItem As DevExpress.XtraRichEdit.UI.GalleryChangeStyleItem
    Friend WithEvents findItem As DevExpress.XtraRichEdit.UI.FindItem
End Class
End Namespace
