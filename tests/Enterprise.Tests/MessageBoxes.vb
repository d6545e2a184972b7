Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' While it lives, answers the message boxes that the code shows (under Xvfb a box that nobody
''' answers hangs the run) by a timer of the test's message loop, as a user would, and keeps the
''' text of each (Mono's box keeps it in msgbox_text). A box that asks Yes/No gets the next answer
''' given, the last one again once they are used up (OK when none is given); any other gets OK.
''' </summary>
Public NotInheritable Class MessageBoxes
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly Answers As Queue(Of DialogResult)
    Private Answer As DialogResult = DialogResult.OK
    Private ReadOnly Answered As New HashSet(Of Form)
    Private WithEvents Ticker As New Timer() With {.Interval = 50}

    Public Sub New(ByVal ParamArray Answers() As DialogResult)
        Me.Answers = New Queue(Of DialogResult)(Answers)
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        For Each Box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible).ToList()
            If Not Answered.Add(Box) Then Continue For
            Texts.Add(CStr(Box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Box)))
            Dim Result As DialogResult = DialogResult.OK
            If Box.Controls.OfType(Of Button)().Any(Function(b) b.Text.Replace("&", "") = "Yes") Then
                If Answers.Count > 0 Then Answer = Answers.Dequeue()
                Result = Answer
            End If
            ' A box that a worker thread shows is answered on that thread.
            Box.BeginInvoke(New Action(Sub() Box.DialogResult = Result))
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Stop()
        Ticker.Dispose()
    End Sub
End Class

''' <summary>The tests' windows: acting on a window once a modal loop shows it, and walking a window's controls.</summary>
Public Module TestWindows
    ''' <summary>Runs Act on the first visible open form that Match picks, once a modal loop shows it.</summary>
    Public Sub WhenShown(ByVal Match As Func(Of Form, Boolean), ByVal Act As Action(Of Form))
        Dim timer As New Timer() With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim form As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso Match(f))
                                   If form Is Nothing Then Return
                                   timer.Stop()
                                   timer.Dispose()
                                   Act(form)
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Runs Act on the first visible open form of type T, once a modal loop shows it.</summary>
    Public Sub WhenShown(Of T As Form)(ByVal Act As Action(Of T))
        WhenShown(Function(f) TypeOf f Is T, Sub(f) Act(CType(f, T)))
    End Sub

    ''' <summary>Every control inside Parent, each before its own children.</summary>
    Public Function Descendants(ByVal Parent As Control) As IEnumerable(Of Control)
        Return Parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Descendants(c)))
    End Function
End Module
