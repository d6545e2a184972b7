' Declares, as fields of one part of a partial class, the grid, its card-style layout view, the
' view's columns, several in-place editor templates and the layout fields that place cells on each
' card. Because each is declared WithEvents, any method of this class can attach to its events
' with a Handles clause. Because each is Friend, other code in the same assembly can also reach
' it. Nothing here creates or connects these objects, so each field holds Nothing until it is
' assigned.
Imports DevExpress.XtraLayout
Imports LORVAVEX.MINETRA.Core.BaseClasses
Imports LORVAVEX.MINETRA.Core.Extensions
Imports LORVAVEX.MINETRA.Core.Forms
Imports LORVAVEX.MINETRA.Data.EFClasses.CHK_NET
Imports DevExpress.XtraEditors.ViewInfo

Namespace Controls
Partial Public Class DownloadSatellitesXtraUserControl
    Inherits DevExpress.XtraEditors.XtraUserControl

#Region "Controles"
    ''' <summary>
    ''' The grid control and its view are separate fields. A LayoutView shows each record as a card
    ''' rather than a row, which is why the columns below use the LayoutViewColumn type.
    ''' </summary>
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents LayoutView1 As DevExpress.XtraGrid.Views.Layout.LayoutView
    Friend WithEvents colRN As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents colSelect As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents colSatelliteID As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents colFTP_LOC As DevExpress.XtraGrid.Columns.LayoutViewColumn
    ''' <summary>
    ''' A repository item is an editor template that a column can use for in-place editing.
    ''' Declaring one does not attach it to any column or field.
    ''' </summary>
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents colComment As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents RepositoryItemHyperLinkEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents colFTP_METADATA As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents RepositoryItemPictureEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents colLib As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents RepositoryItemHyperLinkEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    ''' <summary>
    ''' Refer to these numbered columns by their names as they stand. Renaming one means renaming
    ''' every reference to it, including any Handles clause that names it.
    ''' </summary>
    Friend WithEvents LayoutViewColumn4 As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LayoutViewColumn11 As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents RepositoryItemHyperLinkEdit4 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents LayoutViewColumn3 As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents RepositoryItemHyperLinkEdit5 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents LayoutViewColumn7 As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LayoutViewColumn8 As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LayoutViewColumn2 As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LayoutViewColumn5 As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LayoutViewColumn6 As DevExpress.XtraGrid.Columns.LayoutViewColumn
    ''' <summary>
    ''' There are thirteen LayoutViewField fields here. In a LayoutView, each field is the layout
    ''' item that positions one column's cell within the card.
    ''' </summary>
    Friend WithEvents LayoutViewField1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField2 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField3 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField4 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField5 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField6 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField7 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField8 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField9 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField10 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField11 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField12 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField13 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
#End Region

End Class
End Namespace
