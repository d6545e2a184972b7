Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects

Namespace eBOOK.BusinessLayer
    Partial Public Class CLS_Book

        ''' <summary>The book of that name (as the books' help table lists it), Nothing when none.</summary>
        Public Function GetBookInfo(ByVal BookName As Object) As CLS_BookInfo
            Return GetBook(Convert.ToString(BookName))
        End Function

    End Class
End Namespace
