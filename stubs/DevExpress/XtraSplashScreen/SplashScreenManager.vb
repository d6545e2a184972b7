' Stand-in for DevExpress.XtraSplashScreen.SplashScreenManager (the DevExpress WinForms suite is not
' served here): shows a wait form over its parent form while work goes on, and passes it captions,
' descriptions and commands.
Imports System.ComponentModel
Imports DevExpress.XtraWaitForm

Namespace DevExpress.XtraSplashScreen
    Public Class SplashScreenManager
        Inherits Component

        Private ReadOnly _parent As Control
        Private ReadOnly _formType As Type
        Private _form As WaitForm

        Public Sub New()
        End Sub

        ''' <summary>
        ''' useFadeIn and useFadeOut are ignored here, so the form appears and closes at once,
        ''' unlike DevExpress, which fades it when they are set.
        ''' </summary>
        Public Sub New(ByVal parent As Control, ByVal waitFormType As Type, ByVal useFadeIn As Boolean, ByVal useFadeOut As Boolean)
            _parent = parent
            _formType = waitFormType
        End Sub

        Public Sub New(ByVal parent As Control, ByVal waitFormType As Type, ByVal useFadeIn As Boolean, ByVal useFadeOut As Boolean, ByVal parentType As Type)
            Me.New(parent, waitFormType, useFadeIn, useFadeOut)
        End Sub

        Public Property ActiveSplashFormTypeInfo As Type

        Public ReadOnly Property IsSplashFormVisible As Boolean
            Get
                Return _form IsNot Nothing AndAlso Not _form.IsDisposed AndAlso _form.Visible
            End Get
        End Property

        ''' <summary>Creates the wait form and shows it centred on the parent's form.</summary>
        Public Sub ShowWaitForm()
            If IsSplashFormVisible Then Throw New InvalidOperationException("The wait form is already shown.")
            ' The form runs on the calling thread here, unlike DevExpress, which gives it a thread
            ' of its own.
            _form = CType(Activator.CreateInstance(If(_formType, GetType(WaitForm))), WaitForm)
            Dim owner = If(_parent Is Nothing, Nothing, _parent.FindForm())
            If owner IsNot Nothing AndAlso owner.Visible Then
                _form.StartPosition = FormStartPosition.Manual
                _form.Location = New Point(owner.Left + (owner.Width - _form.Width) \ 2, owner.Top + (owner.Height - _form.Height) \ 2)
                _form.Show(owner)
            Else
                _form.StartPosition = FormStartPosition.CenterScreen
                _form.Show()
            End If
            _form.Refresh()
        End Sub

        Public Sub CloseWaitForm()
            If _form Is Nothing Then Throw New InvalidOperationException("The wait form is not shown.")
            _form.Close()
            _form.Dispose()
            _form = Nothing
        End Sub

        Public Sub SetWaitFormCaption(ByVal caption As String)
            If _form Is Nothing Then Return
            _form.SetCaption(caption)
            _form.Refresh()
        End Sub

        Public Sub SetWaitFormDescription(ByVal description As String)
            If _form Is Nothing Then Return
            _form.SetDescription(description)
            _form.Refresh()
        End Sub

        Public Sub SendCommand(ByVal cmd As [Enum], ByVal arg As Object)
            If _form Is Nothing Then Return
            _form.ProcessCommand(cmd, arg)
            _form.Refresh()
        End Sub
    End Class
End Namespace
