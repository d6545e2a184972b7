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

        ''' <summary>The Id of the view whose key is ViewKey (the template of that description), 0 when there is none.</summary>
        Public Function GetId(ByVal ViewKey As String) As Integer
            Dim v As Object = SqlHelper.ExecuteScalar("SELECT MIN(Id) FROM Templates WHERE Description = @k", CONFIG.SystemConnectionString, New SqlParameter("@k", ViewKey))
            Return If(v Is Nothing OrElse IsDBNull(v), 0, Convert.ToInt32(v))
        End Function

    End Class
End Namespace
