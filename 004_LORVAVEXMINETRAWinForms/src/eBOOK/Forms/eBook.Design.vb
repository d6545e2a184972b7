' Declares the DevExpress Dashboard ribbon bar items that the dashboard ribbon form uses for
' gauges, range filters, maps, filter elements, images and treemaps. Each item is kept in a Friend
' WithEvents field. Any handler in the partial class that names the field in a Handles clause is
' attached whenever the field is assigned, and detached from the old instance when it is replaced.
' Option Strict Off lets the whole file use late binding and implicit narrowing conversions.
Option Strict Off
Option Explicit On


Namespace eBOOK.Forms
Partial Public Class DashboardRibbonForm
    Inherits eBookGeneralRibbonForm

#Region " __ ESTILOS indicadores tipo 1 "

    ''' <summary>
    ''' The three style items each stand for one gauge layout (three-quarter circular, horizontal
    ''' linear, vertical linear), while gaugeShowCaptionsItem is an independent caption toggle
    ''' rather than a fourth style.
    ''' </summary>
    Friend WithEvents gaugeStyleThreeForthCircularItem As DevExpress.DashboardWin.Bars.GaugeStyleThreeForthCircularBarItem

    Friend WithEvents gaugeStyleLinearHorizontalItem As DevExpress.DashboardWin.Bars.GaugeStyleLinearHorizontalBarItem

    Friend WithEvents gaugeStyleLinearVerticalItem As DevExpress.DashboardWin.Bars.GaugeStyleLinearVerticalBarItem

    Friend WithEvents gaugeShowCaptionsItem As DevExpress.DashboardWin.Bars.GaugeShowCaptionsBarItem

#End Region

#Region " __ FILTRO DE RANGO "

    ''' <summary>
    ''' A gallery item, unlike the single-button items around it, offers a set of series types for
    ''' the range filter to choose from.
    ''' </summary>
    Friend WithEvents galleryRangeFilterSeriesTypeItem As DevExpress.DashboardWin.Bars.GalleryRangeFilterSeriesTypeItem

#End Region

#Region " __ MAPAS (centrado, zoom, capas, datos)  __ "

    ''' <summary>
    ''' These map items cover navigation locking, shape label attributes and legend visibility,
    ''' which are settings shared across map kinds.
    ''' </summary>
    Friend WithEvents mapLockNavigationItem As DevExpress.DashboardWin.Bars.MapLockNavigationBarItem

    Friend WithEvents choroplethMapShapeLabelsAttributeItem As DevExpress.DashboardWin.Bars.ChoroplethMapShapeLabelsAttributeBarItem

    Friend WithEvents mapShowLegendItem As DevExpress.DashboardWin.Bars.MapShowLegendBarItem

#End Region

#Region " __ MAPAS (leyenda subtipos) "

    Friend WithEvents galleryMapLegendPositionItem As DevExpress.DashboardWin.Bars.GalleryMapLegendPositionItem

#End Region

#Region " __ MAPAS (agrupación de puntos) "

    Friend WithEvents geoPointMapClusterizationItem As DevExpress.DashboardWin.Bars.GeoPointMapClusterizationBarItem

#End Region

#Region " __ MAPAS (títulos de forma) "

    Friend WithEvents mapShapeTitleAttributeItem As DevExpress.DashboardWin.Bars.MapShapeTitleAttributeBarItem

#End Region

#Region " __ MAPAS (leyenda ponderada) "

    ''' <summary>
    ''' The None, Linear and Nested items are alternative weighted legend types offered under
    ''' changeWeightedLegendTypeItem, and galleryWeightedLegendPositionItem places that legend
    ''' separately from the ordinary map legend gallery above.
    ''' </summary>
    Friend WithEvents changeWeightedLegendTypeItem As DevExpress.DashboardWin.Bars.ChangeWeightedLegendTypeBarItem
    Friend WithEvents weightedLegendNoneItem As DevExpress.DashboardWin.Bars.WeightedLegendNoneBarItem
    Friend WithEvents weightedLegendLinearItem As DevExpress.DashboardWin.Bars.WeightedLegendLinearBarItem
    Friend WithEvents weightedLegendNestedItem As DevExpress.DashboardWin.Bars.WeightedLegendNestedBarItem
    Friend WithEvents galleryWeightedLegendPositionItem As DevExpress.DashboardWin.Bars.GalleryWeightedLegendPositionItem

#End Region

#Region " __ MAPAS (pie) "

    Friend WithEvents pieMapIsWeightedItem As DevExpress.DashboardWin.Bars.PieMapIsWeightedBarItem

#End Region

#Region " __ FILTRO __ "

    ''' <summary>
    ''' The four type items (standard or checked combo box, checked or radio list box) are
    ''' alternative presentations of a filter element. The show-all and search items below are
    ''' toggles that sit alongside whichever type is chosen.
    ''' </summary>
    Friend WithEvents comboBoxStandardTypeItem As DevExpress.DashboardWin.Bars.ComboBoxStandardTypeBarItem

    Friend WithEvents comboBoxCheckedTypeItem As DevExpress.DashboardWin.Bars.ComboBoxCheckedTypeBarItem
    Friend WithEvents listBoxCheckedTypeItem As DevExpress.DashboardWin.Bars.ListBoxCheckedTypeBarItem

    Friend WithEvents listBoxRadioTypeItem As DevExpress.DashboardWin.Bars.ListBoxRadioTypeBarItem

    Friend WithEvents filterElementShowAllValueItem As DevExpress.DashboardWin.Bars.FilterElementShowAllValueBarItem
    Friend WithEvents filterElementEnableSearchItem As DevExpress.DashboardWin.Bars.FilterElementEnableSearchBarItem

    ''' <summary>
    ''' Applies to the tree view filter element, not to the combo box or list box types.
    ''' </summary>
    Friend WithEvents treeViewAutoExpandItem As DevExpress.DashboardWin.Bars.TreeViewAutoExpandBarItem

#End Region

#Region " IMAGEN "

    ''' <summary>
    ''' Clip, Stretch, Squeeze and Zoom are four alternative size modes for an image item.
    ''' </summary>
    Friend WithEvents imageSizeModeClipItem As DevExpress.DashboardWin.Bars.ImageSizeModeClipBarItem
    Friend WithEvents imageSizeModeStretchItem As DevExpress.DashboardWin.Bars.ImageSizeModeStretchBarItem
    Friend WithEvents imageSizeModeSqueezeItem As DevExpress.DashboardWin.Bars.ImageSizeModeSqueezeBarItem
    Friend WithEvents imageSizeModeZoomItem As DevExpress.DashboardWin.Bars.ImageSizeModeZoomBarItem

    ''' <summary>
    ''' The nine alignment items form a grid of top, center and bottom by left, center and right.
    ''' The center-center item is stored as _imageAlignmentCenterItem, so code that builds field
    ''' names from the pattern of the other eight will not find it.
    ''' </summary>
    Friend WithEvents imageAlignmentTopLeftItem As DevExpress.DashboardWin.Bars.ImageAlignmentTopLeftBarItem
    Friend WithEvents imageAlignmentCenterLeftItem As DevExpress.DashboardWin.Bars.ImageAlignmentCenterLeftBarItem
    Friend WithEvents imageAlignmentBottomLeftItem As DevExpress.DashboardWin.Bars.ImageAlignmentBottomLeftBarItem
    Friend WithEvents imageAlignmentTopCenterItem As DevExpress.DashboardWin.Bars.ImageAlignmentTopCenterBarItem
    Friend WithEvents _imageAlignmentCenterItem As DevExpress.DashboardWin.Bars.ImageAlignmentCenterCenterBarItem
    Friend WithEvents imageAlignmentBottomCenterItem As DevExpress.DashboardWin.Bars.ImageAlignmentBottomCenterBarItem
    Friend WithEvents imageAlignmentTopRightItem As DevExpress.DashboardWin.Bars.ImageAlignmentTopRightBarItem
    Friend WithEvents imageAlignmentCenterRightItem As DevExpress.DashboardWin.Bars.ImageAlignmentCenterRightBarItem
    Friend WithEvents imageAlignmentBottomRightItem As DevExpress.DashboardWin.Bars.ImageAlignmentBottomRightBarItem

#End Region

#Region " TREEMAP (diseño) "

    ''' <summary>
    ''' Slice-and-dice, squarified and striped are alternative layout algorithms, and
    ''' treemapLayoutDirectionItem sets direction independently of which one is chosen.
    ''' </summary>
    Friend WithEvents treemapSliceAndDiceLayoutAlgorithmItem As DevExpress.DashboardWin.Bars.TreemapSliceAndDiceLayoutAlgorithmBarItem
    Friend WithEvents treemapSquarifiedLayoutAlgorithmItem As DevExpress.DashboardWin.Bars.TreemapSquarifiedLayoutAlgorithmBarItem
    Friend WithEvents treemapStripedLayoutAlgorithmItem As DevExpress.DashboardWin.Bars.TreemapStripedLayoutAlgorithmBarItem

    Friend WithEvents treemapLayoutDirectionItem As DevExpress.DashboardWin.Bars.TreemapLayoutDirectionBarItem

#End Region

End Class
End Namespace
