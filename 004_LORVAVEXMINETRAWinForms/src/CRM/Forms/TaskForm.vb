Namespace CRM.Forms
    ''' <summary>The tasks: captures the documents of the eTask book.</summary>
    Public Class TaskForm
        Inherits CRMBookForm

        Public Sub New()
            MyBase.New("eTask")
        End Sub
    End Class
End Namespace
