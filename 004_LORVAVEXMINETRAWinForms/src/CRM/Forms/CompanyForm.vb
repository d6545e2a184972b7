Namespace CRM.Forms
    ''' <summary>The companies: captures the documents of the eCompany book.</summary>
    Public Class CompanyForm
        Inherits CRMBookForm

        Public Sub New()
            MyBase.New("eCompany")
        End Sub
    End Class
End Namespace
