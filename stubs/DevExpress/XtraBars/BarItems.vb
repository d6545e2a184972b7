' Stand-in for the DevExpress.XtraBars items (the DevExpress WinForms suite is not served here):
' bar and ribbon items, their links and ItemClick. Each link is shown as a button by the ribbon or
' bar that holds it; a click on it raises the item's ItemClick.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraBars
    Public Enum BarItemVisibility
        Always
        Never
        OnlyInCustomizing
        OnlyInRuntime
    End Enum

    Public Enum BarItemLinkAlignment
        [Default]
        Left
        Right
        Far = Right
    End Enum

    Public Enum BarItemPaintStyle
        Standard
        Caption
        CaptionGlyph
        CaptionInMenu
    End Enum

    Public Enum BarButtonStyle
        [Default]
        Check
        DropDown
        CheckDropDown
    End Enum

    Public Class ItemClickEventArgs
        Inherits EventArgs

        Public Sub New(ByVal item As BarItem, ByVal link As BarItemLink)
            Me.Item = item
            Me.Link = link
        End Sub

        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property Link As BarItemLink
    End Class

    Public Delegate Sub ItemClickEventHandler(ByVal sender As Object, ByVal e As ItemClickEventArgs)

    Public Class BarItemImageOptions
        Public Event Changed As EventHandler
        Private _image As Image
        Private _largeImage As Image
        Private _imageIndex As Integer = -1
        Private _largeImageIndex As Integer = -1

        Public Property AllowGlyphSkinning As DefaultBoolean = DefaultBoolean.Default
        ''' <summary>
        ''' SvgImage is only stored in this stub: setting it raises no Changed and MakeButton never
        ''' draws it, whereas DevExpress draws an item's SvgImage.
        ''' </summary>
        Public Property SvgImage As Object

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property LargeImage As Image
            Get
                Return _largeImage
            End Get
            Set(value As Image)
                _largeImage = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ImageIndex As Integer
            Get
                Return _imageIndex
            End Get
            Set(value As Integer)
                _imageIndex = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property LargeImageIndex As Integer
            Get
                Return _largeImageIndex
            End Get
            Set(value As Integer)
                _largeImageIndex = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

    ''' <summary>A command of a bar or ribbon. Changed tells the links to show it again.</summary>
    Public Class BarItem
        Inherits Component

        Private _caption As String = ""
        Private _enabled As Boolean = True
        Private _visibility As BarItemVisibility = BarItemVisibility.Always
        Private _superTip As SuperToolTip

        Public Event ItemClick As ItemClickEventHandler
        Public Event ItemPress As ItemClickEventHandler
        Friend Event Changed As EventHandler

        Public Sub New()
            AddHandler ImageOptions.Changed, Sub(s, e) OnChanged()
        End Sub

        Public Property Id As Integer = -1
        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property Hint As String = ""
        Public Property Description As String = ""
        Public Property Alignment As BarItemLinkAlignment = BarItemLinkAlignment.Default
        Public Property PaintStyle As BarItemPaintStyle = BarItemPaintStyle.Standard
        Public Property ItemShortcut As BarShortcut
        Public Property CategoryGuid As Guid
        Public ReadOnly Property ImageOptions As New BarItemImageOptions()
        Public ReadOnly Property Links As New List(Of BarItemLink)
        Public Property Manager As Object

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                OnChanged()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                OnChanged()
            End Set
        End Property

        Public Property Visibility As BarItemVisibility
            Get
                Return _visibility
            End Get
            Set(value As BarItemVisibility)
                _visibility = value
                OnChanged()
            End Set
        End Property

        Public Property SuperTip As SuperToolTip
            Get
                Return _superTip
            End Get
            Set(value As SuperToolTip)
                _superTip = value
                OnChanged()
            End Set
        End Property

        Public Property Glyph As Image
            Get
                Return ImageOptions.Image
            End Get
            Set(value As Image)
                ImageOptions.Image = value
            End Set
        End Property

        Public Property LargeGlyph As Image
            Get
                Return ImageOptions.LargeImage
            End Get
            Set(value As Image)
                ImageOptions.LargeImage = value
            End Set
        End Property

        ''' <summary>Whether a link of the item shows at run time.</summary>
        Public ReadOnly Property IsShown As Boolean
            Get
                Return _visibility = BarItemVisibility.Always OrElse _visibility = BarItemVisibility.OnlyInRuntime
            End Get
        End Property

        Protected Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Raises ItemClick as a click on the item's first link does.</summary>
        Public Sub PerformClick()
            PerformClick(If(Links.Count > 0, Links(0), Nothing))
        End Sub

        Public Overridable Sub PerformClick(ByVal link As BarItemLink)
            If Not _enabled Then Return
            Dim e As New ItemClickEventArgs(Me, link)
            RaiseEvent ItemPress(Me, e)
            RaiseEvent ItemClick(Me, e)
            Dim owner = If(link Is Nothing, Nothing, link.Owner)
            If owner IsNot Nothing Then owner.OnItemClick(e)
        End Sub

        ''' <summary>The text a button shows for this item.</summary>
        Friend Overridable Function DisplayText() As String
            Return _caption
        End Function
    End Class

    Public Class BarShortcut
        Public Sub New(ByVal key As Keys)
            Me.Key = key
        End Sub

        Public ReadOnly Property Key As Keys
    End Class

    Public Class BarButtonItem
        Inherits BarItem

        Private _down As Boolean

        Public Sub New()
        End Sub

        Public Sub New(ByVal manager As Object, ByVal caption As String)
            Me.Manager = manager
            Me.Caption = caption
        End Sub

        Public Property ButtonStyle As BarButtonStyle = BarButtonStyle.Default
        Public Property AllowAllUp As Boolean
        Public Property GroupIndex As Integer
        Public Property RibbonStyle As Ribbon.RibbonItemStyles = Ribbon.RibbonItemStyles.All

        Public Property Down As Boolean
            Get
                Return _down
            End Get
            Set(value As Boolean)
                _down = value
                OnChanged()
            End Set
        End Property

        Public Overrides Sub PerformClick(ByVal link As BarItemLink)
            ' This override sets only this item's Down and leaves the other buttons with the same
            ' GroupIndex as they are, whereas DevExpress puts the other buttons of the group up
            ' when one goes down.
            If Enabled AndAlso (ButtonStyle = BarButtonStyle.Check OrElse ButtonStyle = BarButtonStyle.CheckDropDown) Then Down = Not _down OrElse (AllowAllUp = False AndAlso GroupIndex <> 0)
            MyBase.PerformClick(link)
        End Sub
    End Class

    Public Class BarCheckItem
        Inherits BarItem

        Private _checked As Boolean

        Public Event CheckedChanged As ItemClickEventHandler

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                If value = _checked Then Return
                _checked = value
                OnChanged()
                RaiseEvent CheckedChanged(Me, New ItemClickEventArgs(Me, Nothing))
            End Set
        End Property

        Public Property GroupIndex As Integer

        Public Overrides Sub PerformClick(ByVal link As BarItemLink)
            ' Checking here leaves the other items with the same GroupIndex unchanged, whereas
            ' DevExpress unchecks the other BarCheckItems of a group when one is checked.
            If Enabled Then Checked = Not _checked
            MyBase.PerformClick(link)
        End Sub

        Friend Overrides Function DisplayText() As String
            Return If(_checked, "☑ ", "☐ ") & Caption
        End Function
    End Class

    Public Class BarStaticItem
        Inherits BarItem

        Public Property AutoSize As Integer
        Public Property Width As Integer
    End Class

    Public Class BarHeaderItem
        Inherits BarItem
    End Class

    ''' <summary>An item holding an editor (a RepositoryItem) and its EditValue.</summary>
    Public Class BarEditItem
        Inherits BarItem

        Private _editValue As Object

        Public Event EditValueChanged As EventHandler

        Public Property Edit As RepositoryItem
        Public Property EditWidth As Integer = 100
        Public Property EditHeight As Integer

        Public Property EditValue As Object
            Get
                Return _editValue
            End Get
            Set(value As Object)
                _editValue = value
                OnChanged()
                RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Friend Overrides Function DisplayText() As String
            Dim shown = If(Edit Is Nothing, Convert.ToString(_editValue), Edit.GetDisplayText(_editValue))
            Return If(Caption = "", shown, Caption & If(shown = "", "", ": " & shown))
        End Function
    End Class

    ''' <summary>An item that opens a list of links; the stand-in shows them in a drop-down menu.</summary>
    Public Class BarSubItem
        Inherits BarItem

        Public Sub New()
            ItemLinks = New BarItemLinkCollection(Nothing)
        End Sub

        Public ReadOnly Property ItemLinks As BarItemLinkCollection

        Public Sub AddItem(ByVal item As BarItem)
            ItemLinks.Add(item)
        End Sub

        Public Sub AddItems(ByVal items As BarItem())
            For Each i In items
                ItemLinks.Add(i)
            Next
        End Sub
    End Class

    Public Class BarButtonGroup
        Inherits BarItem

        Public Sub New()
            ItemLinks = New BarItemLinkCollection(Nothing)
        End Sub

        Public ReadOnly Property ItemLinks As BarItemLinkCollection
    End Class

    ''' <summary>Where links show: a ribbon group, a bar, a toolbar; it hears every ItemClick of them.</summary>
    Public Interface IBarLinkOwner
        Sub OnItemClick(ByVal e As ItemClickEventArgs)
        Sub OnLinksChanged()
    End Interface

    ''' <summary>One appearance of an item in a bar, group or menu.</summary>
    Public Class BarItemLink
        Private _visible As Boolean = True

        Friend Sub New(ByVal item As BarItem, ByVal owner As IBarLinkOwner)
            Me.Item = item
            Me.Owner = owner
        End Sub

        Public ReadOnly Property Item As BarItem
        Public Property Owner As IBarLinkOwner
        Public Property BeginGroup As Boolean

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If Owner IsNot Nothing Then Owner.OnLinksChanged()
            End Set
        End Property

        Public ReadOnly Property Caption As String
            Get
                Return Item.Caption
            End Get
        End Property
    End Class

    Public Class BarItemLinkCollection
        Inherits System.Collections.ObjectModel.Collection(Of BarItemLink)

        Private ReadOnly _owner As IBarLinkOwner

        Public Sub New(ByVal owner As IBarLinkOwner)
            _owner = owner
        End Sub

        Public Overloads Function Add(ByVal item As BarItem) As BarItemLink
            Dim link As New BarItemLink(item, _owner)
            Add(link)
            Return link
        End Function

        Public Overloads Function Add(ByVal item As BarItem, ByVal beginGroup As Boolean) As BarItemLink
            Dim link = Add(item)
            link.BeginGroup = beginGroup
            Return link
        End Function

        Public Sub AddRange(ByVal items As BarItem())
            For Each i In items
                Add(i)
            Next
        End Sub

        Public Overloads Sub Remove(ByVal item As BarItem)
            For Each l In Me.Where(Function(x) x.Item Is item).ToList()
                MyBase.Remove(l)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BarItemLink)
            MyBase.InsertItem(index, item)
            item.Item.Links.Add(item)
            AddHandler item.Item.Changed, AddressOf OnItemChanged
            OnItemChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim link = Me(index)
            MyBase.RemoveItem(index)
            link.Item.Links.Remove(link)
            RemoveHandler link.Item.Changed, AddressOf OnItemChanged
            OnItemChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub ClearItems()
            For Each link In Me
                link.Item.Links.Remove(link)
                RemoveHandler link.Item.Changed, AddressOf OnItemChanged
            Next
            MyBase.ClearItems()
            OnItemChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub OnItemChanged(sender As Object, e As EventArgs)
            If _owner IsNot Nothing Then _owner.OnLinksChanged()
        End Sub
    End Class

    ''' <summary>Turns links into buttons on a panel; each click raises the item's ItemClick.</summary>
    Friend NotInheritable Class LinkButtons
        Private Shared ReadOnly Tips As New ToolTip()

        Private Sub New()
        End Sub

        Public Shared Sub Fill(ByVal panel As Control, ByVal links As IEnumerable(Of BarItemLink), ByVal large As Boolean)
            panel.SuspendLayout()
            For Each c In panel.Controls.Cast(Of Control)().ToList()
                panel.Controls.Remove(c)
                c.Dispose()
            Next
            For Each link In links
                If Not link.Visible OrElse Not link.Item.IsShown Then Continue For
                panel.Controls.Add(MakeButton(link, large))
            Next
            panel.ResumeLayout()
        End Sub

        Public Shared Function MakeButton(ByVal link As BarItemLink, ByVal large As Boolean) As Control
            Dim item = link.Item
            Dim b As New Button With {.Text = item.DisplayText(), .Enabled = item.Enabled, .Tag = link, .AutoSize = True,
                                      .FlatStyle = FlatStyle.Flat, .Margin = New Padding(1)}
            b.FlatAppearance.BorderSize = 0
            Dim img = If(large AndAlso item.ImageOptions.LargeImage IsNot Nothing, item.ImageOptions.LargeImage, item.ImageOptions.Image)
            If img IsNot Nothing Then
                b.Image = img
                b.TextImageRelation = If(large, TextImageRelation.ImageAboveText, TextImageRelation.ImageBeforeText)
            End If
            If TypeOf item Is BarButtonItem AndAlso DirectCast(item, BarButtonItem).Down Then b.BackColor = SystemColors.ControlDark
            ' Only SuperTip becomes the button's tooltip here, so an item's Hint is never shown,
            ' whereas DevExpress shows an item's Hint as its tooltip.
            If item.SuperTip IsNot Nothing Then Tips.SetToolTip(b, item.SuperTip.ToString())
            If TypeOf item Is BarSubItem OrElse TypeOf item Is BarButtonGroup Then
                Dim subLinks = If(TypeOf item Is BarSubItem, DirectCast(item, BarSubItem).ItemLinks, DirectCast(item, BarButtonGroup).ItemLinks)
                If TypeOf item Is BarButtonGroup Then
                    Dim flow As New FlowLayoutPanel With {.AutoSize = True, .WrapContents = False, .Margin = New Padding(1)}
                    For Each l In subLinks
                        l.Owner = link.Owner
                        If l.Visible AndAlso l.Item.IsShown Then flow.Controls.Add(MakeButton(l, False))
                    Next
                    b.Dispose()
                    Return flow
                End If
                AddHandler b.Click, Sub(s, e)
                                        Dim menu As New ContextMenuStrip()
                                        For Each l In subLinks
                                            If Not l.Visible OrElse Not l.Item.IsShown Then Continue For
                                            Dim target = l
                                            Dim mi = menu.Items.Add(l.Item.DisplayText(), l.Item.ImageOptions.Image)
                                            mi.Enabled = l.Item.Enabled
                                            AddHandler mi.Click, Sub(s2, e2) target.Item.PerformClick(target)
                                        Next
                                        item.PerformClick(link)
                                        menu.Show(b, New Point(0, b.Height))
                                    End Sub
            Else
                AddHandler b.Click, Sub(s, e) item.PerformClick(link)
            End If
            Return b
        End Function
    End Class
End Namespace
