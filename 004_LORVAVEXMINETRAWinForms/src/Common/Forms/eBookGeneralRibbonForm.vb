Imports System.ComponentModel
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports LORVAVEX.EVRERA.Interfaces
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects

''' <summary>
''' The base window of the eBook and CHK_NET programs: a ribbon at the top, the client panel that
''' the derived form fills, and a status bar with the form's name, the user, the program message
''' and a progress bar. Derived designers fill RibbonControl, ClientPanel and
''' GeneralSmallImageCollection; their Load/Activated handlers run once while bStart is True and
''' hold their nested events with bEnableEvents.
''' </summary>
Public Class eBookGeneralRibbonForm
    Inherits RibbonForm
    Implements iDocumentable

    ''' <summary>True until the derived form's first Load/Activated has run its setup.</summary>
    Public bStart As Boolean = True
    ''' <summary>False while a handler is busy, so the events it raises do not run handlers.</summary>
    Public bEnableEvents As Boolean = True

    Private components As IContainer
    Protected Friend WithEvents RibbonControl As RibbonControl
    Protected Friend WithEvents ClientPanel As DevExpress.XtraEditors.PanelControl
    Protected Friend WithEvents GeneralSmallImageCollection As DevExpress.Utils.ImageCollection
    Protected Friend WithEvents RepositoryItemProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
    Protected Friend WithEvents RibbonStatusBar As RibbonStatusBar
    Protected Friend WithEvents FormNameBarStaticItem As BarStaticItem
    Protected Friend WithEvents UserNameBarStaticItem As BarStaticItem
    Protected Friend WithEvents ProgramMessageBarStaticItem As BarStaticItem
    Protected Friend WithEvents VersionBarStaticItem As BarStaticItem
    Protected Friend WithEvents ProgressBarEditItem As BarEditItem

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        components = New Container()
        RibbonControl = New RibbonControl()
        ClientPanel = New DevExpress.XtraEditors.PanelControl()
        GeneralSmallImageCollection = New DevExpress.Utils.ImageCollection(components)
        RepositoryItemProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar()
        RibbonStatusBar = New RibbonStatusBar()
        FormNameBarStaticItem = New BarStaticItem() With {.Name = "FormNameBarStaticItem"}
        UserNameBarStaticItem = New BarStaticItem() With {.Name = "UserNameBarStaticItem"}
        ProgramMessageBarStaticItem = New BarStaticItem() With {.Name = "ProgramMessageBarStaticItem"}
        VersionBarStaticItem = New BarStaticItem() With {.Name = "VersionBarStaticItem"}
        ProgressBarEditItem = New BarEditItem() With {.Name = "ProgressBarEditItem", .Edit = RepositoryItemProgressBar1, .Visibility = BarItemVisibility.Never}
        SuspendLayout()

        RibbonControl.Name = "RibbonControl"
        RibbonControl.Dock = DockStyle.Top
        RibbonControl.Images = GeneralSmallImageCollection
        RibbonControl.StatusBar = RibbonStatusBar
        RibbonControl.Items.AddRange(New BarItem() {FormNameBarStaticItem, UserNameBarStaticItem, ProgramMessageBarStaticItem, VersionBarStaticItem, ProgressBarEditItem})

        ClientPanel.Name = "ClientPanel"
        ClientPanel.Dock = DockStyle.Fill
        ClientPanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder

        RibbonStatusBar.Name = "RibbonStatusBar"
        RibbonStatusBar.Ribbon = RibbonControl
        RibbonStatusBar.ItemLinks.Add(FormNameBarStaticItem)
        RibbonStatusBar.ItemLinks.Add(UserNameBarStaticItem)
        RibbonStatusBar.ItemLinks.Add(ProgramMessageBarStaticItem)
        RibbonStatusBar.ItemLinks.Add(VersionBarStaticItem)
        RibbonStatusBar.ItemLinks.Add(ProgressBarEditItem)

        ' The client panel fills what the ribbon (top) and the status bar (bottom) leave.
        Controls.Add(ClientPanel)
        Controls.Add(RibbonControl)
        Controls.Add(RibbonStatusBar)
        Ribbon = RibbonControl
        StatusBar = RibbonStatusBar
        ClientSize = New Size(800, 450)
        Name = "eBookGeneralRibbonForm"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>Shows Message in the status bar (an empty string clears it).</summary>
    Public Sub SetProgramMessage(ByVal Message As String)
        ProgramMessageBarStaticItem.Caption = If(Message, String.Empty)
        RibbonStatusBar.Refresh()
    End Sub

    ''' <summary>The kind of Minetra element the derived form shows; derived forms name theirs.</summary>
    Protected Overridable Function SetElementType() As CLS_OptionTypeInfo.eMinetraElement
        Return CLS_OptionTypeInfo.eMinetraElement.None
    End Function

    ''' <summary>Set by forms that may fall back to the program's general documentation.</summary>
    Public Property AllowGenericDocumentation As Boolean

#Region "iDocumentable"
    Public Property UrlDocumentation As String Implements iDocumentable.UrlDocumentation
    Public Property ProgramadorAutor As String Implements iDocumentable.ProgramadorAutor
    Public Property FechaCreacionFormulario As Date Implements iDocumentable.FechaCreacionFormulario
    Public Property DescripcionFormulario As String Implements iDocumentable.DescripcionFormulario
    ' The designers of the derived forms spell this one with its accent.
    Public Property ProgramadorUltimaModificación As String Implements iDocumentable.ProgramadorUltimaModificacion
    Public Property FechaModificacionFormulario As Date Implements iDocumentable.FechaModificacionFormulario
#End Region
End Class
