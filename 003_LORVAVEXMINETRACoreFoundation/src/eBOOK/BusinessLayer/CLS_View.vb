Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.EVRERA.[GLOBAL]

Namespace eBOOK.BusinessLayer
    ''' <summary>
    ''' The views of the books. A view is a template a book is captured with: its Id is the
    ''' template's Id (the capture's TemplateId) and its key the template's description.
    ''' </summary>
    Public Class CLS_View

        ''' <summary>The views of one book (Id, Description = the view key): the template the book is registered with.</summary>
        Public Shared Function GetSimpleHelpTable(ByVal BookId As Integer) As DataTable
            Return SqlHelper.ExecuteDatatable("SELECT t.Id, t.Description FROM Templates t INNER JOIN Conf_Bloq c ON c.TemplateId = t.Id WHERE c.Id = @b ORDER BY t.Description",
                                              CONFIG.SystemConnectionString, New SqlParameter("@b", BookId))
        End Function

    End Class
End Namespace
