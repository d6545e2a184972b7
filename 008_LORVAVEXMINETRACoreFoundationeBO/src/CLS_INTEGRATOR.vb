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

        ''' <summary>
        ''' The number of the first document of the book that meets Filter, 0 when none does. Filter
        ''' is the integrator's key text: "Field = value" pairs joined by "," (a value may be quoted
        ''' as 'value'); a field named without a value (a key not known yet) meets no document, and
        ''' an empty text takes the first document of the book.
        ''' </summary>
        Public Function GetDocumentId(ByVal BookName As String, ByVal Filter As String) As Integer
            Dim sql As String = String.Format("SELECT MIN(NUM_DOC) FROM [{0}]", HeaderTable(BookName))
            Dim conditions As New List(Of String)
            Dim parameters As New List(Of SqlParameter)
            For Each pair As String In If(Filter, String.Empty).Split(","c).Where(Function(p) Not String.IsNullOrWhiteSpace(p))
                Dim at As Integer = pair.IndexOf("="c)
                If at < 0 Then
                    conditions.Add("1 = 0")
                Else
                    Dim value As String = pair.Substring(at + 1).Trim
                    If value.Length >= 2 AndAlso value.StartsWith("'") AndAlso value.EndsWith("'") Then value = value.Substring(1, value.Length - 2).Replace("''", "'")
                    conditions.Add(String.Format("[{0}] = @k{1}", pair.Substring(0, at).Trim.Replace("]", "]]"), parameters.Count))
                    parameters.Add(New SqlParameter("@k" & parameters.Count, value))
                End If
            Next
            If conditions.Count > 0 Then sql &= " WHERE " & String.Join(" AND ", conditions)
            Dim v As Object = SqlHelper.ExecuteScalar(sql, ConnectionString, parameters.ToArray())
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

