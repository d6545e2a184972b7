Namespace Forms
Partial Public Class xCNC200010

    ''' <summary>The handler New wires to Load: names the form in the status bar, once.</summary>
    Private Sub xCNC200010_Load(ByVal sender As Object, ByVal e As EventArgs)
        If Me.bStart Then
            Me.bStart = False
            Me.FormNameBarStaticItem.Caption = Me.Name
            Me.UserNameBarStaticItem.Caption = String.Empty
        End If
    End Sub

End Class
End Namespace
