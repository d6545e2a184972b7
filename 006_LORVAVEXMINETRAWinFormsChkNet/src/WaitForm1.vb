''' <summary>
''' Passes caption and description text both to the base wait form and to its ProgressPanel, which
''' the constructor sets to fit its height to that text; commands go straight to the base, and the
''' enum declares a single command id.
''' </summary>
Public Class WaitForm1

    Public Sub New()
        InitializeComponent()
        Me.ProgressPanel.AutoHeight = True
    End Sub

    Public Overrides Sub SetCaption(ByVal caption As String)
        MyBase.SetCaption(caption)
        Me.ProgressPanel.Caption = caption
    End Sub

    Public Overrides Sub SetDescription(ByVal description As String)
        MyBase.SetDescription(description)
        Me.ProgressPanel.Description = description
    End Sub

    Public Overrides Sub ProcessCommand(ByVal cmd As [Enum], ByVal arg As Object)
        MyBase.ProcessCommand(cmd, arg)
    End Sub

    Public Enum WaitFormCommand
        SomeCommandId
    End Enum
End Class
