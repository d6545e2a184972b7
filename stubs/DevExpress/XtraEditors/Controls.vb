' Stand-in for DevExpress.XtraEditors buttons, labels, pictures and progress bars (the DevExpress
' WinForms suite is not served here): SimpleButton, LabelControl, PictureEdit, ProgressBarControl.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors
    Public Enum LabelAutoSizeMode
        [Default]
        None
        Horizontal
        Vertical
    End Enum

    Public Enum LineLocation
        [Default]
        Left
        Right
        Top
        Bottom
        Center
    End Enum

    Public Class SimpleButtonImageOptions
        Private ReadOnly _owner As Button
        Private _image As Image
        Private _imageIndex As Integer = -1
        Private _imageList As Object

        Friend Sub New(ByVal owner As Button)
            _owner = owner
        End Sub

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                Apply()
            End Set
        End Property

        Public Property ImageIndex As Integer
            Get
                Return _imageIndex
            End Get
            Set(value As Integer)
                _imageIndex = value
                Apply()
            End Set
        End Property

        Public Property ImageList As Object
            Get
                Return _imageList
            End Get
            Set(value As Object)
                _imageList = value
                Apply()
            End Set
        End Property

        ''' <summary>
        ''' Location is only stored here, because Apply never reads it. A button with an image
        ''' always shows it before the text. In DevExpress this setting places the image around the
        ''' caption.
        ''' </summary>
        Public Property Location As ImageLocation = ImageLocation.Default

        Private Sub Apply()
            Dim img = _image
            If img Is Nothing AndAlso _imageIndex >= 0 Then
                If TypeOf _imageList Is ImageCollection AndAlso _imageIndex < DirectCast(_imageList, ImageCollection).Images.Count Then
                    img = DirectCast(_imageList, ImageCollection).Images(_imageIndex)
                ElseIf TypeOf _imageList Is ImageList AndAlso _imageIndex < DirectCast(_imageList, ImageList).Images.Count Then
                    img = DirectCast(_imageList, ImageList).Images(_imageIndex)
                End If
            End If
            _owner.Image = img
            _owner.TextImageRelation = If(img Is Nothing, TextImageRelation.Overlay, TextImageRelation.ImageBeforeText)
        End Sub
    End Class

    Public Enum ImageLocation
        [Default]
        TopCenter
        MiddleLeft
        MiddleCenter
        MiddleRight
    End Enum

    Public Class SimpleButton
        Inherits Button
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            SuspendLayout()
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            ResumeLayout(True)
        End Sub


        Private _superTip As SuperToolTip

        Public Sub New()
            ImageOptions = New SimpleButtonImageOptions(Me)
            AddHandler Appearance.Changed, Sub(s, e)
                                               Appearance.ApplyTo(Me)
                                               If Appearance.Options.UseImage Then Image = Appearance.Image
                                           End Sub
        End Sub

        Public ReadOnly Property ImageOptions As SimpleButtonImageOptions
        Public Shadows ReadOnly Property Appearance As New AppearanceObject()
        ''' <summary>
        ''' Nothing in this stub reads StyleController, so a controller's appearance never reaches
        ''' the button. In DevExpress the button takes its look from the controller it names.
        ''' </summary>
        Public Property StyleController As IStyleController

        Public Property SuperTip As SuperToolTip
            Get
                Return _superTip
            End Get
            Set(value As SuperToolTip)
                _superTip = value
                SuperTipHost.SetSuperTip(Me, value)
            End Set
        End Property
    End Class

    ''' <summary>A label whose Appearance sets its font, colours and alignment; with AllowHtmlString
    ''' an &lt;href=...&gt;text&lt;/href&gt; part is a link that raises HyperlinkClick.</summary>
    Public Class LabelControl
        Inherits Label
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            SuspendLayout()
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            ResumeLayout(True)
        End Sub


        Private _autoSizeMode As LabelAutoSizeMode = LabelAutoSizeMode.Default
        Private _lineVisible As Boolean
        Private _allowHtml As DefaultBoolean = DefaultBoolean.Default
        Private _rawText As String = ""
        Private ReadOnly _links As New List(Of Tuple(Of Integer, Integer, String))

        Public Event HyperlinkClick As HyperlinkClickEventHandler

        Public Sub New()
            AutoSize = True
            AddHandler Appearance.Changed, Sub(s, e) ApplyAppearance()
            AddHandler Appearance.TextOptionsChanged, Sub(s, e) ApplyAppearance()
        End Sub

        Public ReadOnly Property Appearance As New LabelAppearance()
        Public Property StyleController As IStyleController
        Public Property LineLocation As LineLocation = LineLocation.Default
        Public Property LineStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid

        Public Property LineVisible As Boolean
            Get
                Return _lineVisible
            End Get
            Set(value As Boolean)
                _lineVisible = value
                Invalidate()
            End Set
        End Property

        Public Property AllowHtmlString As DefaultBoolean
            Get
                Return _allowHtml
            End Get
            Set(value As DefaultBoolean)
                _allowHtml = value
                Text = _rawText
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                _rawText = If(value, "")
                _links.Clear()
                If _allowHtml = DefaultBoolean.True Then
                    ' Keep the text of the markup; remember where each link is.
                    Dim plain As New System.Text.StringBuilder()
                    ' Only href links keep their text. Any other tag, such as bold or colour, is
                    ' dropped along with its formatting. DevExpress draws those tags as
                    ' formatting.
                    Dim rx As New System.Text.RegularExpressions.Regex("<href\s*=\s*""?([^"">]*)""?\s*>(.*?)</href>|<[^>]+>", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                    Dim pos = 0
                    For Each m As System.Text.RegularExpressions.Match In rx.Matches(_rawText)
                        plain.Append(_rawText, pos, m.Index - pos)
                        If m.Groups(1).Success AndAlso m.Value.StartsWith("<href", StringComparison.OrdinalIgnoreCase) Then
                            _links.Add(Tuple.Create(plain.Length, m.Groups(2).Value.Length, m.Groups(1).Value))
                            plain.Append(m.Groups(2).Value)
                        End If
                        pos = m.Index + m.Length
                    Next
                    plain.Append(_rawText.Substring(pos))
                    MyBase.Text = plain.ToString()
                    Cursor = If(_links.Count > 0, Cursors.Hand, Cursors.Default)
                Else
                    MyBase.Text = _rawText
                End If
            End Set
        End Property

        Public Property AutoSizeMode As LabelAutoSizeMode
            Get
                Return _autoSizeMode
            End Get
            Set(value As LabelAutoSizeMode)
                _autoSizeMode = value
                AutoSize = (value = LabelAutoSizeMode.Default OrElse value = LabelAutoSizeMode.Horizontal)
                If value = LabelAutoSizeMode.Vertical Then
                    Height = GetPreferredSize(New Size(Width, 0)).Height
                End If
            End Set
        End Property

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            If _autoSizeMode = LabelAutoSizeMode.Vertical Then
                Dim h = TextRenderer.MeasureText(Text, Font, New Size(Width, 0), TextFormatFlags.WordBreak).Height
                If h <> Height AndAlso h > 0 Then Height = h
            End If
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            If _links.Count > 0 Then
                ' Any click on the label raises HyperlinkClick for the first link only, wherever
                ' the click lands and however many links there are. DevExpress raises it for the
                ' link under the pointer and not for clicks on plain text.
                Dim l = _links(0)
                RaiseEvent HyperlinkClick(Me, New HyperlinkClickEventArgs() With {.Link = l.Item3, .Text = Text.Substring(l.Item1, l.Item2)})
            End If
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _lineVisible Then
                Using p As New Pen(ForeColor) With {.DashStyle = LineStyle}
                    Dim y = If(LineLocation = LineLocation.Bottom, Height - 1, Height \ 2)
                    e.Graphics.DrawLine(p, 0, y, Width, y)
                End Using
            End If
        End Sub

        Private Sub ApplyAppearance()
            Appearance.ApplyTo(Me)
            If Appearance.Options.UseTextOptions Then TextAlign = Appearance.TextOptions.ToContentAlignment()
            If Appearance.TextOptions.WordWrap = WordWrap.Wrap AndAlso _autoSizeMode <> LabelAutoSizeMode.Horizontal Then AutoSize = False
        End Sub
    End Class

    ''' <summary>An appearance whose text options also tell the label to re-apply them.</summary>
    Public Class LabelAppearance
        Inherits AppearanceObject

        Public Event TextOptionsChanged As EventHandler

        Public Sub Refresh()
            RaiseEvent TextOptionsChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class PictureEdit
        Inherits PictureBox

        Private _editValue As Object
        Public Event EditValueChanged As EventHandler

        Public Sub New()
            AddHandler Properties.Changed, Sub(s, e) ApplyProperties()
        End Sub

        Public ReadOnly Property Properties As New RepositoryItemPictureEdit()
        Public Property MenuManager As IDXMenuManager

        ''' <summary>An Image or the bytes of one.</summary>
        <Bindable(True)>
        Public Property EditValue As Object
            Get
                Return _editValue
            End Get
            Set(value As Object)
                _editValue = value
                If TypeOf value Is Image Then
                    Image = DirectCast(value, Image)
                ElseIf TypeOf value Is Byte() Then
                    Using ms As New IO.MemoryStream(DirectCast(value, Byte()))
                        Image = New Bitmap(Image.FromStream(ms))
                    End Using
                Else
                    Image = Nothing
                End If
                RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub ApplyProperties()
            Select Case Properties.SizeMode
                ' StretchHorizontal and StretchVertical both stretch the image in both directions
                ' here. DevExpress stretches it along the one named axis only.
                Case PictureSizeMode.Stretch, PictureSizeMode.StretchHorizontal, PictureSizeMode.StretchVertical
                    SizeMode = PictureBoxSizeMode.StretchImage
                ' Squeeze zooms here, so a small image is enlarged as well. In DevExpress, Squeeze
                ' keeps an image that fits at its own size and only shrinks larger ones.
                Case PictureSizeMode.Zoom, PictureSizeMode.Squeeze
                    SizeMode = PictureBoxSizeMode.Zoom
                Case Else
                    SizeMode = PictureBoxSizeMode.Normal
            End Select
            Properties.Appearance.ApplyTo(Me)
        End Sub
    End Class

    Public Class ProgressBarControl
        Inherits ProgressBar
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            SuspendLayout()
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            ResumeLayout(True)
        End Sub


        Public Event EditValueChanged As EventHandler

        Public Sub New()
            AddHandler Properties.Changed, Sub(s, e)
                                               Minimum = Properties.Minimum
                                               Maximum = Math.Max(Properties.Minimum, Properties.Maximum)
                                               ' ProgressViewStyle and ShowTitle from Properties
                                               ' are ignored, so the bar always draws continuous
                                               ' and shows no text. In DevExpress, ShowTitle shows
                                               ' a title on the bar and ProgressViewStyle picks
                                               ' solid or broken drawing.
                                               Style = ProgressBarStyle.Continuous
                                           End Sub
        End Sub

        Public ReadOnly Property Properties As New RepositoryItemProgressBar()

        Public Property Position As Integer
            Get
                Return Value
            End Get
            Set(v As Integer)
                Value = Math.Min(Maximum, Math.Max(Minimum, v))
                RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        <Bindable(True)>
        Public Property EditValue As Object
            Get
                Return Value
            End Get
            Set(v As Object)
                Position = If(v Is Nothing OrElse IsDBNull(v), 0, Convert.ToInt32(v))
            End Set
        End Property
    End Class
End Namespace

Namespace DevExpress.XtraEditors.DXErrorProvider
    Public Class DXErrorProvider
        Inherits ErrorProvider

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class
End Namespace
