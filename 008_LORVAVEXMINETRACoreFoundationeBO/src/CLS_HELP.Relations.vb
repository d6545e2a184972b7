Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects

    Partial Public Class CLS_HELP

        ''' <summary>
        ''' The fields a book can be related by: the fields of its template (FieldName,
        ''' Description), in their tab order; empty when the book does not exist.
        ''' </summary>
        Public Function GetBookRelations(ByVal BookId As Integer) As DataTable
            Dim book As CLS_BookInfo = New CLS_Conf_Bloq(ConnectionString).GetBook(BookId)
            Return SqlHelper.ExecuteDatatable("SELECT FieldName, Description FROM Template_Fields WHERE TemplateId = @t ORDER BY TabIndex, Id",
                                              ConnectionString, New SqlParameter("@t", If(book Is Nothing, -1, book.TemplateId)))
        End Function

    End Class
