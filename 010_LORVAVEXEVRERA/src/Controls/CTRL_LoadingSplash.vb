Imports DevExpress.Utils

Namespace Controls
    ''' <summary>
    ''' A "working" panel laid over a control while a background task runs: a caption, a
    ''' description and a progress bar, centred (or aligned as asked) on its owner. The kind of
    ''' loading picks the bar's style: Spin, Circular and KOwl show a moving bar, the others a
    ''' percentage that SetProgressValue moves.
    ''' </summary>
    Public Class CTRL_LoadingSplash
        ''' <summary>
        ''' Only FullForm, Large, Spin, Circular and KOwl change behaviour. Every other kind gives a
        ''' 300-wide panel with a percentage bar.
        ''' </summary>
        Public Enum eLoadingType
            [Default]
            KOwl
            FullForm
            Regular
            Spin
            WaitingProcess
            Circular
            Large
            [Static]
        End Enum

        Private ReadOnly _Owner As Control
        Private ReadOnly _Type As eLoadingType
        Private ReadOnly _Alignment As HorzAlignment
        ''' <summary>
        ''' The panel starts hidden and joins its owner's controls only on the first Show.
        ''' </summary>
        Private ReadOnly _Panel As New Panel With {.BorderStyle = BorderStyle.FixedSingle, .Visible = False, .BackColor = SystemColors.Window}
        Private ReadOnly _Caption As New Label With {.Dock = DockStyle.Top, .Height = 22, .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold), .TextAlign = ContentAlignment.MiddleCenter}
        Private ReadOnly _Description As New Label With {.Dock = DockStyle.Top, .Height = 22, .TextAlign = ContentAlignment.MiddleCenter}
        Private ReadOnly _Progress As New ProgressBar With {.Dock = DockStyle.Bottom, .Height = 16, .Minimum = 0, .Maximum = 100}

        Public Sub New(ByVal Owner As Control, ByVal LoadingType As eLoadingType)
            Me.New(Owner, LoadingType, HorzAlignment.Center)
        End Sub

        Public Sub New(ByVal Owner As Control, ByVal LoadingType As eLoadingType, ByVal Alignment As HorzAlignment)
            _Owner = Owner
            _Type = LoadingType
            _Alignment = Alignment
            If LoadingType = eLoadingType.Spin OrElse LoadingType = eLoadingType.Circular OrElse LoadingType = eLoadingType.KOwl Then
                _Progress.Style = ProgressBarStyle.Marquee
            End If
            _Panel.Controls.Add(_Progress)
            _Panel.Controls.Add(_Description)
            ' Top-docked controls added later are laid out first. Adding the caption last
            ' therefore puts it at the very top, with the description under it and the bar at the
            ' bottom.
            _Panel.Controls.Add(_Caption)
            ' Large gives 420 by 70, and every other kind 300 by 70. For FullForm, Show later
            ' replaces this size with the owner's client area.
            _Panel.Size = New Size(If(LoadingType = eLoadingType.Large, 420, 300), 70)
        End Sub

        Public Sub Show()
            ' Checking for a parent lets repeated Show calls reuse the same panel instead of
            ' adding it again.
            If _Panel.Parent Is Nothing Then _Owner.Controls.Add(_Panel)
            If _Type = eLoadingType.FullForm Then
                ' FullForm covers the owner's whole client area and ignores the alignment.
                _Panel.Bounds = _Owner.ClientRectangle
            Else
                Dim Left As Integer
                Select Case _Alignment
                    Case HorzAlignment.Near
                        Left = 0
                    Case HorzAlignment.Far
                        ' For example, with an owner 500 wide and a panel 300 wide, Far gives 200
                        ' and centre gives 100. An owner narrower than the panel gives 0, so the
                        ' panel's left edge stays visible.
                        Left = Math.Max(0, _Owner.ClientSize.Width - _Panel.Width)
                    Case Else
                        Left = Math.Max(0, (_Owner.ClientSize.Width - _Panel.Width) \ 2)
                End Select
                ' Vertical placement is always centred, clamped at 0 in the same way.
                _Panel.Location = New Point(Left, Math.Max(0, (_Owner.ClientSize.Height - _Panel.Height) \ 2))
            End If
            _Panel.Visible = True
            ' BringToFront lifts the panel above its owner's other controls. Refresh paints it at
            ' once, so it appears even if the UI thread turns straight to other work.
            _Panel.BringToFront()
            _Panel.Refresh()
        End Sub

        Public Sub Show(ByVal Caption As String, ByVal Description As String)
            SetCaption(Caption)
            SetDescription(Description)
            Show()
        End Sub

        ''' <summary>
        ''' The panel stays among its owner's controls, so the next Show reuses it.
        ''' </summary>
        Public Sub Hide()
            _Panel.Visible = False
        End Sub

        Public Sub SetCaption(ByVal Caption As String)
            _Caption.Text = Caption
        End Sub

        Public Sub SetDescription(ByVal Description As String)
            _Description.Text = Description
        End Sub

        Public Sub SetProgressValue(ByVal Value As Integer)
            ' The value is clamped to 0..100, so 120 shows 100 and -5 shows 0. On the moving-bar
            ' kinds the value has no visible effect.
            _Progress.Value = Math.Max(_Progress.Minimum, Math.Min(_Progress.Maximum, Value))
        End Sub
    End Class
End Namespace
