' Stand-in for DevExpress.XtraWizard (the DevExpress WinForms suite is not served here): a wizard
' that shows one page at a time under a header and above Back/Next/Finish/Cancel buttons, raising
' the pages' PageValidating, PageCommit, PageRollback and PageInit and its own SelectedPageChanging/Changed,
' FinishClick and CancelClick.
Imports System.ComponentModel

Namespace DevExpress.XtraWizard
    Public Enum Direction
        Forward
        Backward
    End Enum

    Public Enum WizardStyle
        Wizard97
        WizardAero
    End Enum

    Public Class WizardPageValidatingEventArgs
        Inherits EventArgs

        Public Sub New(ByVal direction As Direction)
            Me.Direction = direction
        End Sub

        Public ReadOnly Property Direction As Direction
        Public Property Valid As Boolean = True
        Public Property ErrorText As String = ""
        Public Property ErrorIconType As MessageBoxIcon = MessageBoxIcon.Error
    End Class

    Public Delegate Sub WizardPageValidatingEventHandler(ByVal sender As Object, ByVal e As WizardPageValidatingEventArgs)

    Public Class WizardPageChangingEventArgs
        Inherits CancelEventArgs

        Public Sub New(ByVal prevPage As BaseWizardPage, ByVal page As BaseWizardPage, ByVal direction As Direction)
            Me.PrevPage = prevPage
            Me.Page = page
            Me.Direction = direction
        End Sub

        Public ReadOnly Property PrevPage As BaseWizardPage
        Public Property Page As BaseWizardPage
        Public ReadOnly Property Direction As Direction
    End Class

    Public Delegate Sub WizardPageChangingEventHandler(ByVal sender As Object, ByVal e As WizardPageChangingEventArgs)

    Public Class WizardPageChangedEventArgs
        Inherits EventArgs

        Public Sub New(ByVal prevPage As BaseWizardPage, ByVal page As BaseWizardPage, ByVal direction As Direction)
            Me.PrevPage = prevPage
            Me.Page = page
            Me.Direction = direction
        End Sub

        Public ReadOnly Property PrevPage As BaseWizardPage
        Public ReadOnly Property Page As BaseWizardPage
        Public ReadOnly Property Direction As Direction
    End Class

    Public Delegate Sub WizardPageChangedEventHandler(ByVal sender As Object, ByVal e As WizardPageChangedEventArgs)

    Public Class WizardCommandButtonClickEventArgs
        Inherits EventArgs

        Public Sub New(ByVal page As BaseWizardPage)
            Me.Page = page
        End Sub

        Public ReadOnly Property Page As BaseWizardPage
        Public Property Handled As Boolean
    End Class

    Public Delegate Sub WizardCommandButtonClickEventHandler(ByVal sender As Object, ByVal e As WizardCommandButtonClickEventArgs)

    ''' <summary>A page of the wizard. Visible says whether the wizard goes through it.</summary>
    Public Class BaseWizardPage
        Inherits Panel

        Private _included As Boolean = True
        Private _allowNext As Boolean = True
        Private _allowBack As Boolean = True
        Private _allowCancel As Boolean = True
        Private _allowFinish As Boolean = True

        Public Event PageValidating As WizardPageValidatingEventHandler
        Public Event PageCommit As EventHandler
        Public Event PageInit As EventHandler
        Public Event PageRollback As EventHandler

        Public Sub New()
            Dock = DockStyle.Fill
        End Sub

        Public ReadOnly Property Owner As WizardControl
            Get
                Return TryCast(Parent, WizardControl)
            End Get
        End Property

        Public Shadows Property Visible As Boolean
            Get
                Return _included
            End Get
            Set(value As Boolean)
                _included = value
                If Owner IsNot Nothing Then Owner.UpdateView()
            End Set
        End Property

        Public Property AllowNext As Boolean
            Get
                Return _allowNext
            End Get
            Set(value As Boolean)
                _allowNext = value
                If Owner IsNot Nothing Then Owner.UpdateView()
            End Set
        End Property

        Public Property AllowBack As Boolean
            Get
                Return _allowBack
            End Get
            Set(value As Boolean)
                _allowBack = value
                If Owner IsNot Nothing Then Owner.UpdateView()
            End Set
        End Property

        Public Property AllowCancel As Boolean
            Get
                Return _allowCancel
            End Get
            Set(value As Boolean)
                _allowCancel = value
                If Owner IsNot Nothing Then Owner.UpdateView()
            End Set
        End Property

        Public Property AllowFinish As Boolean
            Get
                Return _allowFinish
            End Get
            Set(value As Boolean)
                _allowFinish = value
                If Owner IsNot Nothing Then Owner.UpdateView()
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                If Owner IsNot Nothing Then Owner.UpdateView()
            End Set
        End Property

        Friend Function RaiseValidating(ByVal direction As Direction) As WizardPageValidatingEventArgs
            Dim e As New WizardPageValidatingEventArgs(direction)
            RaiseEvent PageValidating(Me, e)
            Return e
        End Function

        Friend Sub RaiseCommit()
            RaiseEvent PageCommit(Me, EventArgs.Empty)
        End Sub

        Friend Sub RaiseRollback()
            RaiseEvent PageRollback(Me, EventArgs.Empty)
        End Sub

        Friend Sub RaiseInit()
            RaiseEvent PageInit(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Shows or hides the page on screen (Visible is whether the wizard uses it).</summary>
        Friend Sub ShowOnScreen(ByVal value As Boolean)
            MyBase.Visible = value
        End Sub

        ''' <summary>The text shown under the header, or in the page's left-hand banner.</summary>
        Friend Overridable ReadOnly Property HeaderDescription As String
            Get
                Return ""
            End Get
        End Property

        Friend Overridable ReadOnly Property IsExterior As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    Public Class WizardPage
        Inherits BaseWizardPage

        Private _descriptionText As String = ""

        Public Property DescriptionText As String
            Get
                Return _descriptionText
            End Get
            Set(value As String)
                _descriptionText = If(value, "")
                If Owner IsNot Nothing Then Owner.UpdateView()
            End Set
        End Property

        Friend Overrides ReadOnly Property HeaderDescription As String
            Get
                Return _descriptionText
            End Get
        End Property
    End Class

    ''' <summary>A first or last page: a text above the page's controls and a line below them.</summary>
    Public MustInherit Class ExteriorWizardPage
        Inherits BaseWizardPage

        Private ReadOnly _title As New Label With {.Dock = DockStyle.Top, .AutoSize = False, .Height = 40}
        Private ReadOnly _intro As New Label With {.Dock = DockStyle.Top, .AutoSize = False, .Height = 60}
        Private ReadOnly _proceed As New Label With {.Dock = DockStyle.Bottom, .AutoSize = False, .Height = 22}

        Public Sub New()
            Controls.Add(_intro)
            Controls.Add(_title)
            Controls.Add(_proceed)
            _title.Font = New Font(Font.FontFamily, 14.0F, FontStyle.Bold)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            _title.Text = Text
        End Sub

        Protected Property TopText As String
            Get
                Return _intro.Text
            End Get
            Set(value As String)
                _intro.Text = value
                _intro.Height = If(String.IsNullOrEmpty(value), 0, Math.Max(22, TextRenderer.MeasureText(value, Font, New Size(Math.Max(100, Width), 0), TextFormatFlags.WordBreak).Height + 8))
            End Set
        End Property

        Public Property ProceedText As String
            Get
                Return _proceed.Text
            End Get
            Set(value As String)
                _proceed.Text = value
            End Set
        End Property

        Friend Overrides ReadOnly Property IsExterior As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    Public Class WelcomeWizardPage
        Inherits ExteriorWizardPage

        Public Property IntroductionText As String
            Get
                Return TopText
            End Get
            Set(value As String)
                TopText = value
            End Set
        End Property
    End Class

    Public Class CompletionWizardPage
        Inherits ExteriorWizardPage

        Public Property FinishText As String
            Get
                Return TopText
            End Get
            Set(value As String)
                TopText = value
            End Set
        End Property
    End Class

    Public Class WizardPageCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseWizardPage)

        Private ReadOnly _owner As WizardControl

        Friend Sub New(ByVal owner As WizardControl)
            _owner = owner
        End Sub

        Public Sub AddRange(ByVal pages As BaseWizardPage())
            For Each p In pages
                If Not Contains(p) Then Add(p)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BaseWizardPage)
            MyBase.InsertItem(index, item)
            If TypeOf item Is WelcomeWizardPage AndAlso _owner.PendingIntroduction <> "" AndAlso DirectCast(item, WelcomeWizardPage).IntroductionText = "" Then
                DirectCast(item, WelcomeWizardPage).IntroductionText = _owner.PendingIntroduction
            End If
            If item.Parent IsNot _owner Then _owner.Controls.Add(item)
            _owner.OnPagesChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim p = Me(index)
            MyBase.RemoveItem(index)
            _owner.Controls.Remove(p)
            _owner.OnPagesChanged()
        End Sub
    End Class

    Public Class WizardControl
        Inherits Panel
        Implements ISupportInitialize

        Private _selected As BaseWizardPage
        Private _initializing As Integer
        Private ReadOnly _header As New Panel With {.Dock = DockStyle.Top, .Height = 58, .BackColor = SystemColors.Window}
        Private ReadOnly _title As New Label With {.Location = New Point(10, 6), .AutoSize = True}
        Private ReadOnly _description As New Label With {.Location = New Point(20, 28), .AutoSize = True}
        Private ReadOnly _headerPicture As New PictureBox With {.Dock = DockStyle.Right, .Width = 56, .SizeMode = PictureBoxSizeMode.Zoom}
        Private ReadOnly _banner As New PictureBox With {.Dock = DockStyle.Left, .Width = 164, .SizeMode = PictureBoxSizeMode.Zoom, .BackColor = SystemColors.ActiveCaption}
        Private ReadOnly _buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft, .Padding = New Padding(6)}
        Private ReadOnly _cancel As New Button With {.AutoSize = True}
        Private ReadOnly _next As New Button With {.AutoSize = True}
        Private ReadOnly _back As New Button With {.AutoSize = True}
        Private ReadOnly _help As New Button With {.AutoSize = True, .Visible = False}

        Public Event SelectedPageChanging As WizardPageChangingEventHandler
        Public Event SelectedPageChanged As WizardPageChangedEventHandler
        Public Event CancelClick As CancelEventHandler
        Public Event FinishClick As CancelEventHandler
        Public Event HelpClick As WizardCommandButtonClickEventHandler
        Public Event NextClick As WizardCommandButtonClickEventHandler
        Public Event PrevClick As WizardCommandButtonClickEventHandler

        Public Sub New()
            Dock = DockStyle.Fill
            Pages = New WizardPageCollection(Me)
            _title.Font = New Font(Font, FontStyle.Bold)
            _header.Controls.Add(_title)
            _header.Controls.Add(_description)
            _header.Controls.Add(_headerPicture)
            _buttons.Controls.AddRange(New Control() {_cancel, _next, _back, _help})
            Controls.Add(_banner)
            Controls.Add(_header)
            Controls.Add(_buttons)
            AddHandler _next.Click, Sub(s, e) OnNext()
            AddHandler _back.Click, Sub(s, e) OnBack()
            AddHandler _cancel.Click, Sub(s, e) OnCancel()
            AddHandler _help.Click, Sub(s, e) RaiseEvent HelpClick(Me, New WizardCommandButtonClickEventArgs(_selected))
            UpdateView()
        End Sub

        Public ReadOnly Property Pages As WizardPageCollection
        Public Property NextText As String = "&Next >"
        Public Property PreviousText As String = "< &Back"
        Public Property FinishText As String = "&Finish"
        Public Property CancelText As String = "Cancel"
        Public Property HelpText As String = "&Help"
        Public Property Image As Image
        Public Property HeaderImage As Image
        Public Property TitleImage As Image
        Public Property ImageLayout As ImageLayout = ImageLayout.Stretch
        Public Property ImageWidth As Integer = 164
        Public Property ShowHeaderImage As Boolean = True
        Public Property UseCancelButton As Boolean = True
        ''' <summary>
        ''' WizardStyle, ImageLayout and TitleImage are stored but never read in this stub, which
        ''' always lays pages out in the Wizard97 way; DevExpress draws an Aero-style wizard for
        ''' WizardAero.
        ''' </summary>
        Public Property WizardStyle As WizardStyle = WizardStyle.Wizard97
        Private _introductionText As String = ""

        Friend ReadOnly Property PendingIntroduction As String
            Get
                Return _introductionText
            End Get
        End Property

        ''' <summary>The introduction shown on the wizard's welcome page (kept until one is added).</summary>
        Public Property IntroductionText As String
            Get
                Dim welcome = Pages.OfType(Of WelcomeWizardPage)().FirstOrDefault()
                Return If(welcome Is Nothing, _introductionText, welcome.IntroductionText)
            End Get
            Set(value As String)
                _introductionText = If(value, "")
                Dim welcome = Pages.OfType(Of WelcomeWizardPage)().FirstOrDefault()
                If welcome IsNot Nothing Then welcome.IntroductionText = _introductionText
            End Set
        End Property

        Public Property SelectedPage As BaseWizardPage
            Get
                Return _selected
            End Get
            Set(value As BaseWizardPage)
                If value Is Nothing OrElse value Is _selected Then Return
                Dim dir = If(_selected IsNot Nothing AndAlso Pages.IndexOf(value) < Pages.IndexOf(_selected), Direction.Backward, Direction.Forward)
                ChangePage(value, dir)
            End Set
        End Property

        Public Property SelectedPageIndex As Integer
            Get
                Return Pages.IndexOf(_selected)
            End Get
            Set(value As Integer)
                If value >= 0 AndAlso value < Pages.Count Then SelectedPage = Pages(value)
            End Set
        End Property

        Private Function NextPage(ByVal from As BaseWizardPage, ByVal step1 As Integer) As BaseWizardPage
            Dim i = Pages.IndexOf(from) + step1
            While i >= 0 AndAlso i < Pages.Count
                If Pages(i).Visible Then Return Pages(i)
                i += step1
            End While
            Return Nothing
        End Function

        ''' <summary>Moves to another page, asking SelectedPageChanging first; True when it moved. Moving
        ''' forward commits the page left (PageCommit), moving back rolls it back (PageRollback), also when code sets SelectedPage.</summary>
        Private Function ChangePage(ByVal target As BaseWizardPage, ByVal dir As Direction) As Boolean
            Dim prev = _selected
            Dim e As New WizardPageChangingEventArgs(prev, target, dir)
            RaiseEvent SelectedPageChanging(Me, e)
            If e.Cancel OrElse e.Page Is Nothing Then Return False
            If prev IsNot Nothing AndAlso dir = Direction.Forward Then prev.RaiseCommit()
            If prev IsNot Nothing AndAlso dir = Direction.Backward Then prev.RaiseRollback()
            _selected = e.Page
            UpdateView()
            _selected.RaiseInit()
            RaiseEvent SelectedPageChanged(Me, New WizardPageChangedEventArgs(prev, _selected, dir))
            Return True
        End Function

        ''' <summary>Goes to the next page as the Next button does, without validating the current one.</summary>
        Public Sub SetNextPage()
            Dim target = NextPage(_selected, 1)
            If target IsNot Nothing Then ChangePage(target, Direction.Forward)
        End Sub

        Public Sub SetPreviousPage()
            Dim target = NextPage(_selected, -1)
            If target IsNot Nothing Then ChangePage(target, Direction.Backward)
        End Sub

        Private Sub OnNext()
            If _selected Is Nothing Then Return
            Dim args As New WizardCommandButtonClickEventArgs(_selected)
            RaiseEvent NextClick(Me, args)
            If args.Handled Then Return
            Dim v = _selected.RaiseValidating(Direction.Forward)
            If Not v.Valid Then
                If Not String.IsNullOrEmpty(v.ErrorText) Then MessageBox.Show(FindForm(), v.ErrorText, Text, MessageBoxButtons.OK, v.ErrorIconType)
                Return
            End If
            Dim target = NextPage(_selected, 1)
            If target Is Nothing Then
                _selected.RaiseCommit()
                Finish()
            Else
                ChangePage(target, Direction.Forward)
            End If
        End Sub

        Private Sub OnBack()
            If _selected Is Nothing Then Return
            Dim args As New WizardCommandButtonClickEventArgs(_selected)
            RaiseEvent PrevClick(Me, args)
            If args.Handled Then Return
            Dim v = _selected.RaiseValidating(Direction.Backward)
            If Not v.Valid Then Return
            SetPreviousPage()
        End Sub

        ''' <summary>Raises FinishClick; unless it is cancelled the form closes with OK.</summary>
        Private Sub Finish()
            Dim e As New CancelEventArgs()
            RaiseEvent FinishClick(Me, e)
            If e.Cancel Then Return
            Dim f = FindForm()
            If f IsNot Nothing AndAlso f IsNot Me Then
                f.DialogResult = DialogResult.OK
                If Not f.Modal Then f.Close()
            End If
        End Sub

        Private Sub OnCancel()
            Dim e As New CancelEventArgs()
            RaiseEvent CancelClick(Me, e)
            If e.Cancel Then Return
            Dim f = FindForm()
            If f IsNot Nothing Then
                f.DialogResult = DialogResult.Cancel
                If Not f.Modal Then f.Close()
            End If
        End Sub

        ''' <summary>Clicks a button of the wizard ("Next", "Back", "Finish" goes through Next on the
        ''' last page, "Cancel") as the user would.</summary>
        Public Sub PerformClick(ByVal button As String)
            Select Case button
                Case "Back" : OnBack()
                Case "Cancel" : OnCancel()
                Case Else : OnNext()
            End Select
        End Sub

        Friend Sub OnPagesChanged()
            If _selected Is Nothing OrElse Not Pages.Contains(_selected) Then
                _selected = Pages.FirstOrDefault(Function(p) p.Visible)
            End If
            UpdateView()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = Math.Max(0, _initializing - 1)
            For Each p In Controls.OfType(Of BaseWizardPage)().ToList()
                If Not Pages.Contains(p) Then Pages.Add(p)
            Next
            OnPagesChanged()
        End Sub

        ''' <summary>Shows the selected page, its header and the buttons it allows.</summary>
        Friend Sub UpdateView()
            If _initializing > 0 Then Return
            SuspendLayout()
            For Each p In Pages
                p.ShowOnScreen(p Is _selected)
            Next
            Dim page = _selected
            Dim exterior = page IsNot Nothing AndAlso page.IsExterior
            _header.Visible = Not exterior
            _banner.Visible = exterior
            _banner.Width = ImageWidth
            _banner.Image = Image
            _headerPicture.Image = If(ShowHeaderImage, HeaderImage, Nothing)
            _title.Text = If(page Is Nothing, "", page.Text)
            _description.Text = If(page Is Nothing, "", page.HeaderDescription)
            Dim isLast = page IsNot Nothing AndAlso NextPage(page, 1) Is Nothing
            _next.Text = If(isLast, FinishText, NextText)
            _next.Enabled = page IsNot Nothing AndAlso If(isLast, page.AllowFinish, page.AllowNext)
            _back.Text = PreviousText
            _back.Enabled = page IsNot Nothing AndAlso page.AllowBack AndAlso NextPage(page, -1) IsNot Nothing
            _cancel.Text = CancelText
            _cancel.Visible = UseCancelButton
            _cancel.Enabled = page Is Nothing OrElse page.AllowCancel
            _help.Text = HelpText
            If page IsNot Nothing Then page.BringToFront()
            ResumeLayout()
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            For Each p In Controls.OfType(Of BaseWizardPage)().ToList()
                If Not Pages.Contains(p) Then Pages.Add(p)
            Next
            UpdateView()
            If _selected IsNot Nothing Then _selected.RaiseInit()
        End Sub
    End Class
End Namespace
