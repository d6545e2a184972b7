' Business-layer front for a data-layer CLS_INTEGRATOR instance that the constructor creates and
' that all calls share. ConnectionString reads and writes that instance's value, and GetDocumentId
' and SaveRelationalFieldValue pass their arguments straight to it. Save touches no data; it only
' reports named progress steps through the callback.
Namespace eBOOK.BusinessLayer
    Public Class CLS_INTEGRATOR

        Private _dataLayer As LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_INTEGRATOR

        Public Sub New()
            Me._dataLayer = New LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_INTEGRATOR()
        End Sub

        Public Property ConnectionString As String
            Get
                Return Me._dataLayer.ConnectionString
            End Get
            Set(value As String)
                Me._dataLayer.ConnectionString = value
            End Set
        End Property

        Public Sub Save(ByVal Callback As LORVAVEX.EVRERA.BackgroundTask.CLS_BackgroundCallBack)
            Try


                ' Only step names are fired here, with no data-layer work between OpenConnection
                ' and SaveRelationalField.
                Callback.FireEvent(New LORVAVEX.EVRERA.BackgroundTask.CLS_BackgroundResponseInfo() With {.StepCustom = "OpenConnection"})
                Callback.FireEvent(New LORVAVEX.EVRERA.BackgroundTask.CLS_BackgroundResponseInfo() With {.StepCustom = "SaveRelationalField"})

            Catch ex As Exception
                ' An exception from either earlier FireEvent call is reported as an
                ' ErrorIntegrationLayer step carrying its message.
                Callback.FireEvent(New LORVAVEX.EVRERA.BackgroundTask.CLS_BackgroundResponseInfo() With {.StepCustom = "ErrorIntegrationLayer", .MssgError = String.Format("Ocurrió un error interno: {0}.", ex.Message)})
            Finally
                ' Finally fires CloseConnection whether the steps succeeded or failed.
                Callback.FireEvent(New LORVAVEX.EVRERA.BackgroundTask.CLS_BackgroundResponseInfo() With {.StepCustom = "CloseConnection"})
            End Try
        End Sub

        Public Function GetDocumentId(ByVal BookName As String, ByVal Filter As String) As Integer
            Return Me._dataLayer.GetDocumentId(BookName, Filter)
        End Function

        Public Sub SaveRelationalFieldValue(ByVal BookName As String, ByVal dt As DataTable)
            Me._dataLayer.SaveRelationalFieldValue(BookName, dt)
        End Sub

    End Class
End Namespace
