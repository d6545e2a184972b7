Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects

Namespace eBOOK.BusinessLayer
    ''' <summary>
    ''' One document of a book as capture works on it: its header row (dtEnc, table LI_HDRE of the
    ''' book) and its detail rows (dtDet, LI_DETE), read by document number (NUM_DOC), saved as a
    ''' new or changed document, deleted, and the numbers to step through the book.
    ''' </summary>
    Public Class CLS_BookDocument
        Public ReadOnly Property Book As CLS_BookInfo
        Public ReadOnly Property ConnectionString As String
        Public Property dtEnc As DataTable
        Public Property dtDet As DataTable

        Public Sub New(ByVal BookId As Integer)
            Dim books As New CLS_Book()
            ConnectionString = books.ConnectionString
            Book = books.GetBook(BookId)
            NewDocument()
        End Sub

        Public ReadOnly Property HeaderTableName As String
            Get
                Return DataLayer.CLS_Conf_Bloq.HeaderTableOf(Book)
            End Get
        End Property

        Public ReadOnly Property DetailTableName As String
            Get
                Return DataLayer.CLS_Conf_Bloq.DetailTableOf(Book)
            End Get
        End Property

        ''' <summary>The number of the loaded document, 0 for a new one.</summary>
        Public ReadOnly Property DocumentNumber As Integer
            Get
                If dtEnc.Rows.Count = 0 OrElse IsDBNull(dtEnc.Rows(0)("NUM_DOC")) Then Return 0
                Return CInt(dtEnc.Rows(0)("NUM_DOC"))
            End Get
        End Property

        ''' <summary>Empties the document: one blank header row and no details.</summary>
        Public Sub NewDocument()
            dtEnc = Read(String.Format("SELECT * FROM [{0}] WHERE 1 = 0", HeaderTableName))
            dtEnc.Rows.Add(dtEnc.NewRow())
            dtDet = Read(String.Format("SELECT * FROM [{0}] WHERE 1 = 0", DetailTableName))
        End Sub

        ''' <summary>Loads document NumDoc; False (and a new document) when the book has no such number.</summary>
        Public Function Load(ByVal NumDoc As Integer) As Boolean
            Dim header As DataTable = Read(String.Format("SELECT * FROM [{0}] WHERE NUM_DOC = @NumDoc", HeaderTableName), New SqlParameter("@NumDoc", NumDoc))
            If header.Rows.Count = 0 Then
                NewDocument()
                Return False
            End If
            dtEnc = header
            dtDet = Read(String.Format("SELECT * FROM [{0}] WHERE NUM_DOC = @NumDoc ORDER BY ID", DetailTableName), New SqlParameter("@NumDoc", NumDoc))
            Return True
        End Function

        ''' <summary>
        ''' Writes the header row (insert for a new document, update otherwise) and replaces the
        ''' detail rows, in one transaction; returns the document number.
        ''' </summary>
        Public Function Save() As Integer
            Dim row As DataRow = dtEnc.Rows(0)
            Dim columns = dtEnc.Columns.Cast(Of DataColumn)().Where(Function(c) Not String.Equals(c.ColumnName, "NUM_DOC", StringComparison.OrdinalIgnoreCase)).ToList()
            If dtEnc.Columns.Contains("BookId") AndAlso IsDBNull(row("BookId")) Then row("BookId") = Book.Id
            ' Inside SqlHelper's transaction (SqlHelper.CHKConnections) the document joins it and is
            ' committed or rolled back with the rest; otherwise it has a transaction of its own.
            Dim joined As SqlTransaction = SqlHelper.JoinedTransaction(ConnectionString)
            Using own As SqlConnection = If(joined Is Nothing, New SqlConnection(ConnectionString), Nothing)
                Dim cn As SqlConnection = If(joined Is Nothing, own, joined.Connection)
                If joined Is Nothing Then cn.Open()
                Using ownTr As SqlTransaction = If(joined Is Nothing, cn.BeginTransaction(), Nothing)
                    Dim tr As SqlTransaction = If(joined, ownTr)
                    Dim numDoc As Integer = DocumentNumber
                    Dim cmd As New SqlCommand() With {.Connection = cn, .Transaction = tr}
                    For i As Integer = 0 To columns.Count - 1
                        cmd.Parameters.Add(New SqlParameter("@p" & i, row(columns(i))))
                    Next
                    If numDoc = 0 Then
                        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}); SELECT SCOPE_IDENTITY()", HeaderTableName,
                                                        String.Join(", ", columns.Select(Function(c) "[" & c.ColumnName & "]")),
                                                        String.Join(", ", columns.Select(Function(c, i) "@p" & i)))
                        numDoc = Convert.ToInt32(cmd.ExecuteScalar())
                        ' A new document whose transaction is rolled back later is new again.
                        If joined IsNot Nothing Then AddHandler SqlHelper.CHKConnections.RolledBack, Sub() dtEnc.Rows(0)("NUM_DOC") = DBNull.Value
                    Else
                        cmd.CommandText = String.Format("UPDATE [{0}] SET {1} WHERE NUM_DOC = @NumDoc", HeaderTableName,
                                                        String.Join(", ", columns.Select(Function(c, i) String.Format("[{0}] = @p{1}", c.ColumnName, i))))
                        cmd.Parameters.Add(New SqlParameter("@NumDoc", numDoc))
                        cmd.ExecuteNonQuery()
                    End If
                    Dim del As New SqlCommand(String.Format("DELETE FROM [{0}] WHERE NUM_DOC = @NumDoc", DetailTableName), cn, tr)
                    del.Parameters.Add(New SqlParameter("@NumDoc", numDoc))
                    del.ExecuteNonQuery()
                    Dim detailColumns = dtDet.Columns.Cast(Of DataColumn)().Where(Function(c) Not {"ID", "NUM_DOC"}.Contains(c.ColumnName.ToUpper)).ToList()
                    For Each detail As DataRow In dtDet.Rows
                        If detail.RowState = DataRowState.Deleted Then Continue For
                        Dim ins As New SqlCommand(String.Format("INSERT INTO [{0}] (NUM_DOC{1}) VALUES (@NumDoc{2})", DetailTableName,
                                                                String.Concat(detailColumns.Select(Function(c) ", [" & c.ColumnName & "]")),
                                                                String.Concat(detailColumns.Select(Function(c, i) ", @d" & i))), cn, tr)
                        ins.Parameters.Add(New SqlParameter("@NumDoc", numDoc))
                        For i As Integer = 0 To detailColumns.Count - 1
                            ins.Parameters.Add(New SqlParameter("@d" & i, detail(detailColumns(i))))
                        Next
                        ins.ExecuteNonQuery()
                    Next
                    If ownTr IsNot Nothing Then ownTr.Commit()
                    Load(numDoc)
                    Return numDoc
                End Using
            End Using
        End Function

        ''' <summary>Deletes the loaded document (header and details) and empties it.</summary>
        Public Function Delete() As Boolean
            Dim numDoc As Integer = DocumentNumber
            If numDoc = 0 Then Return False
            SqlHelper.ExecuteNonQuery(String.Format("DELETE FROM [{0}] WHERE NUM_DOC = @NumDoc", DetailTableName), ConnectionString, New SqlParameter("@NumDoc", numDoc))
            Dim n As Integer = SqlHelper.ExecuteNonQuery(String.Format("DELETE FROM [{0}] WHERE NUM_DOC = @NumDoc", HeaderTableName), ConnectionString, New SqlParameter("@NumDoc", numDoc))
            NewDocument()
            Return n > 0
        End Function

        ''' <summary>The first, previous, next or last document number from the loaded one (0 when there is none).</summary>
        Public Function FirstNumber() As Integer
            Return Number("MIN", String.Empty)
        End Function
        Public Function LastNumber() As Integer
            Return Number("MAX", String.Empty)
        End Function
        Public Function PreviousNumber() As Integer
            Return Number("MAX", If(DocumentNumber = 0, String.Empty, " WHERE NUM_DOC < @NumDoc"))
        End Function
        Public Function NextNumber() As Integer
            Return Number("MIN", If(DocumentNumber = 0, String.Empty, " WHERE NUM_DOC > @NumDoc"))
        End Function

        Private Function Number(ByVal Aggregate As String, ByVal Where As String) As Integer
            Dim v As Object = SqlHelper.ExecuteScalar(String.Format("SELECT {0}(NUM_DOC) FROM [{1}]{2}", Aggregate, HeaderTableName, Where), ConnectionString,
                                                      New SqlParameter("@NumDoc", DocumentNumber))
            Return If(v Is Nothing OrElse IsDBNull(v), 0, Convert.ToInt32(v))
        End Function

        Private Function Read(ByVal Sql As String, ByVal ParamArray Parameters As SqlParameter()) As DataTable
            Return SqlHelper.ExecuteDatatable(Sql, ConnectionString, Parameters)
        End Function
    End Class

    ''' <summary>
    ''' Template filters of the helps. The tree holds no store of template filters (no table keeps
    ''' their details), so no filter is found for an id and none narrows a help.
    ''' </summary>
    Public NotInheritable Class CLS_PERFORMFILTERS
        Private Sub New()
        End Sub

        Public Shared Function GetTemplateFilterString(ByVal FilterId As Integer, ByVal ParameterValues As Object, ByVal ForHelp As Boolean) As String
            Return String.Empty
        End Function
    End Class
End Namespace
