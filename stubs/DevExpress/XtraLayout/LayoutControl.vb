' Stand-in for DevExpress.XtraLayout.LayoutControl (the DevExpress WinForms suite is not served here):
' a panel that places the controls of its items. Items with a designed Location/Size keep it, spread
' to the panel's width; items without one are stacked. Captions are labels beside the controls,
' group captions sit above their groups and a tabbed group shows one header button per page.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout.Utils

Namespace DevExpress.XtraLayout
    Public Class OptionsCustomizationForm
        Public Property DesignTimeCustomizationFormPositionAndSize As Rectangle?
    End Class

    Public Class LayoutControlOptionsView
        Public Property UseDefaultDragAndDropRendering As Boolean = True
        Public Property ShareLookAndFeelWithChildren As Boolean = True
    End Class

    Public Class LayoutControl
        Inherits Panel
        Implements IStyleController, System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            BeginUpdate()
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            EndUpdate()
        End Sub


        Private _root As LayoutControlGroup
        Private _updating As Integer
        Private _arranging As Boolean
        Private _defaultLayout As Byte()
        Private ReadOnly _captions As New Dictionary(Of BaseLayoutItem, Label)
        Private ReadOnly _tabHeaders As New Dictionary(Of TabbedGroup, FlowLayoutPanel)

        Public Event DefaultLayoutLoaded As EventHandler

        Public Sub New()
            Root = New LayoutControlGroup() With {.Name = "Root", .GroupBordersVisible = False, .TextVisible = False}
            HiddenItems = New LayoutItemCollection()
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject() Implements IStyleController.Appearance
        Public ReadOnly Property OptionsCustomizationForm As New OptionsCustomizationForm()
        Public ReadOnly Property OptionsView As New LayoutControlOptionsView()
        Public ReadOnly Property HiddenItems As LayoutItemCollection

        Public Property Root As LayoutControlGroup
            Get
                Return _root
            End Get
            Set(value As LayoutControlGroup)
                If _root IsNot Nothing Then _root.OwnerControl = Nothing
                _root = value
                If value IsNot Nothing Then
                    value.OwnerControl = Me
                    Adopt(value)
                End If
                RequestLayout()
            End Set
        End Property

        ''' <summary>Every item of the layout (groups, pages and their items).</summary>
        Public ReadOnly Property Items As LayoutItemCollection
            Get
                Dim all As New LayoutItemCollection()
                If _root IsNot Nothing Then Collect(_root, all)
                Return all
            End Get
        End Property

        Private Shared Sub Collect(ByVal item As BaseLayoutItem, ByVal all As LayoutItemCollection)
            all.Add(item)
            If TypeOf item Is LayoutGroup Then
                For Each i In DirectCast(item, LayoutGroup).Items
                    Collect(i, all)
                Next
            ElseIf TypeOf item Is TabbedGroup Then
                For Each p In DirectCast(item, TabbedGroup).TabPages
                    Collect(p, all)
                Next
            End If
        End Sub

        Public Sub BeginUpdate()
            _updating += 1
        End Sub

        Public Sub EndUpdate()
            _updating = Math.Max(0, _updating - 1)
            RequestLayout()
        End Sub

        Friend Sub RequestLayout()
            If _updating = 0 AndAlso Not _arranging Then PerformLayout()
        End Sub

        ''' <summary>Puts the controls of an item (and of the items under it) on this panel.</summary>
        Friend Sub Adopt(ByVal item As BaseLayoutItem)
            Dim all As New LayoutItemCollection()
            Collect(item, all)
            For Each i In all.OfType(Of LayoutControlItem)()
                If i.Control IsNot Nothing AndAlso i.Control.Parent IsNot Me Then Controls.Add(i.Control)
            Next
            RequestLayout()
        End Sub

        ''' <summary>Takes the controls of an item (and of the items under it) off this panel.</summary>
        Friend Sub ReleaseControls(ByVal item As BaseLayoutItem)
            Dim all As New LayoutItemCollection()
            Collect(item, all)
            For Each i In all
                If TypeOf i Is LayoutControlItem AndAlso DirectCast(i, LayoutControlItem).Control IsNot Nothing Then
                    Controls.Remove(DirectCast(i, LayoutControlItem).Control)
                End If
                DropCaption(i)
            Next
        End Sub

        Public Function GetItemByControl(ByVal control As Control) As BaseLayoutItem
            For Each i In Items.Concat(HiddenItems)
                If TypeOf i Is LayoutControlItem AndAlso DirectCast(i, LayoutControlItem).Control Is control Then Return i
            Next
            Return Nothing
        End Function

        Public Sub Remove(ByVal item As BaseLayoutItem)
            ReleaseControls(item)
            If item.IsGroup AndAlso TypeOf item Is LayoutGroup AndAlso DirectCast(item, LayoutGroup).ParentTabbedGroup IsNot Nothing Then
                DirectCast(item, LayoutGroup).ParentTabbedGroup.TabPages.Remove(DirectCast(item, LayoutGroup))
            ElseIf item.Parent IsNot Nothing Then
                item.Parent.Items.Remove(item)
            End If
            HiddenItems.Remove(item)
            RequestLayout()
        End Sub

        Public Function AddItem(ByVal text As String, ByVal control As Control) As LayoutControlItem
            Return Root.AddItem(text, control)
        End Function

        Public Function AddTabbedGroup() As TabbedControlGroup
            Return Root.AddTabbedGroup()
        End Function

        Public Function AddTabbedGroup(ByVal group As TabbedGroup) As TabbedGroup
            Return Root.AddTabbedGroup(group)
        End Function

#Region "Saved layouts"
        ''' <summary>Writes each named item's place, size, visibility and hidden state, and each tabbed
        ''' group's selected page, as XML.</summary>
        Public Sub SaveLayoutToStream(ByVal stream As IO.Stream)
            ' Only name, visibility, place, size, hidden state and selected page are written, in
            ' this stub's own flat format. DevExpress saves many more item properties in its own
            ' serializer format.
            Dim doc As New XElement("LayoutControl",
                Items.Concat(HiddenItems).Where(Function(i) i.Name <> "").Select(Function(i) New XElement("Item",
                    New XAttribute("Name", i.Name),
                    New XAttribute("Visibility", CInt(i.Visibility)),
                    New XAttribute("X", i.Location.X), New XAttribute("Y", i.Location.Y),
                    New XAttribute("Width", i.Size.Width), New XAttribute("Height", i.Size.Height),
                    New XAttribute("Hidden", HiddenItems.Contains(i)),
                    New XAttribute("Selected", If(TypeOf i Is TabbedGroup, DirectCast(i, TabbedGroup).SelectedTabPageIndex, -1)))))
            Dim bytes = System.Text.Encoding.UTF8.GetBytes(doc.ToString())
            stream.Write(bytes, 0, bytes.Length)
        End Sub

        Public Sub RestoreLayoutFromStream(ByVal stream As IO.Stream)
            Dim doc = XElement.Load(stream)
            BeginUpdate()
            Try
                Dim known = Items.Concat(HiddenItems).Where(Function(i) i.Name <> "").ToList()
                ' A layout file written by DevExpress is an XtraSerializer document and has no
                ' Item elements, so restoring it here changes nothing.
                For Each e In doc.Elements("Item")
                    Dim item = known.FirstOrDefault(Function(i) i.Name = CStr(e.Attribute("Name")))
                    If item Is Nothing Then Continue For
                    item.Visibility = CType(CInt(e.Attribute("Visibility")), LayoutVisibility)
                    item.Location = New Point(CInt(e.Attribute("X")), CInt(e.Attribute("Y")))
                    item.Size = New Size(CInt(e.Attribute("Width")), CInt(e.Attribute("Height")))
                    Dim hidden = CBool(e.Attribute("Hidden"))
                    If hidden AndAlso Not HiddenItems.Contains(item) Then
                        item.HideToCustomization()
                    ElseIf Not hidden AndAlso HiddenItems.Contains(item) Then
                        item.RestoreFromCustomization(Root)
                    End If
                    If TypeOf item Is TabbedGroup AndAlso CInt(e.Attribute("Selected")) >= 0 Then
                        DirectCast(item, TabbedGroup).SelectedTabPageIndex = CInt(e.Attribute("Selected"))
                    End If
                Next
            Finally
                EndUpdate()
            End Try
        End Sub

        Public Sub SaveLayoutToXml(ByVal path As String)
            Using fs As New IO.FileStream(path, IO.FileMode.Create)
                SaveLayoutToStream(fs)
            End Using
        End Sub

        Public Sub RestoreLayoutFromXml(ByVal path As String)
            Using fs As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read)
                RestoreLayoutFromStream(fs)
            End Using
        End Sub

        ''' <summary>Remembers the present layout as the default.</summary>
        Public Sub SetDefaultLayout()
            Using ms As New IO.MemoryStream()
                SaveLayoutToStream(ms)
                _defaultLayout = ms.ToArray()
            End Using
        End Sub

        Public Sub RestoreDefaultLayout()
            If _defaultLayout Is Nothing Then Return
            Using ms As New IO.MemoryStream(_defaultLayout)
                RestoreLayoutFromStream(ms)
            End Using
            RaiseEvent DefaultLayoutLoaded(Me, EventArgs.Empty)
        End Sub
