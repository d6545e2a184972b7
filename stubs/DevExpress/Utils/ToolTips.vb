' Stand-in for DevExpress.Utils super tooltips (the DevExpress WinForms suite is not served here):
' a tooltip made of a title, text lines and separators, shown as plain tooltip text.
Namespace DevExpress.Utils
    Public MustInherit Class BaseToolTipItem
        Public Property LeftIndent As Integer
        Public MustOverride Function GetText() As String
    End Class

    Public Class ToolTipItem
        Inherits BaseToolTipItem
        Public Property Text As String = ""

        Public Overrides Function GetText() As String
            Return New String(" "c, Math.Max(0, LeftIndent \ 4)) & Text
        End Function
    End Class

    Public Class ToolTipTitleItem
        Inherits ToolTipItem
    End Class

    Public Class ToolTipSeparatorItem
        Inherits BaseToolTipItem

        Public Overrides Function GetText() As String
            Return "----------"
        End Function
    End Class

    Public Class ToolTipItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseToolTipItem)

        Public Overloads Function Add(ByVal text As String) As ToolTipItem
            Dim item As New ToolTipItem With {.Text = text}
            MyBase.Add(item)
            Return item
        End Function
    End Class

    Public Class SuperToolTip
        Public ReadOnly Property Items As New ToolTipItemCollection()

        ''' <summary>The tooltip as plain text, one item a line.</summary>
        Public Overrides Function ToString() As String
            Return String.Join(Environment.NewLine, Items.Select(Function(i) i.GetText()))
        End Function
    End Class

    ''' <summary>Shows super tooltips of the stand-in controls through one WinForms ToolTip.</summary>
    Public NotInheritable Class SuperTipHost
        Private Shared ReadOnly Tip As New ToolTip()

        Private Sub New()
        End Sub

        Public Shared Sub SetSuperTip(ByVal ctl As Control, ByVal tipValue As SuperToolTip)
            If ctl Is Nothing Then Return
            Tip.SetToolTip(ctl, If(tipValue Is Nothing, Nothing, tipValue.ToString()))
        End Sub
    End Class
End Namespace
