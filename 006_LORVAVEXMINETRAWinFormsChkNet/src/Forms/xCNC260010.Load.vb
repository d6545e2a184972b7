Namespace Forms
Partial Public Class xCNC260010

    ''' <summary>
    ''' Once, on the first load: the form's name in the status bar, and the licence and its service
    ''' handed to the create-project control, which checks the project name against the licence's
    ''' projects and registers the repaired project with the service.
    ''' </summary>
    Private Sub xCNC260010_Load(sender As Object, e As EventArgs)
        If bStart Then
            bStart = False
            FormNameBarStaticItem.Caption = MyBase.Name
            CreateProjectXtraUserControl1.LicenseInfo = LicenseInfo
            CreateProjectXtraUserControl1.LicenseServiceProxy = LicenseServiceProxy
        End If
    End Sub

End Class
End Namespace
