' Stand-in for DevExpress.XtraEditors.Controls (the DevExpress WinForms suite is not served here):
' editor buttons, list items and the event arguments of the editors.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraEditors.Controls
    Public Enum ButtonPredefines
        Glyph
        Close
        Right
        Left
        Up
        Down
        Ok
        Plus
        Minus
        Undo
        Redo
        Delete
        Search
        Clear
        Separator
        DropDown
        Ellipsis
        Combo
        SpinUp
        SpinDown
        SpinRight
        SpinLeft
    End Enum

    Public Enum BestFitMode
        None
        BestFit
        BestFitResizePopup
    End Enum

    Public Enum BorderStyles
        [Default]
        NoBorder
        Simple
        Flat
        HotFlat
        UltraFlat
        Style3D
        Office2003
    End Enum

    Public Enum CheckStyles
        Standard
        Radio
        UserDefined
        Style1
        Style14
    End Enum

    Public Enum PictureSizeMode
        Clip
        Stretch
        Zoom
        StretchHorizontal
        StretchVertical
        Squeeze
    End Enum

    Public Enum PictureStoreMode
        [Default]
        [Object]
        Image
        ByteArray
    End Enum

    Public Enum ProgressViewStyle
        Broken
        Solid
    End Enum

    Public Class EditorButtonImageOptions
        Public Property Image As Image
        Public Property ImageIndex As Integer = -1
    End Class

    ''' <summary>A button beside an editor's text (drop-down, ellipsis...).</summary>
    Public Class EditorButton
        Public Event Changed As EventHandler
        Private _visible As Boolean = True
        Private _enabled As Boolean = True

        Public Sub New()
            Me.New(ButtonPredefines.Ellipsis)
        End Sub

        Public Sub New(ByVal kind As ButtonPredefines)
            Me.Kind = kind
        End Sub

        Public Sub New(ByVal kind As ButtonPredefines, ByVal caption As String, ByVal width As Integer, ByVal enabled As Boolean,
                       ByVal visible As Boolean, ByVal isLeft As Boolean, ByVal imageOptions As EditorButtonImageOptions,
                       ByVal shortcut As KeyShortcut, ByVal appearance As SerializableAppearanceObject,
                       ByVal appearanceHovered As SerializableAppearanceObject, ByVal appearancePressed As SerializableAppearanceObject,
                       ByVal appearanceDisabled As SerializableAppearanceObject, ByVal toolTip As String, ByVal tag As Object,
                       ByVal superTip As SuperToolTip, ByVal toolTipAnchor As ToolTipAnchor)
            ' The four appearance arguments and toolTipAnchor are dropped, so a button built this
            ' way keeps no per-state look. DevExpress stores these on the button.
            Me.Kind = kind
            Me.Caption = caption
            Me.Width = width
            _enabled = enabled
            _visible = visible
            Me.IsLeft = isLeft
            Me.ImageOptions = If(imageOptions, New EditorButtonImageOptions())
            Me.Shortcut = shortcut
            Me.ToolTip = toolTip
            Me.Tag = tag
            Me.SuperTip = superTip
        End Sub

        Public Property Kind As ButtonPredefines
        Public Property Caption As String = ""
        Public Property Width As Integer = -1
        Public Property IsLeft As Boolean
        Public Property ImageOptions As New EditorButtonImageOptions()
        Public Property Shortcut As KeyShortcut
        Public Property ToolTip As String = ""
        Public Property Tag As Object
        Public Property SuperTip As SuperToolTip

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>The text the button shows.</summary>
        Public Function DisplayText() As String
            If Not String.IsNullOrEmpty(Caption) Then Return Caption
            Select Case Kind
                Case ButtonPredefines.Combo, ButtonPredefines.DropDown, ButtonPredefines.Down : Return "▾"
                Case ButtonPredefines.Ellipsis : Return "…"
                Case ButtonPredefines.Right, ButtonPredefines.SpinRight : Return "›"
                Case ButtonPredefines.Left, ButtonPredefines.SpinLeft : Return "‹"
                Case ButtonPredefines.Plus : Return "+"
                Case ButtonPredefines.Minus : Return "-"
                Case ButtonPredefines.Delete, ButtonPredefines.Clear, ButtonPredefines.Close : Return "×"
                Case ButtonPredefines.Search : Return "?"
                Case ButtonPredefines.Ok : Return "✓"
                Case Else : Return ""
            End Select
        End Function
    End Class

    Public Class EditorButtonCollection
        Inherits System.Collections.ObjectModel.Collection(Of EditorButton)

        Public Event CollectionChanged As EventHandler

        Public Sub AddRange(ByVal buttons As EditorButton())
            For Each b In buttons
                Add(b)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As EditorButton)
            MyBase.InsertItem(index, item)
            AddHandler item.Changed, AddressOf OnButtonChanged
            OnButtonChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            RemoveHandler Me(index).Changed, AddressOf OnButtonChanged
            MyBase.RemoveItem(index)
            OnButtonChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            OnButtonChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub OnButtonChanged(sender As Object, e As EventArgs)
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ButtonPressedEventArgs
        Inherits EventArgs

        Public Sub New(ByVal button As EditorButton)
            Me.Button = button
        End Sub

        Public ReadOnly Property Button As EditorButton
    End Class

    Public Delegate Sub ButtonPressedEventHandler(ByVal sender As Object, ByVal e As ButtonPressedEventArgs)

    Public Class ChangingEventArgs
        Inherits CancelEventArgs

        Public Sub New(ByVal oldValue As Object, ByVal newValue As Object)
            Me.OldValue = oldValue
            Me.NewValue = newValue
        End Sub

        Public ReadOnly Property OldValue As Object
        Public Property NewValue As Object
    End Class

    Public Delegate Sub ChangingEventHandler(ByVal sender As Object, ByVal e As ChangingEventArgs)


    ''' <summary>One choice of a RadioGroup.</summary>
    Public Class RadioGroupItem
        Public Event Changed As EventHandler
        Private _enabled As Boolean = True

        Public Sub New()
        End Sub

        Public Sub New(ByVal value As Object, ByVal description As String)
            Me.Value = value
            Me.Description = description
        End Sub

        Public Sub New(ByVal value As Object, ByVal description As String, ByVal enabled As Boolean)
            Me.New(value, description)
            _enabled = enabled
        End Sub

        Public Property Value As Object
        Public Property Description As String = ""

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

    Public Class RadioGroupItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of RadioGroupItem)

        Public Event CollectionChanged As EventHandler

        Public Sub AddRange(ByVal items As RadioGroupItem())
            For Each i In items
                Add(i)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As RadioGroupItem)
            MyBase.InsertItem(index, item)
            AddHandler item.Changed, AddressOf OnItemChanged
            OnItemChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            OnItemChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            OnItemChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub OnItemChanged(sender As Object, e As EventArgs)
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>One entry of an image combo box: text, value and image index.</summary>
    Public Class ImageComboBoxItem
        Public Sub New()
        End Sub

        Public Sub New(ByVal description As String, ByVal value As Object, ByVal imageIndex As Integer)
            Me.Description = description
            Me.Value = value
            Me.ImageIndex = imageIndex
        End Sub

        Public Property Description As String = ""
        Public Property Value As Object
        Public Property ImageIndex As Integer = -1

        Public Overrides Function ToString() As String
            Return Description
        End Function
    End Class

    Public Class ImageComboBoxItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of ImageComboBoxItem)

        Public Sub AddRange(ByVal items As ImageComboBoxItem())
            For Each i In items
                Add(i)
            Next
        End Sub

        ''' <summary>The item whose value equals the given one.</summary>
        Public Function GetItem(ByVal value As Object) As ImageComboBoxItem
            Return Me.FirstOrDefault(Function(i) Object.Equals(i.Value, value))
        End Function
    End Class
End Namespace

Namespace DevExpress.Utils
    Public Class HyperlinkClickEventArgs
        Inherits EventArgs

        Public Property Link As String
        Public Property Text As String
    End Class

    Public Delegate Sub HyperlinkClickEventHandler(ByVal sender As Object, ByVal e As HyperlinkClickEventArgs)
End Namespace

Namespace DevExpress.XtraEditors.Mask
    Public Enum MaskType
        None
        DateTime
        DateTimeAdvancingCaret
        Numeric
        RegEx
        Regular
        Simple
        Custom
    End Enum

    Public Class MaskProperties
        Public Event Changed As EventHandler
        Private _editMask As String = ""
        Private _maskType As MaskType = MaskType.None

        Public Property EditMask As String
            Get
                Return _editMask
            End Get
            Set(value As String)
                _editMask = If(value, "")
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property MaskType As MaskType
            Get
                Return _maskType
            End Get
            Set(value As MaskType)
                _maskType = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' UseMaskAsDisplayFormat is only stored, and nothing here applies the mask to the shown
        ''' text. DevExpress formats the displayed value with the mask when this is set.
        ''' </summary>
        Public Property UseMaskAsDisplayFormat As Boolean

        ''' <summary>Whether a whole text satisfies the mask (RegEx masks; other kinds accept all).</summary>
        Public Function IsMatch(ByVal text As String) As Boolean
            ' Only RegEx masks are checked. Numeric, DateTime, Simple and Regular masks accept any
            ' text here, while DevExpress enforces each of those kinds as well.
            If _maskType <> MaskType.RegEx OrElse _editMask = "" Then Return True
            Return System.Text.RegularExpressions.Regex.IsMatch(If(text, ""), "^(?:" & _editMask & ")$")
        End Function
    End Class
End Namespace
