Imports System.ComponentModel

''' <summary>
''' The base window of the plain (ribbon-less) Minetra forms: the derived designer fills the form,
''' and a status bar at the bottom shows the form's name, the user, the version and the program
''' message. Handlers run their setup once while bStart is True and hold nested events with
''' bEnableEvents, as in eBookGeneralRibbonForm.
''' </summary>
Public Class MinetraGeneralXtraForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public bStart As Boolean = True
    Public bEnableEvents As Boolean = True

    Protected Friend WithEvents StatusMinetraXtraStatusBar As MinetraXtraStatusBar

    Public Sub New()
        MyBase.New()
        SuspendLayout()
        StatusMinetraXtraStatusBar = New MinetraXtraStatusBar() With {.Name = "StatusMinetraXtraStatusBar", .Dock = DockStyle.Bottom}
        Controls.Add(StatusMinetraXtraStatusBar)
        ResumeLayout(False)
    End Sub

    ''' <summary>Shows Message in the status bar (an empty string clears it).</summary>
    Public Sub SetProgramMessage(ByVal Message As String)
        StatusMinetraXtraStatusBar.Message = Message
        StatusMinetraXtraStatusBar.Refresh()
    End Sub
End Class

''' <summary>The status bar of MinetraGeneralXtraForm: form name, user, program message and version.</summary>
<ToolboxItem(False)>
Public Class MinetraXtraStatusBar
    Inherits StatusStrip

    Private ReadOnly _formName As New ToolStripStatusLabel()
    Private ReadOnly _userName As New ToolStripStatusLabel()
    Private ReadOnly _message As New ToolStripStatusLabel() With {.Spring = True, .TextAlign = ContentAlignment.MiddleLeft}
    Private ReadOnly _version As New ToolStripStatusLabel()

    Public Sub New()
        Items.AddRange(New ToolStripItem() {_formName, _userName, _message, _version})
    End Sub

    Public Property FormName As String
        Get
            Return _formName.Text
        End Get
        Set(value As String)
            _formName.Text = value
        End Set
    End Property

    Public Property UserName As String
        Get
            Return _userName.Text
        End Get
        Set(value As String)
            _userName.Text = value
        End Set
    End Property

    Public Property Message As String
        Get
            Return _message.Text
        End Get
        Set(value As String)
            _message.Text = If(value, String.Empty)
        End Set
    End Property

    Public Property Version As String
        Get
            Return _version.Text
        End Get
        Set(value As String)
            _version.Text = value
        End Set
    End Property
End Class
