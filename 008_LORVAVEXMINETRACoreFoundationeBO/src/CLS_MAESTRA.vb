Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects


    ''' <summary>
    ''' Creates the tables of a book. A header table has the document number NUM_DOC, the fixed
    ''' columns every book carries and one column per header field ("E") of the template; a detail
    ''' table has its row Id, the NUM_DOC of its document and one column per detail field ("D").
    ''' A table that already exists gets the template columns it lacks.
    ''' </summary>
    Public Class CLS_MAESTRA

        Public Sub New()
            If LORVAVEX.EVRERA.GLOBAL.CONFIG IsNot Nothing Then ConnectionString = LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString
        End Sub

        Public Property ConnectionString As String

        Private Shared ReadOnly FixedHeaderColumns As String() = {
            "[Fecha] DATETIME NULL", "[TemplateId] SMALLINT NULL", "[BookId] SMALLINT NULL",
            "[Autonumber_Sucursal] TINYINT NULL", "[Autonumber_Depto] TINYINT NULL", "[Autonumber_NumDoc] INT NULL",
            "[InsertFecha_Year] SMALLINT NULL", "[InsertFecha_Month] TINYINT NULL", "[Status] TINYINT NULL"}

        ''' <summary>Creates the header table; 1 when created, 0 when it existed, -1 on failure.</summary>
        Public Function CreateTabEnc(ByVal TableName As String, ByVal TemplateId As Integer) As Integer
            Return CreateTable(TableName, "[NUM_DOC] INT IDENTITY(1,1) PRIMARY KEY", FixedHeaderColumns, TemplateId, "E")
        End Function

        ''' <summary>Creates the detail table; 1 when created, 0 when it existed, -1 on failure.</summary>
        Public Function CreateTabDet(ByVal TableName As String, ByVal TemplateId As Integer) As Integer
            Return CreateTable(TableName, "[ID] INT IDENTITY(1,1) PRIMARY KEY", New String() {"[NUM_DOC] INT NULL"}, TemplateId, "D")
        End Function

        ''' <summary>Creates both tables of a registered book with the fixed columns only.</summary>
        Public Function CreateBookTablesOnlyFixedFields(ByVal BookId As Integer) As Boolean
            Dim book As CLS_BookInfo = New CLS_Conf_Bloq(ConnectionString).GetBook(BookId)
            If book Is Nothing Then Return False
            Return CreateTable(CLS_Conf_Bloq.HeaderTableOf(book), "[NUM_DOC] INT IDENTITY(1,1) PRIMARY KEY", FixedHeaderColumns, 0, "E") >= 0 AndAlso
                   CreateTable(CLS_Conf_Bloq.DetailTableOf(book), "[ID] INT IDENTITY(1,1) PRIMARY KEY", New String() {"[NUM_DOC] INT NULL"}, 0, "D") >= 0
        End Function

        ''' <summary>The Id of the book whose header or detail table this is, 0 when none.</summary>
        Public Function GetBookIdbyTableName(ByVal TableName As String) As Integer
            For Each b As CLS_BookInfo In New CLS_Conf_Bloq(ConnectionString).FindBy(New CLS_BookInfo)
                If String.Compare(CLS_Conf_Bloq.HeaderTableOf(b), TableName, True) = 0 OrElse
                   String.Compare(CLS_Conf_Bloq.DetailTableOf(b), TableName, True) = 0 Then Return b.Id
            Next
            Return 0
        End Function

        Private Function CreateTable(ByVal TableName As String, ByVal KeyColumn As String, ByVal Fixed As String(), ByVal TemplateId As Integer, ByVal Section As String) As Integer
            Try
                Dim templateColumns As New List(Of KeyValuePair(Of String, String))
                If TemplateId > 0 Then
                    For Each f As CLS_TemplateFieldInfo In New CLS_TemplateFieldsDAL(ConnectionString).GetSectionFields(TemplateId, Section)
                        templateColumns.Add(New KeyValuePair(Of String, String)(f.FieldName.Trim(), SqlType(f)))
                    Next
                End If

                Dim existing As List(Of String) = Columns(TableName)
                If existing.Count = 0 Then
                    Dim defs As New List(Of String) From {KeyColumn}
                    defs.AddRange(Fixed)
                    For Each c In templateColumns
                        If defs.Exists(Function(d) d.StartsWith("[" & c.Key & "]", StringComparison.OrdinalIgnoreCase)) Then Continue For
                        defs.Add(String.Format("[{0}] {1} NULL", c.Key, c.Value))
                    Next
                    SqlHelper.ExecuteNonQuery(String.Format("CREATE TABLE [{0}] ({1})", TableName, String.Join(", ", defs)), ConnectionString)
                    Return 1
                End If
                For Each c In templateColumns
                    If existing.Contains(c.Key, StringComparer.OrdinalIgnoreCase) Then Continue For
                    SqlHelper.ExecuteNonQuery(String.Format("ALTER TABLE [{0}] ADD [{1}] {2} NULL", TableName, c.Key, c.Value), ConnectionString)
                Next
                Return 0
            Catch ex As Exception
                Console.WriteLine(String.Format("CLS_MAESTRA: no se pudo crear la tabla {0}: {1}", TableName, ex.Message))
                Return -1
            End Try
        End Function

        Private Function Columns(ByVal TableName As String) As List(Of String)
            Return CLS_EntityTable(Of CLS_BookInfo).TableColumns(ConnectionString, TableName)
        End Function

        ''' <summary>The column type that stores a field of the given template type and length.</summary>
        Public Shared Function SqlType(ByVal Field As CLS_TemplateFieldInfo) As String
            Select Case Field.FieldType
                Case "SMALLDATETIME", "DATETIME", "DATE", "FECHA", "SYSTEM.DATETIME"
                    Return "DATETIME"
                Case "SMALLINT", "SYSTEM.INT16"
                    Return "SMALLINT"
                Case "TINYINT", "SYSTEM.BYTE"
                    Return "TINYINT"
                Case "INT", "INTEGER", "LONG", "SYSTEM.INT32", "SYSTEM.INT64", "HWD"
                    Return "INT"
                Case "BIT", "BOOLEAN", "SYSTEM.BOOLEAN", "CHK"
                    Return "BIT"
                Case "DECIMAL", "MONEY", "NUMERIC", "DOUBLE", "SYSTEM.DECIMAL", "SYSTEM.DOUBLE"
                    Return "DECIMAL(18,4)"
                Case "TEXT"
                    Return "NVARCHAR(MAX)"
                Case Else
                    Dim length As Integer = If(Field.Length > 0, Field.Length, 50)
                    Return If(length > 4000, "NVARCHAR(MAX)", String.Format("NVARCHAR({0})", length))
            End Select
        End Function

    End Class

    ''' <summary>Helpers that find the tables of a book by its name.</summary>
    Public NotInheritable Class Functions
        Private Sub New()
        End Sub

        ''' <summary>The header table of the registered book with that name in the system database; empty when none.</summary>
        Public Shared Function GetHeaderTableName(ByVal BookName As String) As String
            Dim book As CLS_BookInfo = New CLS_Conf_Bloq(LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString).GetBook(BookName)
            Return If(book Is Nothing, String.Empty, CLS_Conf_Bloq.HeaderTableOf(book))
        End Function
    End Class

    ''' <summary>Document numbers of the books in the system database.</summary>
    Public NotInheritable Class CLS_Book
        Private Sub New()
        End Sub

        Private Shared ReadOnly Property SystemConnectionString As String
            Get
                Return LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString
            End Get
        End Property

        ''' <summary>The highest document number of the book, 0 when it has none or is not registered.</summary>
        Public Shared Function GetLastAssignedDocumentNumber(ByVal BookId As Integer) As Integer
            Return LastNumber(New CLS_Conf_Bloq(SystemConnectionString).GetBook(BookId))
        End Function

        Public Shared Function GetLastAssignedDocumentNumber(ByVal BookName As String) As Integer
            Return LastNumber(New CLS_Conf_Bloq(SystemConnectionString).GetBook(BookName))
        End Function

        Private Shared Function LastNumber(ByVal Book As CLS_BookInfo) As Integer
            If Book Is Nothing Then Return 0
            Dim v As Object = SqlHelper.ExecuteScalar(String.Format("SELECT MAX(NUM_DOC) FROM [{0}]", CLS_Conf_Bloq.HeaderTableOf(Book)), SystemConnectionString)
            Return If(v Is Nothing OrElse IsDBNull(v), 0, Convert.ToInt32(v))
        End Function

        Public Shared Function DocumentExistsInBook(ByVal BookId As Integer, ByVal DocumentId As Integer) As Boolean
            Dim book As CLS_BookInfo = New CLS_Conf_Bloq(SystemConnectionString).GetBook(BookId)
            If book Is Nothing Then Return False
            Dim v As Object = SqlHelper.ExecuteScalar(String.Format("SELECT COUNT(*) FROM [{0}] WHERE NUM_DOC = @n", CLS_Conf_Bloq.HeaderTableOf(book)),
                                                      SystemConnectionString, New SqlParameter("@n", DocumentId))
            Return Convert.ToInt32(v) > 0
        End Function
    End Class

