' Stand-in for the DevExpress.XtraLayout items (the DevExpress WinForms suite is not served here):
' the items, groups and tabbed groups that a LayoutControl arranges.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraLayout.Utils

Namespace DevExpress.XtraLayout.Utils
    Public Enum LayoutVisibility
        Always
        Never
        OnlyInCustomization
        OnlyInRuntime
    End Enum

    Public Structure Padding
        Public Sub New(ByVal all As Integer)
            Me.New(all, all, all, all)
        End Sub

        Public Sub New(ByVal left As Integer, ByVal right As Integer, ByVal top As Integer, ByVal bottom As Integer)
            Me.Left = left
            Me.Right = right
            Me.Top = top
            Me.Bottom = bottom
        End Sub

        Public Property Left As Integer
        Public Property Right As Integer
        Public Property Top As Integer
        Public Property Bottom As Integer

        Public Function Deflate(ByVal r As Rectangle) As Rectangle
            Return New Rectangle(r.X + Left, r.Y + Top, Math.Max(0, r.Width - Left - Right), Math.Max(0, r.Height - Top - Bottom))
        End Function
    End Structure
End Namespace

Namespace DevExpress.XtraLayout
    Public Enum SizeConstraintsType
        [Default]
        SupportHorzAlignment
        Custom
    End Enum

    Public Enum TextAlignModeItem
        UseParentOptions
        AutoSize
        CustomSize
    End Enum

    Public Enum TextAlignModeGroup
        UseParentOptions
        AlignLocal
        AlignWithChildren
        AutoSize
        CustomSize
    End Enum

    Public Class LayoutAppearance
        Public ReadOnly Property Header As New AppearanceObject()
        Public ReadOnly Property HeaderActive As New AppearanceObject()
    End Class

    Public Class BaseLayoutItemOptionsToolTip
        Public Property ToolTip As String = ""
        Public Property ToolTipTitle As String = ""
        Public Property AllowHtmlString As DefaultBoolean = DefaultBoolean.Default
    End Class

    Public Class LayoutGroupCaptionImageOptions
        Public Property Image As Image
    End Class

    Public Class OptionsItemText
        Public Property TextToControlDistance As Integer = 5
        Public Property TextAlignMode As TextAlignModeGroup = TextAlignModeGroup.UseParentOptions
    End Class

    ''' <summary>Anything a LayoutControl places: an item, a group, a tabbed group.</summary>
    Public MustInherit Class BaseLayoutItem
        Inherits Component
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            Dim o = Owner
            If o IsNot Nothing Then o.BeginUpdate()
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Dim o = Owner
            If o IsNot Nothing Then o.EndUpdate()
        End Sub


        Private _visibility As LayoutVisibility = LayoutVisibility.Always
        Private _text As String = ""
        Private _textVisible As Boolean = True

        Public Property Name As String = ""
        Public Property CustomizationFormText As String = ""
        Public Property Location As Point
        Public Property Size As Size
        Public Property Padding As Padding = New Padding(2)
        Public Property Spacing As Padding
        Public Property MinSize As Size
        Public Property MaxSize As Size
        Public Property SizeConstraintsType As SizeConstraintsType
        Public Property TextSize As Size
        Public Property TextToControlDistance As Integer = 5
        Public Property TextAlignMode As TextAlignModeItem = TextAlignModeItem.UseParentOptions
        Public Property TextLocation As Locations = Locations.Default
        Public Property AllowHotTrack As Boolean = True
        Public Property Tag As Object
        Public ReadOnly Property AppearanceItemCaption As New AppearanceObject()
        Public ReadOnly Property OptionsToolTip As New BaseLayoutItemOptionsToolTip()

        ''' <summary>The group holding this item.</summary>
        Public Property Parent As LayoutGroup
        Friend Property OwnerControl As LayoutControl

        Public ReadOnly Property Owner As LayoutControl
            Get
                Dim p As BaseLayoutItem = Me
                While p IsNot Nothing
                    If p.OwnerControl IsNot Nothing Then Return p.OwnerControl
                    p = p.Parent
                End While
                Return Nothing
            End Get
        End Property

        Public Overridable ReadOnly Property IsGroup As Boolean
            Get
                Return False
            End Get
        End Property

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                Changed()
            End Set
        End Property

        Public Property TextVisible As Boolean
            Get
                Return _textVisible
            End Get
            Set(value As Boolean)
                _textVisible = value
                Changed()
            End Set
        End Property

        Public Property Visibility As LayoutVisibility
            Get
                Return _visibility
            End Get
            Set(value As LayoutVisibility)
                _visibility = value
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visibility = LayoutVisibility.Always OrElse _visibility = LayoutVisibility.OnlyInRuntime
            End Get
            Set(value As Boolean)
                Visibility = If(value, LayoutVisibility.Always, LayoutVisibility.Never)
            End Set
        End Property

        Public ReadOnly Property Width As Integer
            Get
                Return Size.Width
            End Get
        End Property

        Public ReadOnly Property Height As Integer
            Get
                Return Size.Height
            End Get
        End Property

        Protected Sub Changed()
            Dim o = Owner
            If o IsNot Nothing Then o.RequestLayout()
        End Sub

        Public Sub HideToCustomization()
            Dim o = Owner
            If Parent IsNot Nothing Then Parent.Items.Remove(Me)
            If o IsNot Nothing AndAlso Not o.HiddenItems.Contains(Me) Then o.HiddenItems.Add(Me)
        End Sub

        Public Sub RestoreFromCustomization(ByVal target As LayoutGroup)
            Dim o = Owner
            If o IsNot Nothing Then o.HiddenItems.Remove(Me)
            If target IsNot Nothing Then target.Add(Me)
        End Sub
    End Class

    ''' <summary>
    ''' This stub declares the enum in DevExpress.XtraLayout, but in DevExpress it belongs to
    ''' DevExpress.Utils.
    ''' </summary>
    Public Enum Locations
        [Default]
        Top
        Left
        Bottom
        Right
    End Enum

    Public Class LayoutControlItem
        Inherits BaseLayoutItem

        Private _control As Control

        Public Sub New()
        End Sub

        Public Sub New(ByVal layoutControl As LayoutControl, ByVal control As Control)
            If layoutControl IsNot Nothing Then layoutControl.Root.Add(Me)
            Me.Control = control
        End Sub

        Public Property ControlAlignment As ContentAlignment = ContentAlignment.TopLeft
        Public Property ControlMaxSize As Size
        Public Property ControlMinSize As Size

        Public Property Control As Control
            Get
                Return _control
            End Get
            Set(value As Control)
                _control = value
                Dim o = Owner
                If o IsNot Nothing AndAlso value IsNot Nothing AndAlso value.Parent IsNot o Then o.Controls.Add(value)
                Changed()
            End Set
        End Property
    End Class

    Public Class EmptySpaceItem
        Inherits BaseLayoutItem

        Public Sub New()
            TextVisible = False
        End Sub
    End Class

    Public Class SimpleLabelItem
        Inherits BaseLayoutItem
    End Class

    ''' <summary>
    ''' In this stub the class adds nothing to BaseLayoutItem, but in DevExpress a separator item
    ''' draws a line between the items beside it.
    ''' </summary>
    Public Class SimpleSeparator
        Inherits BaseLayoutItem
    End Class

    ''' <summary>
    ''' In this stub the class adds nothing to BaseLayoutItem, but in DevExpress the user drags a
    ''' splitter item to resize the items on either side of it.
    ''' </summary>
    Public Class SplitterItem
        Inherits BaseLayoutItem
    End Class

    ''' <summary>The items of a group, each told which group holds it.</summary>
    Public Class LayoutItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseLayoutItem)

        Private ReadOnly _group As LayoutGroup
        Public Event CollectionChanged As EventHandler

        Public Sub New()
        End Sub

        Friend Sub New(ByVal group As LayoutGroup)
            _group = group
        End Sub

        Public Sub AddRange(ByVal items As BaseLayoutItem())
            For Each i In items
                If Not Contains(i) Then Add(i)
            Next
        End Sub

        Public Function FindByName(ByVal name As String) As BaseLayoutItem
            For Each i In Me
                If i.Name = name Then Return i
                If TypeOf i Is LayoutGroup Then
                    Dim found = DirectCast(i, LayoutGroup).Items.FindByName(name)
                    If found IsNot Nothing Then Return found
                End If
                If TypeOf i Is TabbedGroup Then
                    For Each page In DirectCast(i, TabbedGroup).TabPages
                        If page.Name = name Then Return page
                        Dim found = page.Items.FindByName(name)
                        If found IsNot Nothing Then Return found
                    Next
                End If
            Next
            Return Nothing
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As BaseLayoutItem)
            MyBase.InsertItem(index, item)
            If _group IsNot Nothing Then
                If item.Parent IsNot Nothing AndAlso item.Parent IsNot _group Then item.Parent.Items.Remove(item)
                item.Parent = _group
                Dim o = _group.Owner
                If o IsNot Nothing Then o.Adopt(item)
            End If
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim item = Me(index)
            MyBase.RemoveItem(index)
            If _group IsNot Nothing AndAlso item.Parent Is _group Then item.Parent = Nothing
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub ClearItems()
            For Each i In Me
                If _group IsNot Nothing AndAlso i.Parent Is _group Then i.Parent = Nothing
            Next
            MyBase.ClearItems()
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A group of items, with or without a captioned border.</summary>
    Public Class LayoutGroup
        Inherits BaseLayoutItem

        Private _enabled As Boolean = True

        Public Event Shown As EventHandler

        Public Sub New()
            Items = New LayoutItemCollection(Me)
            AddHandler Items.CollectionChanged, Sub(s, e) Changed()
        End Sub

        Public ReadOnly Property Items As LayoutItemCollection
        Public Property GroupBordersVisible As Boolean = True
        Public Property EnableIndentsWithoutBorders As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowCustomizeChildren As Boolean = True
        Public Property ExpandButtonVisible As Boolean
        Public Property Expanded As Boolean = True
        Public ReadOnly Property CaptionImageOptions As New LayoutGroupCaptionImageOptions()
        Public ReadOnly Property AppearanceTabPage As New LayoutAppearance()
        Public ReadOnly Property AppearanceGroup As New AppearanceObject()
        Public ReadOnly Property OptionsItemText As New OptionsItemText()
        Public Property ParentTabbedGroup As TabbedGroup

        Public Overrides ReadOnly Property IsGroup As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property IsInTabbedGroup As Boolean
            Get
                Return ParentTabbedGroup IsNot Nothing
            End Get
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                Changed()
            End Set
        End Property

        Public Sub Add(ByVal item As BaseLayoutItem)
            Items.Add(item)
        End Sub

        Public Function AddItem() As LayoutControlItem
            Dim i As New LayoutControlItem()
            Items.Add(i)
            Return i
        End Function

        Public Function AddItem(ByVal text As String) As LayoutControlItem
            Dim i = AddItem()
            i.Text = text
            Return i
        End Function

        Public Function AddItem(ByVal text As String, ByVal control As Control) As LayoutControlItem
            Dim i = AddItem(text)
            i.Control = control
            Return i
        End Function

        Public Function AddItem(ByVal item As BaseLayoutItem) As BaseLayoutItem
            Items.Add(item)
            Return item
        End Function

        Public Function AddGroup() As LayoutControlGroup
            Dim g As New LayoutControlGroup()
            Items.Add(g)
            Return g
        End Function

        Public Function AddGroup(ByVal text As String) As LayoutControlGroup
            Dim g = AddGroup()
            g.Text = text
            Return g
        End Function

        Public Function AddTabbedGroup() As TabbedControlGroup
            Dim g As New TabbedControlGroup()
            Items.Add(g)
            Return g
        End Function

        Public Function AddTabbedGroup(ByVal group As TabbedGroup) As TabbedGroup
            Items.Add(group)
            Return group
        End Function

        ''' <summary>Removes every item (and the controls they hold) from the group.</summary>
        Public Sub Clear()
            Dim o = Owner
            For Each i In Items.ToList()
                If o IsNot Nothing Then o.ReleaseControls(i)
            Next
            Items.Clear()
        End Sub

        Public Sub Remove(ByVal item As BaseLayoutItem)
            Items.Remove(item)
        End Sub

        Friend Sub RaiseShown()
            RaiseEvent Shown(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class LayoutControlGroup
        Inherits LayoutGroup
    End Class

    Public Class TabPageCollection
        Inherits System.Collections.ObjectModel.Collection(Of LayoutGroup)

        Private ReadOnly _owner As TabbedGroup

        Friend Sub New(ByVal owner As TabbedGroup)
            _owner = owner
        End Sub

        Public Sub AddRange(ByVal pages As LayoutGroup())
            For Each p In pages
                Add(p)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As LayoutGroup)
            MyBase.InsertItem(index, item)
            item.ParentTabbedGroup = _owner
            item.Parent = _owner.Parent
            Dim o = _owner.Owner
            If o IsNot Nothing Then o.Adopt(item)
            _owner.OnPagesChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim p = Me(index)
            MyBase.RemoveItem(index)
            p.ParentTabbedGroup = Nothing
            _owner.OnPagesChanged()
        End Sub
    End Class

    ''' <summary>A group of pages of which one, the selected, shows.</summary>
    Public Class TabbedGroup
        Inherits BaseLayoutItem

        Private _selected As Integer = -1

        ''' <summary>
        ''' This stub raises the event with empty EventArgs, but DevExpress passes
        ''' LayoutTabPageChangedEventArgs, which names the new page and the previous one.
        ''' </summary>
        Public Event SelectedPageChanged As EventHandler

        Public Sub New()
            TabPages = New TabPageCollection(Me)
        End Sub

        Public ReadOnly Property TabPages As TabPageCollection
        Public ReadOnly Property AppearanceTabPage As New LayoutAppearance()

        Public Overrides ReadOnly Property IsGroup As Boolean
            Get
                Return True
            End Get
        End Property

        Public Property SelectedTabPageIndex As Integer
            Get
                Return _selected
            End Get
            Set(value As Integer)
                If value >= TabPages.Count Then value = TabPages.Count - 1
                If value = _selected Then Return
                _selected = value
                Changed()
                If _selected >= 0 Then TabPages(_selected).RaiseShown()
                RaiseEvent SelectedPageChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property SelectedTabPage As LayoutGroup
            Get
                Return If(_selected >= 0 AndAlso _selected < TabPages.Count, TabPages(_selected), Nothing)
            End Get
            Set(value As LayoutGroup)
                SelectedTabPageIndex = TabPages.IndexOf(value)
            End Set
        End Property

        Public Function AddTabPage() As LayoutControlGroup
            Dim p As New LayoutControlGroup()
            TabPages.Add(p)
            Return p
        End Function

        Public Function AddTabPage(ByVal text As String) As LayoutControlGroup
            Dim p = AddTabPage()
            p.Text = text
            Return p
        End Function

        Public Function AddTabPage(ByVal page As LayoutGroup) As LayoutGroup
            TabPages.Add(page)
            Return page
        End Function

        Public Function AddTabPage(ByVal page As LayoutGroup, ByVal text As String) As LayoutGroup
            page.Text = text
            Return AddTabPage(page)
        End Function

        Public Function InsertTabPage(ByVal index As Integer, ByVal page As LayoutGroup) As LayoutGroup
            TabPages.Insert(Math.Max(0, Math.Min(index, TabPages.Count)), page)
            Return page
        End Function

        Public Sub RemoveTabPage(ByVal page As LayoutGroup)
            Dim o = Owner
            If o IsNot Nothing Then o.ReleaseControls(page)
            TabPages.Remove(page)
        End Sub

        Public Function Contains(ByVal page As LayoutGroup) As Boolean
            Return TabPages.Contains(page)
        End Function

        Friend Sub OnPagesChanged()
            If _selected >= TabPages.Count Then _selected = TabPages.Count - 1
            If _selected < 0 AndAlso TabPages.Count > 0 Then _selected = 0
            Changed()
        End Sub
    End Class

    Public Class TabbedControlGroup
        Inherits TabbedGroup
    End Class
End Namespace
