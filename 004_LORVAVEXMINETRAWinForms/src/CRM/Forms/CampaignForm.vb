Namespace CRM.Forms
    ''' <summary>The campaigns: captures the documents of the eCampaign book.</summary>
    Public Class CampaignForm
        Inherits CRMBookForm

        Public Sub New()
            MyBase.New("eCampaign")
        End Sub
    End Class
End Namespace
