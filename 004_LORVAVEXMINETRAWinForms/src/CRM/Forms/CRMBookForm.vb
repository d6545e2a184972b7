Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer

Namespace CRM.Forms
    ''' <summary>
    ''' A CRM window that captures the documents of one eBook book. The book is looked up by name
    ''' when the form is made, so the capture loads it on the first activation (which comes before
    ''' Load for a maximized MDI child).
    ''' </summary>
    Public Class CRMBookForm
        Inherits BookCaptureForm

        ''' <summary>Name of the book the form captures.</summary>
        Public ReadOnly Property BookName As String

        Protected Sub New(ByVal BookName As String)
            MyBase.New()
            Me.BookName = BookName
            Me.Name = Me.GetType().Name
            Me.Text = BookName
            BookId = New CLS_Book().GetId(BookName)
        End Sub
    End Class
End Namespace