#End Region

#Region "Arranging"
        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            If _arranging OrElse _updating > 0 OrElse _root Is Nothing Then Return
            _arranging = True
            Try
                Dim shown As New HashSet(Of Control)
                Dim used As New HashSet(Of Object)
                Arrange(_root, New Rectangle(Padding.Left, Padding.Top, ClientSize.Width - Padding.Horizontal, ClientSize.Height - Padding.Vertical), shown, used, True)
                For Each c As Control In Controls
                    If TypeOf c.Tag Is BaseLayoutItem OrElse TypeOf c.Tag Is TabbedGroup Then Continue For
                    c.Visible = shown.Contains(c)
                Next
                For Each key In _captions.Keys.Where(Function(k) Not used.Contains(k)).ToList()
                    DropCaption(key)
                Next
                For Each key In _tabHeaders.Keys.Where(Function(k) Not used.Contains(k)).ToList()
                    Controls.Remove(_tabHeaders(key))
                    _tabHeaders(key).Dispose()
                    _tabHeaders.Remove(key)
                Next
            Finally
                _arranging = False
            End Try
        End Sub

        Private Sub DropCaption(ByVal item As BaseLayoutItem)
            Dim l As Label = Nothing
            If _captions.TryGetValue(item, l) Then
                Controls.Remove(l)
                l.Dispose()
                _captions.Remove(item)
            End If
        End Sub

        ''' <summary>
        ''' Each caption is a real Label added to this panel and kept per item in _captions.
        ''' DevExpress paints item and group captions itself and adds no child controls for them.
        ''' </summary>
        Private Function Caption(ByVal item As BaseLayoutItem, ByVal used As HashSet(Of Object)) As Label
            used.Add(item)
            Dim l As Label = Nothing
            If Not _captions.TryGetValue(item, l) Then
                l = New Label With {.Tag = item, .AutoEllipsis = True, .TextAlign = ContentAlignment.MiddleLeft}
                _captions(item) = l
                Controls.Add(l)
            End If
            l.Text = item.Text
            l.Font = item.AppearanceItemCaption.GetFont(Font)
            l.ForeColor = If(item.AppearanceItemCaption.Options.UseForeColor, item.AppearanceItemCaption.ForeColor, ForeColor)
            If item.IsGroup Then l.Font = New Font(l.Font, FontStyle.Bold)
            l.Visible = True
            Return l
        End Function

        Private Shared Function IsShown(ByVal item As BaseLayoutItem) As Boolean
            Return item.Visible
        End Function

        Private Function PreferredHeight(ByVal item As BaseLayoutItem) As Integer
            If item.Size.Height > 0 Then Return item.Size.Height
            If TypeOf item Is LayoutControlItem Then
                Dim c = DirectCast(item, LayoutControlItem).Control
                Return If(c Is Nothing, 24, Math.Max(c.Height, 20) + item.Padding.Top + item.Padding.Bottom)
            ElseIf TypeOf item Is LayoutGroup Then
                Dim g = DirectCast(item, LayoutGroup)
                Return g.Items.Where(AddressOf IsShown).Sum(Function(i) PreferredHeight(i)) + If(HasCaption(g), 24, 4)
            ElseIf TypeOf item Is TabbedGroup Then
                Dim p = DirectCast(item, TabbedGroup).SelectedTabPage
                Return 28 + If(p Is Nothing, 0, PreferredHeight(p))
            End If
            Return 20
        End Function

        Private Shared Function HasCaption(ByVal g As LayoutGroup) As Boolean
            Return g.GroupBordersVisible AndAlso g.TextVisible AndAlso g.ParentTabbedGroup Is Nothing
        End Function

        ''' <summary>Places an item (and everything under it) in a rectangle.</summary>
        Private Sub Arrange(ByVal item As BaseLayoutItem, ByVal r As Rectangle, ByVal shown As HashSet(Of Control), ByVal used As HashSet(Of Object), ByVal enabled As Boolean)
            If TypeOf item Is LayoutControlItem Then
                Dim li = DirectCast(item, LayoutControlItem)
                Dim inner = li.Padding.Deflate(r)
                Dim textWidth = 0
                If li.TextVisible AndAlso li.Text <> "" Then
                    textWidth = If(li.TextSize.Width > 0 AndAlso li.TextAlignMode = TextAlignModeItem.CustomSize, li.TextSize.Width, GroupTextWidth(li))
                    Dim l = Caption(li, used)
                    If li.TextLocation = Locations.Top Then
                        l.Bounds = New Rectangle(inner.X, inner.Y, inner.Width, 18)
                        inner = New Rectangle(inner.X, inner.Y + 18, inner.Width, Math.Max(0, inner.Height - 18))
                        textWidth = 0
                    Else
                        l.Bounds = New Rectangle(inner.X, inner.Y, textWidth, Math.Min(inner.Height, 22))
                        textWidth += li.TextToControlDistance
                    End If
                End If
                If li.Control IsNot Nothing Then
                    If li.Control.Parent IsNot Me Then Controls.Add(li.Control)
                    li.Control.Bounds = New Rectangle(inner.X + textWidth, inner.Y, Math.Max(0, inner.Width - textWidth), inner.Height)
                    li.Control.Enabled = enabled
                    shown.Add(li.Control)
                End If
            ElseIf TypeOf item Is SimpleLabelItem Then
                Caption(item, used).Bounds = item.Padding.Deflate(r)
            ElseIf TypeOf item Is LayoutGroup Then
                Dim g = DirectCast(item, LayoutGroup)
                Dim inner = r
                If HasCaption(g) Then
                    Caption(g, used).Bounds = New Rectangle(r.X + 2, r.Y, r.Width - 4, 20)
                    inner = New Rectangle(r.X + 4, r.Y + 22, Math.Max(0, r.Width - 8), Math.Max(0, r.Height - 26))
                End If
                ArrangeChildren(g, inner, shown, used, enabled AndAlso g.Enabled)
            ElseIf TypeOf item Is TabbedGroup Then
                Dim t = DirectCast(item, TabbedGroup)
                used.Add(t)
                Dim header As FlowLayoutPanel = Nothing
                ' Tab headers here are a FlowLayoutPanel of button-style RadioButtons, rebuilt on
                ' every layout pass, and clicking one sets SelectedTabPageIndex. DevExpress draws
                ' its tab headers itself.
                If Not _tabHeaders.TryGetValue(t, header) Then
                    header = New FlowLayoutPanel With {.Tag = t, .WrapContents = False}
                    _tabHeaders(t) = header
                    Controls.Add(header)
                End If
                header.Controls.Clear()
                For i = 0 To t.TabPages.Count - 1
                    Dim index = i
                    Dim b As New RadioButton With {.Appearance = System.Windows.Forms.Appearance.Button, .AutoSize = True, .Text = t.TabPages(i).Text,
                                                   .Checked = (i = t.SelectedTabPageIndex), .Visible = t.TabPages(i).Visible}
                    If b.Checked AndAlso t.AppearanceTabPage.HeaderActive.FontStyleDelta <> FontStyle.Regular Then b.Font = New Font(b.Font, t.AppearanceTabPage.HeaderActive.FontStyleDelta)
                    AddHandler b.Click, Sub(s, e) t.SelectedTabPageIndex = index
                    header.Controls.Add(b)
                Next
                header.Bounds = New Rectangle(r.X, r.Y, r.Width, 28)
                header.Visible = True
                Dim page = t.SelectedTabPage
                If page IsNot Nothing Then
                    ArrangeChildren(page, New Rectangle(r.X + 2, r.Y + 30, Math.Max(0, r.Width - 4), Math.Max(0, r.Height - 32)), shown, used, enabled AndAlso page.Enabled)
                End If
            End If
        End Sub

        Private Function GroupTextWidth(ByVal li As LayoutControlItem) As Integer
            Dim siblings = If(li.Parent Is Nothing, New List(Of BaseLayoutItem) From {li}, li.Parent.Items.ToList())
            Dim w = 0
            For Each s In siblings.OfType(Of LayoutControlItem)().Where(Function(x) x.TextVisible AndAlso x.Text <> "" AndAlso x.TextLocation <> Locations.Top)
                w = Math.Max(w, TextRenderer.MeasureText(s.Text, s.AppearanceItemCaption.GetFont(Font)).Width + 4)
            Next
            Return w
        End Function

        Private Sub ArrangeChildren(ByVal g As LayoutGroup, ByVal r As Rectangle, ByVal shown As HashSet(Of Control), ByVal used As HashSet(Of Object), ByVal enabled As Boolean)
            Dim items = g.Items.Where(AddressOf IsShown).ToList()
            If items.Count = 0 Then Return
            Dim designed = items.All(Function(i) i.Size.Width > 0 AndAlso i.Size.Height > 0)
            If designed Then
                ' Designed places: spread horizontally to the group's width, heights as designed;
                ' the bottom row takes what height is left.
                Dim designWidth = items.Max(Function(i) i.Location.X + i.Size.Width)
                Dim designBottom = items.Max(Function(i) i.Location.Y + i.Size.Height)
                Dim sx = If(designWidth > 0, r.Width / designWidth, 1.0)
                For Each i In items
                    Dim x1 = r.X + CInt(i.Location.X * sx)
                    Dim x2 = r.X + CInt((i.Location.X + i.Size.Width) * sx)
                    Dim h = i.Size.Height
                    If i.Location.Y + i.Size.Height = designBottom Then h = Math.Max(h, r.Bottom - (r.Y + i.Location.Y))
                    Arrange(i, New Rectangle(x1, r.Y + i.Location.Y, x2 - x1, h), shown, used, enabled)
                Next
            Else
                Dim y = r.Y
                For Each i In items
                    Dim h = PreferredHeight(i)
                    If i Is items.Last() AndAlso (i.IsGroup OrElse (TypeOf i Is LayoutControlItem AndAlso TypeOf DirectCast(i, LayoutControlItem).Control Is ScrollableControl)) Then
                        h = Math.Max(h, r.Bottom - y)
                    End If
                    Arrange(i, New Rectangle(r.X, y, r.Width, h), shown, used, enabled)
                    y += h
                Next
            End If
        End Sub
#End Region
    End Class
End Namespace
