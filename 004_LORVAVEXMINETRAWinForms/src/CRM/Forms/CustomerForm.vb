Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.DefaultBooks

Namespace CRM.Forms
    ''' <summary>The customers: captures the documents of the clients book (eClient).</summary>
    Public Class CustomerForm
        Inherits CRMBookForm

        Public Sub New()
            MyBase.New(Client.BookName)
        End Sub
    End Class
End Namespace
