Namespace CRM.Forms
    ''' <summary>The proposals: captures the documents of the eProposal book.</summary>
    Public Class ProposalForm
        Inherits CRMBookForm

        Public Sub New()
            MyBase.New("eProposal")
        End Sub
    End Class
End Namespace
