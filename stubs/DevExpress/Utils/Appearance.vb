' Stand-in for DevExpress.Utils appearance objects (the DevExpress WinForms suite is not served
' here): the font, colours and text options a control paints with.
Namespace DevExpress.Utils
    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum

    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Enum VertAlignment
        [Default]
        Top
        Center
        Bottom
    End Enum

    Public Enum WordWrap
        [Default]
        Wrap
        NoWrap
    End Enum

    Public Enum FormatType
        None
        Numeric
        DateTime
        [Custom]
    End Enum

    Public Enum GroupElementLocation
        [Default]
        BeforeText
        AfterText
    End Enum

    Public Enum ToolTipAnchor
        [Default]
        BoundsAbove
        Cursor
        [Object]
    End Enum

    Public Class AppearanceOptions
        Public Property UseFont As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseBackColor As Boolean
        Public Property UseTextOptions As Boolean
        Public Property UseImage As Boolean
        Public Property UseBorderColor As Boolean
    End Class

    Public Class TextOptions
        ''' <summary>
        ''' Setting these options leaves Options.UseTextOptions unchanged and raises no Changed on
        ''' the owner, unlike the suite, where changing text options switches UseTextOptions on.
        ''' </summary>
        Public Property HAlignment As HorzAlignment
        Public Property VAlignment As VertAlignment
        Public Property WordWrap As WordWrap

        ''' <summary>The ContentAlignment that these options stand for.</summary>
        Public Function ToContentAlignment() As ContentAlignment
            Dim row As Integer = If(VAlignment = VertAlignment.Top, 0, If(VAlignment = VertAlignment.Bottom, 2, 1))
            Dim col As Integer = If(HAlignment = HorzAlignment.Center, 1, If(HAlignment = HorzAlignment.Far, 2, 0))
            Return CType(1 << (row * 4 + col), ContentAlignment)
        End Function
    End Class

    ''' <summary>Font, colours and text options; Changed tells the owner to repaint with them.</summary>
    Public Class AppearanceObject
        Private _font As Font
        Private _foreColor As Color = Color.Empty
        Private _backColor As Color = Color.Empty
        Private _image As Image
        Private _fontSizeDelta As Integer
        Private _fontStyleDelta As FontStyle

        Public Event Changed As EventHandler

        Public ReadOnly Property Options As New AppearanceOptions()
        Public ReadOnly Property TextOptions As New TextOptions()

        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(value As Font)
                _font = value
                Options.UseFont = value IsNot Nothing
                OnChanged()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value
                Options.UseForeColor = Not value.IsEmpty
                OnChanged()
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value
                Options.UseBackColor = Not value.IsEmpty
                OnChanged()
            End Set
        End Property

        ''' <summary>
        ''' Unlike the other colours, BorderColor is a plain property here: setting it neither turns
        ''' on Options.UseBorderColor nor raises Changed, whereas the suite's appearance marks the
        ''' border colour as used when it is set.
        ''' </summary>
        Public Property BorderColor As Color

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                Options.UseImage = value IsNot Nothing
                OnChanged()
            End Set
        End Property

        Public Property FontSizeDelta As Integer
            Get
                Return _fontSizeDelta
            End Get
            Set(value As Integer)
                _fontSizeDelta = value
                OnChanged()
            End Set
        End Property

        Public Property FontStyleDelta As FontStyle
            Get
                Return _fontStyleDelta
            End Get
            Set(value As FontStyle)
                _fontStyleDelta = value
                OnChanged()
            End Set
        End Property

        Protected Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The font to paint with, starting from the owner's font.</summary>
        Public Function GetFont(ByVal baseFont As Font) As Font
            Dim f As Font = If(Options.UseFont AndAlso _font IsNot Nothing, _font, baseFont)
            If f Is Nothing Then Return Nothing
            If _fontSizeDelta <> 0 OrElse _fontStyleDelta <> FontStyle.Regular Then
                f = New Font(f.FontFamily, Math.Max(1.0F, f.Size + _fontSizeDelta), f.Style Or _fontStyleDelta)
            End If
            Return f
        End Function

        ''' <summary>Puts these settings on a control.</summary>
        Public Sub ApplyTo(ByVal ctl As Control)
            If ctl Is Nothing Then Return
            Dim f = GetFont(ctl.Font)
            If f IsNot Nothing AndAlso f IsNot ctl.Font Then ctl.Font = f
            If Options.UseForeColor AndAlso Not _foreColor.IsEmpty Then ctl.ForeColor = _foreColor
            If Options.UseBackColor AndAlso Not _backColor.IsEmpty Then ctl.BackColor = _backColor
        End Sub
    End Class

    Public Class SerializableAppearanceObject
        Inherits AppearanceObject
    End Class

    ''' <summary>A key combination shown beside an item.</summary>
    Public Class KeyShortcut
        Public Shared ReadOnly Empty As New KeyShortcut(Keys.None)

        Public Sub New(ByVal key As Keys)
            Me.Key = key
        End Sub

        Public ReadOnly Property Key As Keys

        Public Overrides Function ToString() As String
            Return If(Key = Keys.None, "", New KeysConverter().ConvertToString(Key))
        End Function
    End Class
End Namespace
