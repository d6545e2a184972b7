Namespace CRM.Forms
    ''' <summary>The quotes: captures the documents of the eQuote book.</summary>
    Public Class QuoteForm
        Inherits CRMBookForm

        Public Sub New()
            MyBase.New("eQuote")
        End Sub
    End Class
End Namespace
