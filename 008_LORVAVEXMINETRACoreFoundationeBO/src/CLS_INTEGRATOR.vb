Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects


    ''' <summary>What an integrator writes to the books it joins: documents found by a filter and related field values.</summary>
    Public Class CLS_INTEGRATOR

        Public Sub New()
            If LORVAVEX.EVRERA.GLOBAL.CONFIG IsNot Nothing Then ConnectionString = LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString
        End Sub

        Public Property ConnectionString As String

        Private Function HeaderTable(ByVal BookName As String) As String
            Dim book As CLS_BookInfo = New CLS_Conf_Bloq(ConnectionString).GetBook(BookName)
            If book Is Nothing Then Throw New Exception(String.Format("El libro '{0}' no existe.", BookName))
            Return CLS_Conf_Bloq.HeaderTableOf(book)
        End Function

        ''' <summary>The number of the first document of the book that meets Filter, 0 when none does.</summary>
        Public Function GetDocumentId(ByVal BookName As String, ByVal Filter As String) As Integer
            Dim sql As String = String.Format("SELECT MIN(NUM_DOC) FROM [{0}]", HeaderTable(BookName))
            If Not String.IsNullOrWhiteSpace(Filter) Then sql &= " WHERE " & Filter
            Dim v As Object = SqlHelper.ExecuteScalar(sql, ConnectionString)
            Return If(v Is Nothing OrElse IsDBNull(v), 0, Convert.ToInt32(v))
        End Function

        ''' <summary>
        ''' Carries a changed key into a related book: for each row of Fields (field name, old
        ''' value, new value) the documents of the book whose field holds the old value take the
        ''' new one.
        ''' </summary>
        Public Sub SaveRelationalFieldValue(ByVal BookName As String, ByVal Fields As DataTable)
            Dim table As String = HeaderTable(BookName)
            For Each r As DataRow In Fields.Rows
                Dim field As String = CStr(r(0))
                SqlHelper.ExecuteNonQuery(String.Format("UPDATE [{0}] SET [{1}] = @new WHERE [{1}] = @old", table, field.Replace("]", "]]")), ConnectionString,
                                          New SqlParameter("@new", r(2)), New SqlParameter("@old", r(1)))
            Next
        End Sub

    End Class

