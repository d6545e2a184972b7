''' <summary>
''' A wait form that lets the base form handle each caption and description first, then copies it
''' onto its progress panel, whose height sizes itself automatically. Commands go to the base
''' handler unchanged.
''' </summary>
Public Class WaitForm1

    Public Sub New()
        Me.InitializeComponent()
        Me.progressPanel.AutoHeight = True
    End Sub

    Public Overrides Sub ProcessCommand(ByVal cmd As System.Enum, ByVal arg As Object)
        MyBase.ProcessCommand(cmd, arg)
    End Sub

    Public Overrides Sub SetCaption(ByVal caption As String)
        MyBase.SetCaption(caption)
        Me.progressPanel.Caption = caption
    End Sub

    Public Overrides Sub SetDescription(ByVal description As String)
        MyBase.SetDescription(description)
        Me.progressPanel.Description = description
    End Sub

    Public Enum WaitFormCommand
        SomeCommandId
    End Enum

End Class
