' Form that has its embedded update control load its data when the form loads, and calls the
' control's OpenAssistantUpdate when the button is clicked.
Namespace Forms
Public Class Test

    Private Sub Test_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.UpdateProductsXtraUserControl1.LoadDataControl()
    End Sub

    Private Sub btnAssistantVersion_Click(sender As Object, e As EventArgs) Handles btnAssistantVersion.Click
        Me.UpdateProductsXtraUserControl1.OpenAssistantUpdate()
    End Sub
End Class
End Namespace
