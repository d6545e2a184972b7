Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.EVRERA.[GLOBAL]

Namespace eBOOK.BusinessLayer
    ''' <summary>
    ''' The views of the books. A view is a template a book is captured with: its Id is the
    ''' template's Id (the capture's TemplateId) and its key the template's description.
    ''' </summary>
    Public Class CLS_View

        ''' <summary>The view's Id (its template's Id); 0 when no book is captured with it.</summary>
        Public Property Id As Integer
        ''' <summary>The book captured with the view.</summary>
        Public Property BookId As Integer

        Public Sub New()
        End Sub

        ''' <summary>Loads the view Id: the template and the book registered with it.</summary>
        Public Sub New(ByVal Id As Integer)
            Dim book As Object = SqlHelper.ExecuteScalar("SELECT c.Id FROM Conf_Bloq c INNER JOIN Templates t ON t.Id = c.TemplateId WHERE t.Id = @t",
                                                         CONFIG.SystemConnectionString, New SqlParameter("@t", Id))
            If book IsNot Nothing AndAlso Not IsDBNull(book) Then
                Me.Id = Id
                BookId = CInt(book)
            End If
        End Sub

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
