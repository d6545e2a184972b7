' Declares the designer side of a DevExpress user control that shows download entries as cards in
' a LayoutView grid, together with the state the rest of the class works with. The grid members
' form one display chain: the GridControl hosts the LayoutView, the view's columns carry the
' values, the repository editors draw each column's cells, and each LayoutViewField places a
' column inside the card. The constructor only runs InitializeComponent. The field initializers
' below run before it, so the three message strings are decrypted every time an instance is
' created.
Imports System
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils

Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Layout

Imports LORVAVEX.EVRERA.BusinessLayer.CLS_File
Imports LORVAVEX.EVRERA.BusinessLayer.CLS_Encryption
Imports LORVAVEX.EVRERA.BackgroundTask

Imports LORVAVEX.EVRERA.Controls
Imports LORVAVEX.EVRERA.Controls.CTRL_Messages
Imports LORVAVEX.EVRERA.Controls.CTRL_LoadingSplash
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer

Namespace Controls
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class DownloadSatellitesXtraUserControl
    Inherits DevExpress.XtraEditors.XtraUserControl

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every grid member is Private and declared without WithEvents, so handlers for their events
    ''' cannot use Handles clauses and must be attached with AddHandler.
    ''' </summary>
    Private ControlGrid_tblDownloadTXT As DevExpress.XtraGrid.GridControl
    Private ControlGridView_tblDownloadTXT As DevExpress.XtraGrid.Views.Layout.LayoutView
    Private Col_DownID As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Private Col_DownDateTime As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Private Col_DownFileSize As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Private Col_DownStatus As DevExpress.XtraGrid.Columns.LayoutViewColumn
    ''' <summary>
    ''' Repository items are editors a column uses to draw and edit its cells: a check box for
    ''' status, hyperlinks for several columns, a picture for the icon and a memo for the
    ''' description.
    ''' </summary>
    Private RepoItemCheckEdit_DownStatus As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Private Col_DownFileID As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Private RepoItemHyperLink_DownFileID As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Private Col_DownFileICO As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Private RepoItemPicture_DownFileICO As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Private RepoItemMemoEdit_DownFileDescription As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Private Col_DownFileDescription As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Private RepoItemHyperLink_DownDateTime As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Private Col_DownProperties As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Private Col_DownPropertyID As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Private RepoItemHyperLink_ApproveDownload As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Private Col_DownLocationName As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Private RepoItemHyperLink_DownLocation As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Private Col_DownRowNumber As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Private Col_Teste As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Private Col_DownLevelStatus As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Private Col_DownItemType As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Private Col_DownExtra As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Private LayoutViewField_DownLocationName As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Private LayoutViewField_DownStatus As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Private LayoutViewField_DownDateTime As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Private LayoutViewField_DownFileSize As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Private LayoutViewField_DownFileDescription As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Private LayoutViewField_EmptyLeft As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Private LayoutViewField_EmptyRight As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Private LayoutViewField_EmptyBottom As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Private LayoutViewField_EmptyTop As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Private LayoutViewField_DownFileICO As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Private LayoutViewField_Teste As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Private LayoutViewField_DownFileID As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Private LayoutViewField_DownID As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Private LayoutViewField_DownPropertyID As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Private LayoutViewField_DownExtra As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Private LayoutViewCard_DownLoads As DevExpress.XtraGrid.Views.Layout.LayoutViewCard

#Region "Initialize"
    ''' <summary>
    ''' VB runs field initializers, including the AES256_Decrypt calls, after the base
    ''' XtraUserControl constructor and before InitializeComponent. An exception from a decryption
    ''' call therefore escapes from New, and no control is created.
    ''' </summary>
    Public Sub New()
        'Inicializar os componentes
        InitializeComponent()
    End Sub
#End Region

#Region "Properties"

    ''' <summary>
    ''' Public and writable, so any caller can change it directly; it starts False on every new
    ''' instance.
    ''' </summary>
    Public UpdateSatelite As Boolean = False
    Private RequestWorker As CLS_BackgroundCallBack

    ''' <summary>
    ''' These reference fields have no initializer and start as Nothing, so using any of them before
    ''' it is assigned raises a NullReferenceException.
    ''' </summary>
    Private LOADING_Filling As CTRL_LoadingSplash
    Private CurrentProjectInfo As CLS_ProjectInfo

    Private LicenseService As CLS_LicenseServiceProxy

    ''' <summary>
    ''' Both flags start True for every new instance.
    ''' </summary>
    Private bOpenInfo As Boolean = True
    Private bOpenLicense As Boolean = True

    ''' <summary>
    ''' AES256_Decrypt is called unqualified because CLS_Encryption is imported. Each string is
    ''' decoded once per instance and kept in plain form for the instance's lifetime.
    ''' </summary>
    Private MESSAGE_DownLoadsInfo As String = AES256_Decrypt("mHx26Qr2nx6XAJwaCWibFHWsBkZdr2L4kpMTOT+6Pqg=")
    Private MESSAGE_ProjectsInfo As String = AES256_Decrypt("uLHOP3l61vordq3GmGQnbCdCuj2vU8pLy2kmcunSR4bsvF49VA/Bq6geTX8NIkSR")
    Private MESSAGE_ProjectsLicense As String = AES256_Decrypt("PpA3vB2N5zp4paHnESGcUMbuymBzK0BprT1+AXVoW4anWLR3yAd+wIVXSqf+I2uE")
#End Region

End Class
End Namespace
