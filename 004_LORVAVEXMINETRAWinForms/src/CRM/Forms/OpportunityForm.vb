Namespace CRM.Forms
    ''' <summary>The opportunities: captures the documents of the eOpportunity book.</summary>
    Public Class OpportunityForm
        Inherits CRMBookForm

        Public Sub New()
            MyBase.New("eOpportunity")
        End Sub
    End Class
End Namespace
