Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.WinForms.eBOOK.Forms

Namespace eBOOK
    ''' <summary>Opens a stored dashboard (book Dashboards) in the dashboard window.</summary>
    Public Class CLS_DashboardReal

        ''' <summary>
        ''' Opens dashboard DashboardId as the dashboard window expects it from another form: its
        ''' layout (decrypted when stored encrypted) and its questions, which start on the values
        ''' that session SessionId holds under their variable names; the window asks them and puts
        ''' the answers into the layout's data sources. A dashboard that is not stored opens nothing.
        ''' </summary>
        Public Sub PerformDashboard(ByVal DashboardId As Integer, ByVal SessionId As Integer)
            Dim bal As New CLS_DashboardBAL
            Dim dashboard As CLS_DashboardInfo = bal.GetEntityObject(DashboardId)
            If dashboard Is Nothing Then Return
            Dim questions As List(Of CLS_ReportQuestionInfo) = bal.GetDashboardsVariables(DashboardId).Select(Function(q) CLS_DashboardBAL.GetAsReportQuestion(q)).ToList()
            CLS_Report.AnswerFromSession(questions, SessionId)
            Dim content As String = dashboard.XMLContent
            If Funciones.IsBase64String(content) Then content = CLS_Encryption.AES256_Decrypt(content)
            Using form As New DashboardRibbonForm With {.FromDashboard = True, .DashboardXMLName = dashboard.XMLName,
                                                        .DashboardXMLContent = content, .AllQuestions = questions}
                form.ShowDialog()
            End Using
        End Sub

    End Class
End Namespace
