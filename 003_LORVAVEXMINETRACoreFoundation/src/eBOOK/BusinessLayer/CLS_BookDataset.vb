Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects

Namespace eBOOK.BusinessLayer
    ''' <summary>
    ''' The documents of a book that a tabular capture shows, one row each: the header rows of the
    ''' book (its LI_HDRE table) whose key fields hold the given values. Rows added, changed or
    ''' deleted in HeaderTable are written back by Update. Update goes through SqlHelper, so it runs
    ''' inside SqlHelper.CHKConnections' transaction when one is open.
    ''' </summary>
    Public Class CLS_BookDataset
        Private ReadOnly BookId As Integer
        Private ReadOnly ConnectionString As String
        Private ReadOnly TableName As String
        Private ReadOnly DetailTableName As String

        ''' <summary>The book's header rows that matched; Nothing until they are read.</summary>
        Public Property HeaderTable As DataTable

        ''' <summary>
        ''' KeyFieldValue: "Field = value" pairs joined by "," that the rows must hold; a field named
        ''' without a value (a key not known yet) matches no row, and an empty text matches every row.
        ''' DefaultValues: the values new rows take, by field name (Nothing for none).
        ''' Load: read the rows now (False leaves HeaderTable Nothing).
        ''' </summary>
        Public Sub New(ByVal BookId As Integer, ByVal KeyFieldValue As String, ByVal DefaultValues As Hashtable, ByVal Load As Boolean)
            Me.BookId = BookId
            Dim books As New CLS_Book()
            ConnectionString = books.ConnectionString
            Dim book As CLS_BookInfo = books.GetBook(BookId)
            If book Is Nothing Then Throw New ArgumentException(String.Format("No existe el libro {0}", BookId))
            TableName = DataLayer.CLS_Conf_Bloq.HeaderTableOf(book)
            DetailTableName = DataLayer.CLS_Conf_Bloq.DetailTableOf(book)
            If Not Load Then Return

            Dim conditions As New List(Of String)
            Dim parameters As New List(Of SqlParameter)
            For Each pair As String In If(KeyFieldValue, String.Empty).Split(","c).Where(Function(p) Not String.IsNullOrWhiteSpace(p))
                Dim at As Integer = pair.IndexOf("="c)
                If at < 0 Then
                    conditions.Add("1 = 0")
                Else
                    conditions.Add(String.Format("[{0}] = @k{1}", pair.Substring(0, at).Trim.Replace("]", "]]"), parameters.Count))
                    parameters.Add(New SqlParameter("@k" & parameters.Count, pair.Substring(at + 1).Trim))
                End If
            Next
            Dim sql As String = String.Format("SELECT * FROM [{0}]", TableName)
            If conditions.Count > 0 Then sql &= " WHERE " & String.Join(" AND ", conditions)
            HeaderTable = SqlHelper.ExecuteDatatable(sql & " ORDER BY NUM_DOC", ConnectionString, parameters.ToArray())
            For Each column As DataColumn In HeaderTable.Columns
                column.ReadOnly = False
                column.AllowDBNull = True
            Next
            If DefaultValues IsNot Nothing Then
                For Each key As Object In DefaultValues.Keys
                    If HeaderTable.Columns.Contains(CStr(key)) AndAlso DefaultValues(key) IsNot Nothing Then
                        Dim column As DataColumn = HeaderTable.Columns(CStr(key))
                        column.DefaultValue = Convert.ChangeType(DefaultValues(key), column.DataType)
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Writes HeaderTable's changes to the book: each added row as a new document (it takes the
        ''' number given), each changed row over its document, each deleted row's document (with its
        ''' details) removed.
        ''' </summary>
        Public Sub Update()
            If HeaderTable Is Nothing Then Return
            Dim columns As List(Of DataColumn) = HeaderTable.Columns.Cast(Of DataColumn)().Where(Function(c) Not String.Equals(c.ColumnName, "NUM_DOC", StringComparison.OrdinalIgnoreCase)).ToList()
            For Each row As DataRow In HeaderTable.Rows
                Select Case row.RowState
                    Case DataRowState.Added
                        If HeaderTable.Columns.Contains("BookId") AndAlso IsDBNull(row("BookId")) Then row("BookId") = BookId
                        Dim sql As String = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}); SELECT SCOPE_IDENTITY()", TableName,
                                                          String.Join(", ", columns.Select(Function(c) "[" & c.ColumnName & "]")),
                                                          String.Join(", ", columns.Select(Function(c, i) "@p" & i)))
                        row("NUM_DOC") = Convert.ToInt32(SqlHelper.ExecuteScalar(sql, ConnectionString, Values(row, columns)))
                    Case DataRowState.Modified
                        Dim sql As String = String.Format("UPDATE [{0}] SET {1} WHERE NUM_DOC = @NumDoc", TableName,
                                                          String.Join(", ", columns.Select(Function(c, i) String.Format("[{0}] = @p{1}", c.ColumnName, i))))
                        SqlHelper.ExecuteNonQuery(sql, ConnectionString, Values(row, columns).Concat({New SqlParameter("@NumDoc", row("NUM_DOC"))}).ToArray())
                    Case DataRowState.Deleted
                        Dim number As Object = row("NUM_DOC", DataRowVersion.Original)
                        SqlHelper.ExecuteNonQuery(String.Format("DELETE FROM [{0}] WHERE NUM_DOC = @NumDoc", DetailTableName), ConnectionString, New SqlParameter("@NumDoc", number))
                        SqlHelper.ExecuteNonQuery(String.Format("DELETE FROM [{0}] WHERE NUM_DOC = @NumDoc", TableName), ConnectionString, New SqlParameter("@NumDoc", number))
                End Select
            Next
            ' Inside SqlHelper's transaction the changes stay pending until it is committed, so a rollback leaves them to write again.
            If SqlHelper.JoinedTransaction(ConnectionString) Is Nothing Then HeaderTable.AcceptChanges() Else AddHandler SqlHelper.CHKConnections.Committed, Sub() HeaderTable.AcceptChanges()
        End Sub

        Private Shared Function Values(ByVal Row As DataRow, ByVal Columns As List(Of DataColumn)) As SqlParameter()
            Return Columns.Select(Function(c, i) New SqlParameter("@p" & i, Row(c))).ToArray()
        End Function
    End Class
End Namespace
