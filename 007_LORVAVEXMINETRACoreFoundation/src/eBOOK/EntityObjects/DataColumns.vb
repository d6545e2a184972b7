Namespace eBook.EntityObjects
    ' The column names of the eBook tables that the integrator names by these classes. Each points
    ' at the name that already stands for the same column (the integrator's FieldNames), or at the
    ' column of the books' header tables (CLS_MAESTRA) that holds it.

    ''' <summary>A book's header table: Id is the document's key, NUM_DOC.</summary>
    Public NotInheritable Class DC_BOOKS
        Private Sub New()
        End Sub
        Public Const Id As String = InternalBooks.CLS_IntegratorPage_Info.FieldNames.Id
    End Class

    ''' <summary>The header table of a related (page) book: Id is its document's key, NUM_DOC.</summary>
    Public NotInheritable Class DC_BOOKS_PAGE_PARENT
        Private Sub New()
        End Sub
        Public Const Id As String = InternalBooks.CLS_IntegratorPage_Info.FieldNames.Id
    End Class

    ''' <summary>Template fields: the name of a field.</summary>
    Public NotInheritable Class DC_TFIEC
        Private Sub New()
        End Sub
        Public Const FieldName As String = InternalBooks.CLS_IntegratorPage_Info.FieldNames.Details.FieldName
    End Class

    ''' <summary>
    ''' A document as a process sees it: Document_Number is the column of the header row that
    ''' holds the book the document belongs to (BookId, written on saving).
    ''' </summary>
    Public NotInheritable Class REL_Processes_Books
        Private Sub New()
        End Sub
        Public Const Document_Number As String = "BOOKID"
    End Class
End Namespace
