' Declares the ribbon components and dashboard state of the partial DashboardRibbonForm class,
' which inherits eBookGeneralRibbonForm. The component fields are declared WithEvents, so any
' Handles clause in the class follows whichever instance is currently assigned to the field. Four
' public properties wrap plain backing fields with no validation or side effects.
Imports DevExpress.DashboardWin.Bars
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects

Namespace eBOOK.Forms
Partial Public Class DashboardRibbonForm
    Inherits eBookGeneralRibbonForm

    ''' <summary>
    ''' Table and floating-picture groups are fully qualified from the XtraRichEdit UI namespace,
    ''' unlike the dashboard groups below, which resolve through the DashboardWin.Bars import.
    ''' </summary>
    Friend WithEvents tableBordersGroup As DevExpress.XtraRichEdit.UI.TableDrawBordersRibbonPageGroup
    Friend WithEvents tableLayoutPage As DevExpress.XtraRichEdit.UI.TableLayoutRibbonPage
    Friend WithEvents tableGroup As DevExpress.XtraRichEdit.UI.TableTableRibbonPageGroup
    Friend WithEvents rowsAndColumnsGroup As DevExpress.XtraRichEdit.UI.TableRowsAndColumnsRibbonPageGroup
    Friend WithEvents tableMergeGroup As DevExpress.XtraRichEdit.UI.TableMergeRibbonPageGroup
    Friend WithEvents cellSizeGroup As DevExpress.XtraRichEdit.UI.TableCellSizeRibbonPageGroup
    Friend WithEvents tableAlignmentGroup As DevExpress.XtraRichEdit.UI.TableAlignmentRibbonPageGroup
    Friend WithEvents pictureFormatPage As DevExpress.XtraRichEdit.UI.FloatingPictureToolsFormatPage
    Friend WithEvents pictureShapeStylesGroup As DevExpress.XtraRichEdit.UI.FloatingPictureToolsShapeStylesPageGroup
    Friend WithEvents pictureArrangeGroup As DevExpress.XtraRichEdit.UI.FloatingPictureToolsArrangePageGroup
    Friend WithEvents alignRightToggle As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentRightItem

    Friend WithEvents fileGroup As FileRibbonPageGroup
    Friend WithEvents quickAccessHistoryGroup As QuickAccessHistoryRibbonPageGroup
    Friend WithEvents historyGroup As HistoryRibbonPageGroup
    Friend WithEvents insertGroup As InsertRibbonPageGroup
    Friend WithEvents itemOperationGroup As ItemOperationRibbonPageGroup
    Friend WithEvents groupOperationGroup As GroupOperationRibbonPageGroup
    Friend WithEvents dashboardDesignGroup As DashboardDesignRibbonPageGroup
    Friend WithEvents dataSourcePage As DataSourceRibbonPage
    Friend WithEvents dataSourceGroup As DataSourceRibbonPageGroup
    Friend WithEvents sqlQueryGroup As SqlDataSourceQueryRibbonPageGroup
    Friend WithEvents extractSourceGroup As ExtractSourceRibbonPageGroup
    Friend WithEvents dataSourceFilteringGroup As DataSourceFilteringRibbonPageGroup
    Friend WithEvents viewPage As ViewRibbonPage
    Friend WithEvents skinsGroup As SkinsRibbonPageGroup

    ''' <summary>
    ''' Assigning a different controller to one of these WithEvents fields detaches Handles-bound
    ''' handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents dashboardBarController As DashboardBarController
    Friend WithEvents textBoxEditorController As TextBoxEditorBarController

    Friend WithEvents actionButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents auxiliaryButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ribbonGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup

    ''' <summary>
    ''' None of these has an initializer, so until a setter runs the flag is False and the strings
    ''' and list are Nothing.
    ''' </summary>
    Private _fromDashboardFlag As Boolean
    Private _dashboardXmlNameText As String
    Private _dashboardXmlContentText As String
    Private _allQuestionList As List(Of CLS_ReportQuestionInfo)

    ''' <summary>
    ''' Stores and returns the flag only; nothing in this class reacts when it changes.
    ''' </summary>
    Public Property FromDashboard As Boolean
        Get
            Return _fromDashboardFlag
        End Get
        Set(value As Boolean)
            _fromDashboardFlag = value
        End Set
    End Property

    Public Property DashboardXMLName As String
        Get
            Return _dashboardXmlNameText
        End Get
        Set(value As String)
            _dashboardXmlNameText = value
        End Set
    End Property

    ''' <summary>
    ''' The XML is held as a whole string, and the setter accepts any text, including Nothing,
    ''' without parsing it.
    ''' </summary>
    Public Property DashboardXMLContent As String
        Get
            Return _dashboardXmlContentText
        End Get
        Set(value As String)
            _dashboardXmlContentText = value
        End Set
    End Property

    ''' <summary>
    ''' The getter hands back the stored list reference itself, so items added or removed by a
    ''' caller change the form's own list.
    ''' </summary>
    Public Property AllQuestions As List(Of CLS_ReportQuestionInfo)
        Get
            Return _allQuestionList
        End Get
        Set(value As List(Of CLS_ReportQuestionInfo))
            _allQuestionList = value
        End Set
    End Property
End Class
End Namespace
