' Stand-in for DevExpress.XtraWaitForm (the DevExpress WinForms suite is not served here): the wait
' form that SplashScreenManager shows, and the progress panel (a turning wheel, a caption and a
' description) it usually holds.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors

Namespace DevExpress.XtraWaitForm
    Public Class WaitForm
        Inherits XtraForm

        Public Sub New()
            FormBorderStyle = FormBorderStyle.FixedSingle
            ShowInTaskbar = False
            ControlBox = False
            TopMost = True
        End Sub

        Public Property Caption As String = ""
        Public Property Description As String = ""

        Public Overridable Sub SetCaption(ByVal caption As String)
            Me.Caption = caption
        End Sub

        Public Overridable Sub SetDescription(ByVal description As String)
            Me.Description = description
        End Sub

        ''' <summary>A command sent by SplashScreenManager.SendCommand; the form's own override acts on it.</summary>
        Public Overridable Sub ProcessCommand(ByVal cmd As [Enum], ByVal arg As Object)
        End Sub
    End Class

    Public Class ProgressPanel
        Inherits Control

        Private _caption As String = "Please Wait"
        Private _description As String = "Loading ..."
        Private _angle As Integer
        Private _autoHeight As Boolean
        Private ReadOnly _timer As New Timer With {.Interval = 100}

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)
            AddHandler _timer.Tick, Sub(s, e)
                                        _angle = (_angle + 30) Mod 360
                                        Invalidate()
                                    End Sub
            AddHandler Appearance.Changed, Sub(s, e)
                                               If Appearance.Options.UseBackColor Then BackColor = Appearance.BackColor
                                               Invalidate()
                                           End Sub
            AddHandler AppearanceCaption.Changed, Sub(s, e) UpdateHeight()
            AddHandler AppearanceDescription.Changed, Sub(s, e) UpdateHeight()
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject()
        Public ReadOnly Property AppearanceCaption As New AppearanceObject()
        Public ReadOnly Property AppearanceDescription As New AppearanceObject()
        Public Property ImageHorzOffset As Integer = 20
        Public Property ShowCaption As Boolean = True
        Public Property ShowDescription As Boolean = True

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                UpdateHeight()
            End Set
        End Property

        Public Property Description As String
            Get
                Return _description
            End Get
            Set(value As String)
                _description = If(value, "")
                UpdateHeight()
            End Set
        End Property

        ''' <summary>When set, the panel's height follows its text.</summary>
        Public Property AutoHeight As Boolean
            Get
                Return _autoHeight
            End Get
            Set(value As Boolean)
                _autoHeight = value
                UpdateHeight()
            End Set
        End Property

        Private Function CaptionFont() As Font
            Return AppearanceCaption.GetFont(New Font(Font.FontFamily, 12.0F))
        End Function

        Private Function DescriptionFont() As Font
            Return AppearanceDescription.GetFont(Font)
        End Function

        Private Sub UpdateHeight()
            If _autoHeight Then
                Dim h = If(ShowCaption, TextRenderer.MeasureText(_caption, CaptionFont()).Height, 0) +
                        If(ShowDescription, TextRenderer.MeasureText(_description, DescriptionFont()).Height, 0)
                Height = Math.Max(h, 32) + 6
            End If
            Invalidate()
        End Sub

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            _timer.Enabled = Visible
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Dim size = Math.Min(32, Height - 4)
            Dim cx = ImageHorzOffset + size \ 2
            Dim cy = Height \ 2
            ' Twelve spokes, 30 degrees apart, fade from alpha 40 (i = 0) to 255 (i = 11), and the
            ' wheel turns 30 degrees on every 100 ms tick; DevExpress shows an animated image of
            ' its own here instead.
            For i = 0 To 11
                Dim a = (i * 30 + _angle) * Math.PI / 180
                Dim alpha = 40 + (i * 215) \ 11
                Using p As New Pen(Color.FromArgb(alpha, ForeColor), 3)
                    g.DrawLine(p, CSng(cx + Math.Cos(a) * size / 4), CSng(cy + Math.Sin(a) * size / 4),
                               CSng(cx + Math.Cos(a) * size / 2), CSng(cy + Math.Sin(a) * size / 2))
                End Using
            Next
            Dim x = ImageHorzOffset + size + 10
            Dim y = 3
            If ShowCaption Then
                TextRenderer.DrawText(g, _caption, CaptionFont(), New Point(x, y), If(AppearanceCaption.Options.UseForeColor, AppearanceCaption.ForeColor, ForeColor))
                y += TextRenderer.MeasureText(_caption, CaptionFont()).Height
            End If
            If ShowDescription Then
                TextRenderer.DrawText(g, _description, DescriptionFont(), New Point(x, y), If(AppearanceDescription.Options.UseForeColor, AppearanceDescription.ForeColor, ForeColor))
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _timer.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
