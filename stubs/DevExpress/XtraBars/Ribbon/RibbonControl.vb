' Stand-in for DevExpress.XtraBars.Ribbon (the DevExpress WinForms suite is not served here): the
' ribbon shows one tab per visible page, each group as a captioned box of buttons, one button per
' visible item link; a click raises the item's ItemClick and the ribbon's ItemClick.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors

Namespace DevExpress.XtraBars.Ribbon
    <Flags()>
    Public Enum RibbonItemStyles
        [Default] = 0
        Large = 1
        SmallWithText = 2
        SmallWithoutText = 4
        All = 7
    End Enum

    Public Enum RibbonControlStyle
        [Default]
        Office2007
        Office2010
        Office2013
        Office2019
        MacOffice
        TabletOffice
        OfficeUniversal
    End Enum

    Public Enum ShowPageHeadersMode
        [Default]
        Show
        Hide
        ShowOnMultiplePages
    End Enum

    Public Class RibbonApplicationButtonImageOptions
        Public Property Image As Image
    End Class

    ''' <summary>The quick-access toolbar above the ribbon's pages.</summary>
    Public Class RibbonQuickAccessToolbar
        Implements IBarLinkOwner

        Private ReadOnly _ribbon As RibbonControl

        Friend Sub New(ByVal ribbon As RibbonControl)
            _ribbon = ribbon
            ItemLinks = New BarItemLinkCollection(Me)
        End Sub

        Public ReadOnly Property ItemLinks As BarItemLinkCollection
        Public Property ShowCustomizeItem As Boolean = True

        Private Sub OnItemClick(e As ItemClickEventArgs) Implements IBarLinkOwner.OnItemClick
            _ribbon.RaiseItemClick(e)
        End Sub

        Private Sub OnLinksChanged() Implements IBarLinkOwner.OnLinksChanged
            _ribbon.Rebuild()
        End Sub
    End Class

    Public Class RibbonBarItems
        Inherits System.Collections.ObjectModel.Collection(Of BarItem)

        Private ReadOnly _ribbon As RibbonControl

        Friend Sub New(ByVal ribbon As RibbonControl)
            _ribbon = ribbon
        End Sub

        Public Sub AddRange(ByVal items As BarItem())
            For Each i In items
                If Not Contains(i) Then Add(i)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BarItem)
            MyBase.InsertItem(index, item)
            item.Manager = _ribbon
            If item.Id < 0 Then
                item.Id = _ribbon.MaxItemId
                _ribbon.MaxItemId += 1
            End If
        End Sub

        Public Function FindById(ByVal id As Integer) As BarItem
            Return Me.FirstOrDefault(Function(i) i.Id = id)
        End Function
    End Class

    Public Class RibbonPageGroup
        Inherits Component
        Implements IBarLinkOwner

        Private _text As String = ""
        Private _visible As Boolean = True

        Public Sub New()
            ItemLinks = New BarItemLinkCollection(Me)
        End Sub

        Public Sub New(ByVal text As String)
            Me.New()
            _text = text
        End Sub

        Public ReadOnly Property ItemLinks As BarItemLinkCollection
        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property AllowTextClipping As Boolean = True
        ''' <summary>
        ''' No group caption has a button in this stub, so ShowCaptionButton changes nothing. In
        ''' DevExpress, a true value puts a small button in the corner of the group's caption.
        ''' </summary>
        Public Property ShowCaptionButton As Boolean = True
        Public Property State As Integer
        Friend Property Page As RibbonPage

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                OnLinksChanged()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                OnLinksChanged()
            End Set
        End Property

        Public ReadOnly Property Ribbon As RibbonControl
            Get
                Return If(Page Is Nothing, Nothing, Page.Ribbon)
            End Get
        End Property

        Private Sub OnItemClick(e As ItemClickEventArgs) Implements IBarLinkOwner.OnItemClick
            If Ribbon IsNot Nothing Then Ribbon.RaiseItemClick(e)
        End Sub

        Public Sub OnLinksChanged() Implements IBarLinkOwner.OnLinksChanged
            If Ribbon IsNot Nothing Then Ribbon.Rebuild()
        End Sub
    End Class

    Public Class RibbonPageGroupCollection
        Inherits System.Collections.ObjectModel.Collection(Of RibbonPageGroup)

        Private ReadOnly _page As RibbonPage

        Friend Sub New(ByVal page As RibbonPage)
            _page = page
        End Sub

        Public Sub AddRange(ByVal groups As RibbonPageGroup())
            For Each g In groups
                Add(g)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As RibbonPageGroup)
            MyBase.InsertItem(index, item)
            item.Page = _page
            _page.Changed()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            _page.Changed()
        End Sub
    End Class

    Public Class RibbonPage
        Inherits Component

        Private _text As String = ""
        Private _visible As Boolean = True

        Public Sub New()
            Groups = New RibbonPageGroupCollection(Me)
        End Sub

        Public Sub New(ByVal text As String)
            Me.New()
            _text = text
        End Sub

        Public ReadOnly Property Groups As RibbonPageGroupCollection
        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property ImageOptions As New BarItemImageOptions()
        Friend Property Ribbon As RibbonControl
        Friend Property Category As RibbonPageCategory

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Changed()
            End Set
        End Property

        Friend Sub Changed()
            If Ribbon IsNot Nothing Then Ribbon.Rebuild()
        End Sub
    End Class

    Public Class RibbonPageCollection
        Inherits System.Collections.ObjectModel.Collection(Of RibbonPage)

        Private ReadOnly _ribbon As RibbonControl
        Private ReadOnly _category As RibbonPageCategory

        Friend Sub New(ByVal ribbon As RibbonControl, ByVal category As RibbonPageCategory)
            _ribbon = ribbon
            _category = category
        End Sub

        Public Sub AddRange(ByVal pages As RibbonPage())
            For Each p In pages
                Add(p)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As RibbonPage)
            MyBase.InsertItem(index, item)
            item.Category = _category
            item.Ribbon = If(_ribbon, _category?.Ribbon)
            item.Changed()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim p = Me(index)
            MyBase.RemoveItem(index)
            p.Changed()
            p.Ribbon = Nothing
        End Sub
    End Class

    ''' <summary>A set of contextual pages; its pages show while it is visible.</summary>
    Public Class RibbonPageCategory
        Inherits Component

        Private _visible As Boolean = True
        Private _ribbon As RibbonControl

        Public Sub New()
            Pages = New RibbonPageCollection(Nothing, Me)
        End Sub

        Public ReadOnly Property Pages As RibbonPageCollection
        Public Property Name As String = ""
        Public Property Text As String = ""
        ''' <summary>
        ''' Color is only stored, and category pages show as plain tabs. DevExpress tints the
        ''' category's header and its page tabs with this color.
        ''' </summary>
        Public Property Color As Color

        Friend Property Ribbon As RibbonControl
            Get
                Return _ribbon
            End Get
            Set(value As RibbonControl)
                _ribbon = value
                For Each p In Pages
                    p.Ribbon = value
                Next
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If _ribbon IsNot Nothing Then _ribbon.Rebuild()
            End Set
        End Property
    End Class

    Public Class RibbonPageCategoryCollection
        Inherits System.Collections.ObjectModel.Collection(Of RibbonPageCategory)

        Private ReadOnly _ribbon As RibbonControl

        Friend Sub New(ByVal ribbon As RibbonControl)
            _ribbon = ribbon
        End Sub

        Public Sub AddRange(ByVal categories As RibbonPageCategory())
            For Each c In categories
                Add(c)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As RibbonPageCategory)
            MyBase.InsertItem(index, item)
            item.Ribbon = _ribbon
            _ribbon.Rebuild()
        End Sub
    End Class

    Public Class RibbonControl
        Inherits Panel
        Implements IDXMenuManager, ISupportInitialize

        Private ReadOnly _tabs As New TabControl()
        Private ReadOnly _toolbarPanel As New FlowLayoutPanel()
        Private _initializing As Integer
        Private _rebuilding As Boolean
        Private _selectedPage As RibbonPage

        Public Event ItemClick As ItemClickEventHandler
        Public Event SelectedPageChanged As EventHandler

        Public Sub New()
            Dock = DockStyle.Top
            Height = 120
            Items = New RibbonBarItems(Me)
            Pages = New RibbonPageCollection(Me, Nothing)
            PageCategories = New RibbonPageCategoryCollection(Me)
            Toolbar = New RibbonQuickAccessToolbar(Me)
            ExpandCollapseItem = New BarButtonItem() With {.Name = ""}
            SearchEditItem = New BarEditItem()
            _tabs.Dock = DockStyle.Fill
            _toolbarPanel.Dock = DockStyle.Top
            _toolbarPanel.Height = 0
            _toolbarPanel.AutoSize = True
            Controls.Add(_tabs)
            Controls.Add(_toolbarPanel)
            AddHandler _tabs.SelectedIndexChanged, Sub(s, e)
                                                       If _rebuilding Then Return
                                                       _selectedPage = TryCast(_tabs.SelectedTab?.Tag, RibbonPage)
                                                       RaiseEvent SelectedPageChanged(Me, EventArgs.Empty)
                                                   End Sub
        End Sub

        Public ReadOnly Property Items As RibbonBarItems
        Public ReadOnly Property Pages As RibbonPageCollection
        Public ReadOnly Property PageCategories As RibbonPageCategoryCollection
        Public ReadOnly Property Toolbar As RibbonQuickAccessToolbar
        Public ReadOnly Property ExpandCollapseItem As BarButtonItem
        Public ReadOnly Property SearchEditItem As BarEditItem
        ''' <summary>
        ''' No application button is drawn in this stub, so these image options and
        ''' ShowApplicationButton change nothing. DevExpress draws that button at the ribbon's top
        ''' left.
        ''' </summary>
        Public ReadOnly Property ApplicationButtonImageOptions As New RibbonApplicationButtonImageOptions()
        Public Property MaxItemId As Integer
        Public Property LargeImages As Object
        Public Property Images As Object
        ''' <summary>
        ''' RibbonStyle is only stored and the look never changes with it. In DevExpress, it
        ''' switches the ribbon's layout and paint style.
        ''' </summary>
        Public Property RibbonStyle As RibbonControlStyle = RibbonControlStyle.Default
        Public Property ShowApplicationButton As DefaultBoolean = DefaultBoolean.Default
        ''' <summary>
        ''' This mode is stored but ignored, so the tab headers always show. In DevExpress, Hide
        ''' removes the page headers.
        ''' </summary>
        Public Property ShowPageHeadersMode As ShowPageHeadersMode = ShowPageHeadersMode.Default
        Public Property ShowToolbarCustomizeItem As Boolean = True
        Public Property StatusBar As RibbonStatusBar
        Public Property ApplicationButtonDropDownControl As Object
        ''' <summary>
        ''' Minimized is only stored, so the tabs keep showing their groups. In DevExpress, a
        ''' minimized ribbon shows only the page headers until one is clicked.
        ''' </summary>
        Public Property Minimized As Boolean

        ''' <summary>The pages shown: the ribbon's own and those of visible categories.</summary>
        Public ReadOnly Property TotalPageCount As Integer
            Get
                Return ShownPages().Count
            End Get
        End Property

        Private Function ShownPages() As List(Of RibbonPage)
            Dim all = Pages.Where(Function(p) p.Visible).ToList()
            For Each c In PageCategories.Where(Function(x) x.Visible)
                all.AddRange(c.Pages.Where(Function(p) p.Visible))
            Next
            Return all
        End Function

        Public Property SelectedPage As RibbonPage
            Get
                Return _selectedPage
            End Get
            Set(value As RibbonPage)
                _selectedPage = value
                For Each t As TabPage In _tabs.TabPages
                    If t.Tag Is value Then _tabs.SelectedTab = t
                Next
            End Set
        End Property

        Friend Sub RaiseItemClick(ByVal e As ItemClickEventArgs)
            RaiseEvent ItemClick(Me, e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = Math.Max(0, _initializing - 1)
            Rebuild()
        End Sub

        ''' <summary>Shows the pages, groups and links again as tabs, boxes and buttons.</summary>
        Friend Sub Rebuild()
            If _initializing > 0 OrElse _rebuilding Then Return
            _rebuilding = True
            SuspendLayout()
            Try
                ' The quick-access toolbar shows as a row of buttons above the tabs in this stub.
                ' In DevExpress, it sits in the form's title bar or above or below the ribbon.
                LinkButtons.Fill(_toolbarPanel, Toolbar.ItemLinks, False)
                Dim keep = _selectedPage
                For Each t As TabPage In _tabs.TabPages.Cast(Of TabPage)().ToList()
                    _tabs.TabPages.Remove(t)
                    t.Dispose()
                Next
                For Each page In ShownPages()
                    Dim tab As New TabPage(page.Text) With {.Tag = page}
                    Dim flow As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False}
                    For Each g In page.Groups.Where(Function(x) x.Visible)
                        Dim box As New GroupBox With {.Text = g.Text, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .Tag = g}
                        Dim buttons As New FlowLayoutPanel With {.AutoSize = True, .WrapContents = False, .Dock = DockStyle.Fill}
                        LinkButtons.Fill(buttons, g.ItemLinks, True)
                        box.Controls.Add(buttons)
                        flow.Controls.Add(box)
                    Next
                    tab.Controls.Add(flow)
                    _tabs.TabPages.Add(tab)
                    If page Is keep Then _tabs.SelectedTab = tab
                Next
                If keep Is Nothing OrElse Not ShownPages().Contains(keep) Then _selectedPage = TryCast(_tabs.SelectedTab?.Tag, RibbonPage)
            Finally
                ResumeLayout()
                _rebuilding = False
            End Try
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            Rebuild()
        End Sub
    End Class

    Public Class RibbonStatusBar
        Inherits StatusStrip
        Implements IBarLinkOwner

        Public Sub New()
            ItemLinks = New BarItemLinkCollection(Me)
        End Sub

        Public ReadOnly Property ItemLinks As BarItemLinkCollection
        Public Property Ribbon As RibbonControl

        Private Sub OnItemClick(e As ItemClickEventArgs) Implements IBarLinkOwner.OnItemClick
            If Ribbon IsNot Nothing Then Ribbon.RaiseItemClick(e)
        End Sub

        Private Sub OnLinksChanged() Implements IBarLinkOwner.OnLinksChanged
            Items.Clear()
            For Each link In ItemLinks
                If Not link.Visible OrElse Not link.Item.IsShown Then Continue For
                Dim target = link
                Dim label As New ToolStripStatusLabel(link.Item.DisplayText()) With {.Image = link.Item.ImageOptions.Image}
                If link.Item.Alignment = BarItemLinkAlignment.Right Then label.Alignment = ToolStripItemAlignment.Right
                AddHandler label.Click, Sub(s, e) target.Item.PerformClick(target)
                Items.Add(label)
            Next
        End Sub
    End Class

    ''' <summary>A form with a ribbon docked at its top.</summary>
    Public Class RibbonForm
        Inherits XtraForm

        Private _ribbon As RibbonControl

        Public Property Ribbon As RibbonControl
            Get
                Return _ribbon
            End Get
            Set(value As RibbonControl)
                _ribbon = value
                If value IsNot Nothing AndAlso value.Parent Is Nothing Then Controls.Add(value)
            End Set
        End Property

        Public Property StatusBar As RibbonStatusBar
    End Class

    Public Class BackstageViewClientControl
        Inherits XtraScrollableControl
    End Class

    Public Class BackstageViewControl
        Inherits Panel

        ''' <summary>
        ''' A plain panel that only holds these two references. DevExpress's backstage view lists
        ''' its items as buttons and tabs and opens from the application button.
        ''' </summary>
        Public Property Ribbon As RibbonControl
        Public Property OwnerControl As Control
    End Class
    ''' <summary>A command of the backstage view (a button or a tab); a click raises ItemClick.</summary>
    Public Class BackstageViewItem
        Inherits Component

        Public Event ItemClick As EventHandler

        Public Property Caption As String = ""
        Public Property Name As String = ""
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True

        Public Sub PerformClick()
            If Enabled Then RaiseEvent ItemClick(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class BackstageViewButtonItem
        Inherits BackstageViewItem
    End Class

    Public Class BackstageViewTabItem
        Inherits BackstageViewItem

        Public Property ContentControl As BackstageViewClientControl
        ''' <summary>
        ''' Selected is only stored, so setting it shows no content. In DevExpress, the selected
        ''' tab's ContentControl fills the view's content area.
        ''' </summary>
        Public Property Selected As Boolean
    End Class
End Namespace
