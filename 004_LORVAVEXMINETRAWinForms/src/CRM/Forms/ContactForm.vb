Namespace CRM.Forms
    ''' <summary>The contacts of the clients: captures the documents of the eContactoCliente book.</summary>
    Public Class ContactForm
        Inherits CRMBookForm

        Public Sub New()
            MyBase.New("eContactoCliente")
        End Sub
    End Class
End Namespace
