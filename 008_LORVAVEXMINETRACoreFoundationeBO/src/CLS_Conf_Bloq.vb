Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects


    ''' <summary>
    ''' The book registry (table Conf_Bloq of the eBook database): one row per book, its template
    ''' and its header and detail tables. A book deleted here is kept as Inactive.
    ''' </summary>
    Public Class CLS_Conf_Bloq

        Friend Shared ReadOnly Map As New CLS_EntityTable(Of CLS_BookInfo)("Conf_Bloq")

        Public Sub New()
        End Sub

        Public Sub New(ByVal ConnectionString As String)
            Me.ConnectionString = ConnectionString
        End Sub

        Public Property ConnectionString As String

        Public Function GetBook(ByVal BookId As Integer) As CLS_BookInfo
            Return Map.GetByKey(ConnectionString, BookId)
        End Function

        ''' <summary>The active book with that name, or Nothing.</summary>
        Public Function GetBook(ByVal BookName As String) As CLS_BookInfo
            Dim l = Map.SelectWhere(ConnectionString, "[Name] = @n AND [Status] <> @inactive",
                                    New SqlParameter("@n", If(BookName, String.Empty).Trim()), New SqlParameter("@inactive", CInt(CLS_BookInfo.eStatus.Inactive)))
            Return If(l.Count > 0, l(0), Nothing)
        End Function

        Public Function Insert(ByVal BookInfo As CLS_BookInfo) As Integer
            Return Map.Insert(ConnectionString, BookInfo)
        End Function

        Public Function Update(ByVal BookInfo As CLS_BookInfo) As Integer
            Return Map.Update(ConnectionString, BookInfo)
        End Function

        ''' <summary>Marks the book Inactive; returns the rows changed.</summary>
        Public Function DeleteLogic(ByVal BookId As Integer) As Integer
            Return SqlHelper.ExecuteNonQuery("UPDATE [Conf_Bloq] SET [Status] = @s WHERE [Id] = @id", ConnectionString,
                                             New SqlParameter("@s", CInt(CLS_BookInfo.eStatus.Inactive)), New SqlParameter("@id", BookId))
        End Function

        ''' <summary>The Id of the active book with that name, 0 when there is none.</summary>
        Public Function GetBookId(ByVal BookName As String) As Integer
            Dim b As CLS_BookInfo = GetBook(BookName)
            Return If(b Is Nothing, 0, b.Id)
        End Function

        Public Function FindBy(ByVal Book As CLS_BookInfo) As List(Of CLS_BookInfo)
            Return Map.FindBy(ConnectionString, Book)
        End Function

        ''' <summary>The books matching Book by Id and name only (the values a help asks for).</summary>
        Public Function SimpleHelp_FindBy(ByVal Book As CLS_BookInfo) As List(Of CLS_BookInfo)
            Dim probe As New CLS_BookInfo With {.Id = Book.Id, .Name = Book.Name}
            Return Map.FindBy(ConnectionString, probe)
        End Function

        Public Function GetBookSimpleReport() As DataTable
            Return SqlHelper.ExecuteDatatable("SELECT Id, Name, Description, TemplateId, HeaderTableName, DetailTableName, Status FROM Conf_Bloq ORDER BY Id", ConnectionString)
        End Function

        ''' <summary>The active books (Id, Name, Description) of the database ConnectionString names, or of this one when empty.</summary>
        Public Function GetSimpleHelpTable(ByVal ConnectionString As String) As DataTable
            Dim cs As String = If(String.IsNullOrEmpty(ConnectionString), Me.ConnectionString, ConnectionString)
            Return SqlHelper.ExecuteDatatable("SELECT Id, Name, Description FROM Conf_Bloq WHERE Status <> @inactive ORDER BY Name", cs,
                                              New SqlParameter("@inactive", CInt(CLS_BookInfo.eStatus.Inactive)))
        End Function

        ''' <summary>The active books built on one template.</summary>
        Public Function GetSimpleHelpTable(ByVal TemplateId As Integer) As DataTable
            Return SqlHelper.ExecuteDatatable("SELECT Id, Name, Description FROM Conf_Bloq WHERE TemplateId = @t AND Status <> @inactive ORDER BY Name", ConnectionString,
                                              New SqlParameter("@t", TemplateId), New SqlParameter("@inactive", CInt(CLS_BookInfo.eStatus.Inactive)))
        End Function

        ''' <summary>The number of the first document of the book that meets FilterString (a condition on its header table), 0 when none does.</summary>
        Public Function GetNumDocFromFilter(ByVal BookId As Integer, ByVal FilterString As String) As Integer
            Dim book As CLS_BookInfo = GetBook(BookId)
            If book Is Nothing Then Return 0
            Dim sql As String = String.Format("SELECT MIN(NUM_DOC) FROM [{0}]", HeaderTableOf(book))
            If Not String.IsNullOrWhiteSpace(FilterString) Then sql &= " WHERE " & FilterString
            Dim v As Object = SqlHelper.ExecuteScalar(sql, ConnectionString)
            Return If(v Is Nothing OrElse IsDBNull(v), 0, Convert.ToInt32(v))
        End Function

        ''' <summary>The documents of a book: every row of its header table.</summary>
        Public Function GetDocuments(ByVal Book As CLS_BookInfo) As DataTable
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT * FROM [{0}] ORDER BY NUM_DOC", HeaderTableOf(Book)), ConnectionString)
        End Function

        ''' <summary>The header table of a book: its own name, or LI_HDRE and its Id.</summary>
        Public Shared Function HeaderTableOf(ByVal Book As CLS_BookInfo) As String
            Return If(String.IsNullOrEmpty(Book.HeaderTableName), "LI_HDRE" & Book.Id, Book.HeaderTableName)
        End Function

        ''' <summary>The detail table of a book: its own name, or LI_DETE and its Id.</summary>
        Public Shared Function DetailTableOf(ByVal Book As CLS_BookInfo) As String
            Return If(String.IsNullOrEmpty(Book.DetailTableName), "LI_DETE" & Book.Id, Book.DetailTableName)
        End Function

    End Class

