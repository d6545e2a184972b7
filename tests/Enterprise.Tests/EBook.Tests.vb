Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.Classes
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks

''' <summary>
''' An eBook (System) database made from 008's Database/eBook.sql on the SQL Server stand-in, with
''' GLOBAL.CONFIG pointing at it and a signed-in user "ana".
''' </summary>
Public Class EBookFixture
    ''' <summary>
    ''' Connection string of the database built for this fixture. xUnit creates one fixture per test
    ''' class that implements IClassFixture, so all tests of that class share this database and see
    ''' the rows earlier tests left behind.
    ''' </summary>
    Public ReadOnly Connection As String

    Public Sub New()
        ' Runs the schema script named by the path into a new database and keeps its connection
        ' string. Because it happens in the constructor, it runs once per test class, not once per
        ' test.
        Connection = TestDatabase.Create("008_LORVAVEXMINETRACoreFoundationeBO/src/Database/eBook.sql", "eBook")
    End Sub

    ''' <summary>Points CONFIG and the session user at this database; each test calls it first.</summary>
    Public Sub Use()
        ' Points the process-wide configuration at this fixture's database. Every test class here
        ' does the same with its own fixture, so they all share the "GLOBAL.CONFIG" collection.
        ' xUnit then runs them one after another, and no class can swap the database under
        ' another.
        TestDatabase.UseConfig(Nothing, TestDatabase.DatabaseOf(Connection))
        ' The global session user is replaced on each call, so every test starts with the same
        ' login and initials whatever ran before it.
        [GLOBAL].gUsuario = New CLS_USUARIO() With {.Login = "ana", .Iniciales = "AR"}
    End Sub

    ''' <summary>Registers a book on a template of the given fields and creates its tables.</summary>
    Public Function CreateBook(ByVal Name As String, ParamArray Fields As CLS_Template_Fields()) As CLS_BookInfo
        ' The template takes the book's name as its description. Fields needs a fresh collection
        ' because AddRange only appends to it.
        Dim template As New CLS_Template With {.Description = Name, .Version = "1.0", .Fields = New CLS_Template_Field_Collection()}
        template.Fields.AddRange(Fields)
        Dim books As New CLS_Book()
        ' CreateBook gets the structure with the group name "Tests" and returns only the new id.
        ' The book is then read back so the caller gets the stored record, including its
        ' TemplateId.
        Dim id As Integer = books.CreateBook(New CLS_BookStructure("Tests", New CLS_BookInfo With {.Name = Name, .Description = Name}, String.Empty, template))
        Return books.GetBook(id)
    End Function

    ''' <summary>The id of the book Name, registered first (on text fields Fields) when missing.</summary>
    Public Function BookId(ByVal Name As String, ParamArray Fields As String()) As Integer
        ' Looks the book up by name first, so repeated calls on the shared database reuse it
        ' instead of registering it again.
        Dim existing = New CLS_Book().GetBook(Name)
        If existing IsNot Nothing Then Return existing.Id
        ' Only on a miss are the plain names turned into default text fields through Field.
        Return CreateBook(Name, Fields.Select(Function(f) Field(f)).ToArray()).Id
    End Function

    ''' <summary>
    ''' Defaults give a text field of length 100 in section "E". The table test shows that section
    ''' "E" fields become columns of LI_HDRE{id} and section "D" fields become columns of
    ''' LI_DETE{id}.
    ''' </summary>
    Public Shared Function Field(ByVal Name As String, Optional ByVal Type As String = "txt", Optional ByVal Section As Char = "E"c) As CLS_Template_Fields
        Return New CLS_Template_Fields With {.FieldName = Name, .Description = Name, .FieldType = Type, .SectionType = Section, .Length = 100}
    End Function

    ''' <summary>
    ''' Runs SQL straight against the fixture database, bypassing the business layer, so tests can
    ''' check what was really stored.
    ''' </summary>
    Public Function Scalar(ByVal Sql As String, ParamArray Parameters As SqlParameter()) As Object
        Return SqlHelper.ExecuteScalar(Sql, Connection, Parameters)
    End Function
End Class

''' <summary>
''' The shared collection name makes xUnit run these classes one at a time, since each rewrites the
''' global configuration and user.
''' </summary>
<Collection("GLOBAL.CONFIG")>
Public Class EBookRegistryTests
    Implements IClassFixture(Of EBookFixture)

    Private ReadOnly Db As EBookFixture

    ''' <summary>
    ''' xUnit builds a new instance for every test, so Use runs before each test, not once per
    ''' class.
    ''' </summary>
    Public Sub New(ByVal Fixture As EBookFixture)
        Db = Fixture
        Db.Use()
    End Sub

    <Fact>
    Public Sub Book_IsRegisteredFoundUpdatedAndDeleted()
        Dim books As New CLS_Book()
        ' A book without an id is inserted, and the new id is expected to be positive.
        Dim id As Integer = books.Save(New CLS_BookInfo With {.Name = "Ventas", .Description = "Libro de ventas"})
        Assert.True(id > 0)
        Assert.Equal("Libro de ventas", books.GetBook("Ventas").Description)
        ' The name-to-id and id-to-name lookups must agree for the same book.
        Assert.Equal(id, books.GetId("Ventas"))
        Assert.Equal("Ventas", books.GetBookName(id))

        Dim book As CLS_BookInfo = books.GetBook(id)
        book.Description = "Ventas del mes"
        ' The book was read back with its id, so this Save updates the existing record. That is
        ' why FindBy by name still finds a single row.
        books.Save(book)
        Assert.Equal("Ventas del mes", books.FindBy(New CLS_BookInfo With {.Name = "Ventas"}).Single().Description)

        ' DeleteLogic is a soft delete. The name check reports the book as gone, yet GetBook by id
        ' still returns it, now with Inactive status.
        books.DeleteLogic(id)
        Assert.False(books.ChkifBookExists("Ventas"))
        Assert.Equal(CLS_BookInfo.eStatus.Inactive, books.GetBook(id).Status)
    End Sub

    <Fact>
    Public Sub CreateBook_MakesHeaderAndDetailTablesFromTheTemplate()
        ' "Cliente" and "Total" take the default header section. "Articulo" is put in section "D",
        ' so it must end up in the detail table.
        Dim book As CLS_BookInfo = Db.CreateBook("Pedidos", EBookFixture.Field("Cliente"), EBookFixture.Field("Total", "decimal"),
                                                 EBookFixture.Field("Articulo", "txt", "D"c))
        Assert.True(book.TemplateId > 0)
        ' The header table is named LI_HDRE plus the book id; book id 3, for example, gives
        ' LI_HDRE3. The insert also fills a BookId column, so the table has that column besides
        ' the template fields.
        SqlHelper.ExecuteNonQuery(String.Format("INSERT INTO LI_HDRE{0} (Cliente, Total, BookId) VALUES ('ACME', 12.5, {0})", book.Id), Db.Connection)
        ' Detail rows carry NUM_DOC, the header document they belong to; here that is document 1.
        SqlHelper.ExecuteNonQuery(String.Format("INSERT INTO LI_DETE{0} (NUM_DOC, Articulo) VALUES (1, 'Tornillo')", book.Id), Db.Connection)
        Assert.Equal("ACME", CStr(Db.Scalar(String.Format("SELECT Cliente FROM LI_HDRE{0}", book.Id))))
        Assert.Equal("Tornillo", CStr(Db.Scalar(String.Format("SELECT Articulo FROM LI_DETE{0} WHERE NUM_DOC = 1", book.Id))))
        ' GetBookId recovers the book id from a table name of the LI_DETE{id} form.
        Assert.Equal(book.Id, New CLS_Book().GetBookId(String.Format("LI_DETE{0}", book.Id)))
    End Sub

    <Fact>
    Public Sub VerifyTemplateStruct_KeepsOneTemplate_AddsMissingFields_AndRejectsAFieldThatCannotBeAColumn()
        Dim template As New CLS_Template With {.Description = "Plantilla Gastos", .Version = "1", .Fields = New CLS_Template_Field_Collection()}
        template.Fields.Add(EBookFixture.Field("Concepto"))
        Dim ran As Boolean
        ' The ByRef flag reports whether the call changed anything. The first call registers the
        ' template, so it comes back True.
        Dim id As Integer = template.VerifyTemplateStruct(Db.Connection, ran)
        Assert.True(ran)

        Dim again As New CLS_Template With {.Description = "Plantilla Gastos", .Version = "2", .Fields = New CLS_Template_Field_Collection()}
        again.Fields.AddRange({EBookFixture.Field("Concepto"), EBookFixture.Field("Importe")})
        ' The same description finds the existing template even though the version differs. With
        ' the third argument True, the missing field "Importe" is added, so the same id returns
        ' and the flag is set again.
        Assert.Equal(id, again.VerifyTemplateStruct(Db.Connection, ran, True))
        Assert.True(ran)
        ' Both fields are stored under the one template in the order they were added.
        Dim names = CLS_Template_Fields.FindBy(New CLS_Template_Fields With {.TemplateId = id}).Select(Function(f) f.FieldName).ToList()
        Assert.Equal({"Concepto", "Importe"}, names)
        ' A third call with nothing new keeps the id and clears the flag.
        Assert.Equal(id, again.VerifyTemplateStruct(Db.Connection, ran, True))
        Assert.False(ran)

        Dim bad As New CLS_Template With {.Description = "Plantilla Mala", .Fields = New CLS_Template_Field_Collection()}
        ' A 129-character name is one longer than the 128 characters SQL Server allows for an
        ' identifier, so it cannot become a column.
        bad.Fields.AddRange({EBookFixture.Field("Bueno"), EBookFixture.Field(New String("x"c, 129))})
        Assert.Throws(Of Exception)(Function() bad.VerifyTemplateStruct(Db.Connection, ran))
        ' After the failure, no template is left registered under the description: GetTemplateId
        ' returns 0.
        Assert.Equal(0, New LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_TemplateDAL(Db.Connection).GetTemplateId("Plantilla Mala"))
    End Sub

    <Fact>
    Public Sub DocumentNumbers_ComeFromTheHeaderTable()
        Dim book As CLS_BookInfo = Db.CreateBook("Recibos", EBookFixture.Field("Folio"))
        Dim books As New CLS_Book()
        ' The header table is still empty, so the last number looked up by book name is 0.
        Assert.Equal(0, books.GetLastAssignedDocumentNumber("Recibos"))
        ' The rows are inserted without a document number. Numbers 1 to 3 therefore come from the
        ' header table itself, in insertion order.
        For Each folio In {"A1", "A2", "A3"}
            SqlHelper.ExecuteNonQuery(String.Format("INSERT INTO LI_HDRE{0} (Folio) VALUES (@f)", book.Id), Db.Connection, New SqlParameter("@f", folio))
        Next
        Assert.Equal(3, books.GetLastAssignedDocumentNumber(book.Id))
        ' Document 2 exists. Document 4 is past the last number, 3.
        Assert.True(books.DocumentExistsInBook(book.Id, 2))
        Assert.False(books.DocumentExistsInBook(book.Id, 4))
        ' The filter is a raw SQL condition on header columns. "A2" was the second row inserted,
        ' so its document number is 2.
        Assert.Equal(2, books.GetNumDocFromFilter(book.Id, "Folio = 'A2'"))
    End Sub

    <Fact>
    Public Sub BookType_LaterFlagsWinOverEarlierOnes()
        Dim books As New CLS_Book()
        ' With no flag set, the type falls back to the service book.
        Assert.Equal("LIBRO DE SERVICIO", books.GetBookType(New CLS_BookInfo()))
        ' Excel, virtual and monthly are all set, yet the result is monthly, so the monthly flag
        ' beats the other two.
        Assert.Equal("LIBRO MENSUAL", books.GetBookType(New CLS_BookInfo With {.IsExcelBook = True, .IsVirtualBook = True, .isMonthlyBook = True}))
        ' Module NOMINA beats both internal and monthly.
        Assert.Equal("LIBRO PARA NOMINA", books.GetBookType(New CLS_BookInfo With {.IsInternalBook = True, .isMonthlyBook = True, .IsForModule = True, .ModuleName = "NOMINA"}))
        ' The workspace flag beats both Excel and internal.
        Assert.Equal("LIBRO DE ESPACIO DE TRABAJO", books.GetBookType(New CLS_BookInfo With {.IsExcelBook = True, .IsInternalBook = True, .IsWorkSpace = True}))
    End Sub
End Class

<Collection("GLOBAL.CONFIG")>
Public Class EBookDefaultBooksTests
    Implements IClassFixture(Of EBookFixture)

    Private ReadOnly Db As EBookFixture

    Public Sub New(ByVal Fixture As EBookFixture)
        Db = Fixture
        Db.Use()
    End Sub

    Private Function InstallClients() As CLS_BookInfo
        Dim books As New CLS_Book()
        ' The book is installed only when GetId returns 0. The class shares one database, so an
        ' earlier test may already have installed it.
        If books.GetId(Client.BookName) = 0 Then books.VerifyBookStruct(New Client().GetClientsBookStructure("Tests"))
        Return books.GetBook(Client.BookName)
    End Function

    Private Function InstallWorkers() As CLS_BookInfo
        Dim books As New CLS_Book()
        ' The worker book's structure comes from Trabajador's own GetClientsBookStructure.
        If books.GetId(Trabajador.BookName) = 0 Then books.VerifyBookStruct(New Trabajador().GetClientsBookStructure("Tests"))
        Return books.GetBook(Trabajador.BookName)
    End Function

    <Fact>
    Public Sub DefaultBook_InstalledByReflection_GetsItsHelpsOnTheTemplateFields()
        Dim book As CLS_BookInfo = InstallWorkers()
        ' "state_id" may be stored more than once, so the lowest Id is taken. "rfc" must appear
        ' exactly once.
        Dim stateField = CLS_Template_Fields.FindBy(New CLS_Template_Fields With {.TemplateId = book.TemplateId, .FieldName = "state_id"}).OrderBy(Function(f) f.Id).First()
        Dim rfcField = CLS_Template_Fields.FindBy(New CLS_Template_Fields With {.TemplateId = book.TemplateId, .FieldName = "rfc"}).Single()
        ' GetOrCreateHelp returns the help that already exists, so it must equal the help id
        ' installation put on the field.
        Assert.Equal(State.GetOrCreateHelp(), stateField.HelpId)
        ' The state field records "country_id" as its parent field.
        Assert.Equal("country_id", stateField.ParentField)
        Assert.Equal(Trabajador.GetOrCreateRFCHelp(), rfcField.HelpId)
    End Sub

    <Fact>
    Public Sub Clients_AreSavedSearchedAndUpdated()
        InstallClients()
        Dim bal As New Client()
        Dim id As Integer = bal.Save(New CLS_ClientInfo With {.Clave = "0001", .RazonSocial = "Aceros del Norte", .NombreComercial = "Aceros", .RFC = "ANO010101AAA", .Telefono = "8112345678"})
        Assert.True(id > 0)
        Assert.True(bal.ClientExists("ANO010101AAA"))
        ' The Long overload looks a client up by id. The String overload further down looks it up
        ' by RFC.
        Assert.Equal("Aceros del Norte", bal.GetClient(CLng(id)).RazonSocial)

        ' Only the name fragment "Ace" and the phone prefix "811" are given; every other filter
        ' stays empty or zero. Exactly the one saved client is expected back.
        Dim found As DataTable = bal.GetSimpleSearchTable("Ace", Nothing, Nothing, 0, 0, 0, 0, Nothing, 0, 0, "811", 0)
        Assert.Equal(1, found.Rows.Count)
        Dim client As CLS_ClientInfo = bal.GetClient("ANO010101AAA")
        client.NombreComercial = "Aceros Norte"
        bal.Save(client)
        Assert.Equal("Aceros Norte", bal.FindBy(New CLS_ClientInfo With {.Clave = "0001"}).Single().NombreComercial)
        ' UpdateObservacion returns the number of rows changed: 1 for this client.
        Assert.Equal(1, bal.UpdateObservacion(id, "Cliente preferente"))
    End Sub

    <Fact>
    Public Sub NextClientCode_FollowsTheLastKey_StartsAt0001_AndStopsAfter9999()
        ' Empties the counter table so the sequence starts fresh, whatever earlier tests did.
        SqlHelper.ExecuteNonQuery("DELETE FROM codigointerno1", Db.Connection)
        ' With no counter row, the first code is "0001".
        Assert.Equal("0001", Client.GetNextClientCode())
        SqlHelper.ExecuteNonQuery("INSERT INTO codigointerno1 (Tabla, CODIGO_SECUENCIAL) VALUES ('eClient', 41)", Db.Connection)
        ' A stored counter of 41 gives the next value, 42, zero-padded to four digits: "0042".
        Assert.Equal("0042", Client.GetNextClientCode())
        ' This UPDATE has no WHERE clause, so every counter row is set to 9999.
        SqlHelper.ExecuteNonQuery("UPDATE codigointerno1 SET CODIGO_SECUENCIAL = 9999", Db.Connection)
        ' 9999 leaves no four-digit code to give, so Nothing comes back instead of "10000".
        Assert.Null(Client.GetNextClientCode())
    End Sub

    <Fact>
    Public Sub Helps_AreCreatedOnce_AndListTheBooksRows()
        Dim book As CLS_BookInfo = InstallClients()
        Dim helpId As Integer = Client.GetOrCreateHelp()
        Assert.True(helpId > 0)
        ' A second call returns the same help instead of creating another.
        Assert.Equal(helpId, Client.GetOrCreateHelp())

        ' The row is written straight into eClient, the clients book's table. Finding it in the
        ' help rows shows those rows are read from that table.
        SqlHelper.ExecuteNonQuery("INSERT INTO eClient (Code, Name) VALUES ('0100', 'Ferreteria Sol')", Db.Connection)
        Dim helps As New LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_HELP()
        Dim help As CLS_TabEstInfo = helps.GetHelp(helpId)
        Assert.Equal("eClient", help.TableName)
        Dim rows As DataTable = helps.GetHelpRows(help)
        ' Equals compares the boxed column value with the string.
        Assert.Contains(rows.Rows.Cast(Of DataRow)(), Function(r) Equals(r("Name"), "Ferreteria Sol"))
    End Sub

    <Fact>
    Public Sub Workers_AreSavedAndFound()
        InstallWorkers()
        Dim bal As New Trabajador()
        Dim id As Integer = bal.Save(New CLS_ClientInfo With {.Clave = "T0001", .RazonSocial = "Rosa Perez"})
        Assert.Equal("Rosa Perez", bal.GetTrabajador(CLng(id)).RazonSocial)
        ' The worker is found by its key, and exactly one match is expected.
        Assert.Single(bal.FindBy(New CLS_ClientInfo With {.Clave = "T0001"}))
    End Sub
End Class

<Collection("GLOBAL.CONFIG")>
Public Class EBookAttachmentsTests
    Implements IClassFixture(Of EBookFixture), IDisposable

    Private ReadOnly Db As EBookFixture
    ''' <summary>
    ''' Every temporary folder made by TempFile, so Dispose can remove it. xUnit disposes the class
    ''' instance after each test.
    ''' </summary>
    Private ReadOnly Folders As New List(Of String)

    Public Sub New(ByVal Fixture As EBookFixture)
        Db = Fixture
        Db.Use()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each folder In Folders
            ' Deletes recursively, removing the written files along with the folder.
            Directory.Delete(folder, True)
        Next
    End Sub

    Private Function TempFile(ByVal Name As String, ByVal Size As Integer) As String
        ' A fresh GUID-named folder for every call, so two files with the same name never collide.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ebook-tests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Folders.Add(folder)
        Dim file As String = Path.Combine(folder, Name)
        ' Dim takes the upper bound, so this array holds exactly Size bytes.
        Dim data(Size - 1) As Byte
        For i As Integer = 0 To data.Length - 1
            ' The pattern repeats every 251 bytes rather than on a power of two. A chunk copied
            ' out of place would change the bytes and fail the comparison.
            data(i) = CByte(i Mod 251)
        Next
        IO.File.WriteAllBytes(file, data)
        Return file
    End Function

    <Fact>
    Public Sub DocumentAttachment_IsStoredAndRead_UpToTenMegabytes()
        Dim attach As New CLS_FileAttach()
        Dim small As String = TempFile("contrato.pdf", 2048)
        ' ProgramSec and IdSec together key the attachment, and GetFileData reads it back by that
        ' pair.
        Dim id As Integer = attach.UploadFileData(New CLS_FileAttachInfo With {.ProgramSec = "HEADER", .IdSec = 7}, small)
        Assert.True(id > 0)
        Assert.Equal(File.ReadAllBytes(small), attach.GetFileData("HEADER", 7))
        ' ContentType is stored as the file extension, dot included.
        Assert.Equal(".pdf", attach.GetFileAttach(id, False).ContentType)

        ' Exactly 10 × 1024 × 1024 = 10,485,760 bytes is accepted. One byte more must be rejected.
        Dim atLimit As String = TempFile("limite.bin", 10 * 1024 * 1024)
        Assert.True(attach.UploadFileData(New CLS_FileAttachInfo With {.ProgramSec = "HEADER", .IdSec = 8}, atLimit) > 0)
        Dim tooBig As String = TempFile("grande.bin", 10 * 1024 * 1024 + 1)
        Assert.ThrowsAny(Of Exception)(Function() attach.UploadFileData(New CLS_FileAttachInfo With {.ProgramSec = "HEADER", .IdSec = 9}, tooBig))
        ' The rejected upload leaves nothing stored under IdSec 9.
        Assert.Null(attach.GetFileAttach("HEADER", 9, False))
    End Sub

    <Fact>
    Public Sub FieldAttachment_IsStoredReplacedAndDeleted_AndNeedsEveryRequiredValue()
        Dim bal As New CLS_FileFieldAttachmentBAL()
        Dim first As String = TempFile("foto.png", 100)
        ' The arguments are, in order, book id 3, section "E", row 1, field "Foto", initials "AR"
        ' and the file path, matching the properties filled in further down.
        Assert.True(bal.UploadFile(3, "E", 1, "Foto", "AR", first))
        Assert.Equal("foto.png", bal.GetFileName(3, "E", 1, "Foto"))
        Dim second As String = TempFile("foto2.png", 50)
        ' Uploading to the same book, section, row and field replaces the stored file; the data
        ' read back is the second file's.
        Assert.True(bal.UploadFile(3, "E", 1, "Foto", "AR", second))
        Assert.Equal(File.ReadAllBytes(second), bal.GetFileData(3, "E", 1, "Foto"))
        ' An empty path clears the attachment, and its name reads back as an empty string.
        Assert.True(bal.UploadFile(3, "E", 1, "Foto", "AR", String.Empty))
        Assert.Equal(String.Empty, bal.GetFileName(3, "E", 1, "Foto"))

        Dim complete As New CLS_FileFieldAttachInfo With {.BookId = 3, .ContentType = ".png", .FieldName = "Foto", .FileData = {1, 2}, .FileName = "a.png",
                                                         .FileSize = 2, .RowId = 1, .SectionType = "E", .UserInitials = "AR"}
        Assert.True(bal.FileConfigurationIsValid(complete))
        complete.UserInitials = String.Empty
        ' Clearing only the initials is enough to make Save throw.
        Assert.ThrowsAny(Of Exception)(Function() bal.Save(complete))
        ' Row 0 is rejected even with a valid file.
        Assert.ThrowsAny(Of Exception)(Function() bal.UploadFile(3, "E", 0, "Foto", "AR", first))
    End Sub

    <Fact>
    Public Sub DbfTable_IsReadSkippingDeletedRows()
        ' TempFile is used only to get a folder that Dispose cleans up.
        Dim folder As String = Path.GetDirectoryName(TempFile("x.tmp", 1))
        ' The fields are CLAVE (character, 6), SALDO (numeric, 8) and ALTA (date, 8). Each record
        ' starts with its deletion flag, a space for live or "*" for deleted, then the values at
        ' those widths. For example, " 0001    125.5020240131" splits into " ", "0001  ", "
        ' 125.50" and "20240131".
        File.WriteAllBytes(Path.Combine(folder, "CLIENTES.DBF"), Dbf({"CLAVE", "C", "6"}, {"SALDO", "N", "8"}, {"ALTA", "D", "8"},
                                                                     {" 0001    125.5020240131"}, {"*0002      1.0020240201"}, {" 0003     -3.2520240315"}))
        Dim dt As DataTable = CLS_DBF_INTERFACE.getDBFTable("CLIENTES.DBF", folder)
        ' The "*" record is skipped, leaving two rows.
        Assert.Equal(2, dt.Rows.Count)
        ' The padded value "0001  " comes back trimmed.
        Assert.Equal("0001", dt.Rows(0)("CLAVE"))
        Assert.Equal(125.5D, CDec(dt.Rows(0)("SALDO")))
        Assert.Equal(-3.25D, CDec(dt.Rows(1)("SALDO")))
        ' The date text "20240315" is read in year-month-day order.
        Assert.Equal(New Date(2024, 3, 15), CDate(dt.Rows(1)("ALTA")))
        ' A blank folder name yields Nothing rather than an exception.
        Assert.Null(CLS_DBF_INTERFACE.getDBFTable("CLIENTES.DBF", " "))
    End Sub

    ''' <summary>A dBase III file: fields (name, type, length) then records (deletion flag and fixed-width text).</summary>
    Private Shared Function Dbf(ParamArray Parts As String()()) As Byte()
        ' A part of three strings defines a field; a part of one string is a record.
        Dim fields = Parts.Where(Function(p) p.Length = 3).ToList()
        Dim records = Parts.Where(Function(p) p.Length = 1).Select(Function(p) p(0)).ToList()
        ' One deletion-flag byte plus the field widths; for the test's fields, 1 + 6 + 8 + 8 = 23.
        Dim recordLength As Integer = 1 + fields.Sum(Function(f) CInt(f(2)))
        Dim ms As New MemoryStream()
        Dim w As New BinaryWriter(ms)
        ' dBase III header: version byte 3, then three last-update date bytes.
        w.Write(CByte(3)) : w.Write(New Byte() {124, 1, 1})
        ' BinaryWriter writes little-endian, as dBase expects. Header length is 32 + 32 per field
        ' + 1 terminator byte, so 129 for three fields.
        w.Write(records.Count) : w.Write(CShort(32 + 32 * fields.Count + 1)) : w.Write(CShort(recordLength))
        ' Twenty reserved bytes bring the header to 32 bytes: 1 + 3 + 4 + 2 + 2 + 20.
        w.Write(New Byte(19) {})
        For Each f In fields
            ' Field names take 11 bytes, zero-padded.
            Dim name(10) As Byte
            Encoding.ASCII.GetBytes(f(0)).CopyTo(name, 0)
            ' Each descriptor is 32 bytes: name 11, type 1, four reserved, length 1, then 15 more.
            w.Write(name) : w.Write(CByte(AscW(f(1)(0)))) : w.Write(New Byte(3) {}) : w.Write(CByte(CInt(f(2)))) : w.Write(New Byte(14) {})
        Next
        ' 0x0D ends the field descriptors.
        w.Write(CByte(&HD))
        For Each r In records
            ' Each record is padded or cut to exactly the record length, so records stay aligned.
            w.Write(Encoding.ASCII.GetBytes(r.PadRight(recordLength).Substring(0, recordLength)))
        Next
        ' 0x1A marks the end of the file.
        w.Write(CByte(&H1A))
        Return ms.ToArray()
    End Function

    <Fact>
    Public Sub IntegratorRelatedValues_FollowTheChangedKey()
        Dim book As CLS_BookInfo = Db.CreateBook("Contactos", EBookFixture.Field("ClienteId"), EBookFixture.Field("Nombre"))
        ' Two rows share the key "C1", so the change must rewrite both of them.
        For Each r In {({"C1", "Luis"}), ({"C1", "Marta"}), ({"C2", "Olga"})}
            SqlHelper.ExecuteNonQuery(String.Format("INSERT INTO LI_HDRE{0} (ClienteId, Nombre) VALUES (@c, @n)", book.Id), Db.Connection,
                                      New SqlParameter("@c", r(0)), New SqlParameter("@n", r(1)))
        Next
        Dim changes As New DataTable()
        ' The change table holds one row per changed field, with its old and new values; here
        ' "ClienteId" goes from "C1" to "C9".
        changes.Columns.Add("FieldName", GetType(String)) : changes.Columns.Add("OldValue", GetType(String)) : changes.Columns.Add("NewValue", GetType(String))
        changes.Rows.Add("ClienteId", "C1", "C9")
        Dim integrator As New CLS_INTEGRATOR()
        ' The change is applied to the book named "Contactos"; both "C1" rows must now read "C9".
        integrator.SaveRelationalFieldValue("Contactos", changes)
        Assert.Equal(2, CInt(Db.Scalar(String.Format("SELECT COUNT(*) FROM LI_HDRE{0} WHERE ClienteId = 'C9'", book.Id))))
        ' The filter picks the third row inserted, so its document number is 3.
        Assert.Equal(3, integrator.GetDocumentId("Contactos", "Nombre = 'Olga'"))
    End Sub
End Class

<Collection("GLOBAL.CONFIG")>
Public Class EBookInternalBooksTests
    Implements IClassFixture(Of EBookFixture)

    Private ReadOnly Db As EBookFixture

    Public Sub New(ByVal Fixture As EBookFixture)
        Db = Fixture
        Db.Use()
    End Sub

    <Fact>
    Public Sub Layouts_UserLayoutWins_AndTheDefaultIsTheFallback()
        Dim bal As New CLS_eControlLayout_BAL()
        ' The default layout for this form and layout name, under an empty extra key.
        bal.SaveDefaultLayout(New CLS_eControlLayout_Info With {.FormName = "Clientes", .LayoutName = "Grid", .ExtraKey = "", .LayoutXml = "<default/>"})
        Assert.Equal("<default/>", bal.GetLayoutXml("Clientes", "Grid", String.Empty))
        Dim id As Integer = bal.SaveUserLayout("ana", New CLS_eControlLayout_Info With {.FormName = "Clientes", .LayoutName = "Grid", .ExtraKey = "", .LayoutXml = "<ana/>"})
        ' GetLayoutXml takes no user, yet returns the user layout instead of the default.
        Assert.Equal("<ana/>", bal.GetLayoutXml("Clientes", "Grid", String.Empty))
        ' ExtraKey is left unset here, yet the same id comes back. The existing row is updated in
        ' place of a new one being added.
        Assert.Equal(id, bal.SaveUserLayout("ana", New CLS_eControlLayout_Info With {.FormName = "Clientes", .LayoutName = "Grid", .LayoutXml = "<ana2/>"}))
        Assert.Equal("<ana2/>", bal.GetLayoutXml("Clientes", "Grid", String.Empty))
        ' A layout under another extra key is a row of its own.
        Assert.NotEqual(id, bal.SaveUserLayout("ana", New CLS_eControlLayout_Info With {.FormName = "Clientes", .LayoutName = "Grid", .ExtraKey = "K7", .LayoutXml = "<k7/>"}))
        Assert.Equal("<ana2/>", bal.GetLayoutXml("Clientes", "Grid", String.Empty))
        ' Saving set a change date later than Date.MinValue.
        Assert.True(bal.GetLayout_Fha_cambio("Clientes", "Grid", String.Empty, False) > Date.MinValue)
        ' DesignMode is shared global state: while it is on, the default layout wins over the
        ' user's. Finally turns it off so later tests are unaffected.
        LORVAVEX.MINETRA.CoreFoundation.eBOOK.ModFunciones.DesignMode = True
        Try
            Assert.Equal("<default/>", bal.GetLayoutXml("Clientes", "Grid", String.Empty))
        Finally
            LORVAVEX.MINETRA.CoreFoundation.eBOOK.ModFunciones.DesignMode = False
        End Try
    End Sub

    <Fact>
    Public Sub PolicyFolios_StartASeriesPerMonth_AndCountUp()
        Dim bal As New CLS_PolicyBAL()
        Dim first As Integer = bal.GetNextFolio_Serie_AnioMesProceso(2024, 3, 7)
        Dim second As Integer = bal.GetNextFolio_Serie_AnioMesProceso(2024, 3, 7)
        ' For year 2024 and month 3, the folio is "243" followed by a five-digit counter: the
        ' first call gives 24300001 and the next 24300002.
        Assert.Equal(24300001, first)
        Assert.Equal(24300002, second)
        ' The series is named "((7)243)", with process 7, year 24 and month 3. After two folios,
        ' its next folio is 3.
        Assert.Equal(3, New CLS_MatriculaBAL().GetFolio("((7)243)"))
    End Sub

    <Fact>
    Public Sub FolioDiscount_GivesBackTheLastFolio_ButNeverGoesBelowOne()
        Dim series As New CLS_MatriculaBAL()
        series.Insert(New CLS_MatriculaInfo With {.Serie = "FAC", .Descripcion = "Facturas", .NextFol = 1})
        series.UpdateFol("FAC")
        ' Starting at 1, the two UpdateFol calls move the next folio to 3.
        series.UpdateFol("FAC")
        Assert.Equal(3, series.GetFolio("FAC"))
        ' DescuentaFolio steps the folio back by one, from 3 to 2.
        series.DescuentaFolio("FAC")
        Assert.Equal(2, series.GetFolio("FAC"))
        series.DescuentaFolio("FAC")
        ' The first call goes from 2 to 1, and the second stays at 1 because the folio never drops
        ' below 1.
        series.DescuentaFolio("FAC")
        Assert.Equal(1, series.GetFolio("FAC"))
    End Sub

    <Fact>
    Public Sub Policy_IsSavedWithItsFields_OnlyWhenComplete_AndDeletedByNegatingItsId()
        Dim bal As New CLS_PolicyBAL()
        ' Four fields, each carrying a different role flag: group, charge, credit and capture id.
        Dim fields As New List(Of CLS_PolicyFieldConfigInfo) From {
            New CLS_PolicyFieldConfigInfo With {.FieldName = "Cuenta", .IsGroup = True}, New CLS_PolicyFieldConfigInfo With {.FieldName = "Cargo", .IsCharge = True},
            New CLS_PolicyFieldConfigInfo With {.FieldName = "Abono", .IsCredit = True}, New CLS_PolicyFieldConfigInfo With {.FieldName = "Captura", .IsIdCaptura = True}}
        Dim id As Integer = bal.Save(New CLS_PolicyConfigInfo With {.Code = "PD", .Name = "Polizas de diario"}, fields)
        Assert.Equal("Polizas de diario", bal.GetPolicyInfo("PD").Name)
        Assert.Equal(4, bal.GetFieldsConfiguration(id.ToString()).Count)
        ' Without the capture-id field the save throws, and no "PX" header is kept.
        Assert.ThrowsAny(Of Exception)(Function() bal.Save(New CLS_PolicyConfigInfo With {.Code = "PX"}, fields.Take(3).ToList()))
        Assert.Null(bal.GetPolicyInfo("PX"))
        Assert.True(bal.Delete(bal.GetPolicyInfo(id)))
        Assert.DoesNotContain(bal.GetAllConfigurations(), Function(p) p.Code = "PD")
    End Sub

    <Fact>
    Public Sub Dashboard_KeepsExactlyTheQuestionsOfItsLastSave()
        Dim bal As New CLS_DashboardBAL()
        Dim dash As New CLS_DashboardInfo With {.Name = "Ventas", .Description = "Tablero de ventas", .XMLName = "ventas", .XMLContent = "<ReportXMLDefinition/>"}
        Dim id As Integer = bal.Save(dash, New List(Of CLS_DashboardQuestionInfo) From {New CLS_DashboardQuestionInfo With {.FilterName = "Mes"}, New CLS_DashboardQuestionInfo With {.FilterName = "Anio"}})
        Assert.Equal(2, bal.GetDashboardsVariables(id).Count)
        ' The second save replaces the whole question list rather than appending to it: two
        ' questions become one.
        bal.Save(bal.GetEntityObject(id), New List(Of CLS_DashboardQuestionInfo) From {New CLS_DashboardQuestionInfo With {.FilterName = "Sucursal"}})
        Assert.Equal("Sucursal", bal.GetDashboardsVariables(id).Single().FilterName)
        Assert.Equal(id, bal.GetId("Ventas"))
    End Sub

    <Fact>
    Public Sub ProcessButtons_NeedProgramSectionAndPrompt()
        Dim bal As New CLS_Button()
        Dim id As Integer = bal.Save(New CLS_ButtonInfo With {.ProgramName = "VENTAS", .ProgramSectionName = "PEDIDOS", .Prompt = "Facturar", .Code = "FACT"})
        Assert.True(id > 0)
        Assert.Equal(id, CLS_Button.GetId("FACT"))
        Assert.Equal("Facturar", bal.GetEntityObject("VENTAS", "PEDIDOS", "Facturar").Prompt)
        ' A button without a prompt is rejected.
        Assert.ThrowsAny(Of Exception)(Function() bal.Save(New CLS_ButtonInfo With {.ProgramName = "VENTAS", .ProgramSectionName = "PEDIDOS"}))
        Assert.True(bal.Delete(id))
        ' After Delete, the code no longer exists.
        Assert.False(CLS_Button.Exists("FACT"))
    End Sub

    <Fact>
    Public Sub GlobalVariables_ReplaceTheBooksWholeSet()
        CLS_BOOK_GLOVALVARIABLES.saveVariables(5, {New CLS_BOOK_GLOVALVARIABLES With {.BookId = 5, .BookField = "Cliente"}, New CLS_BOOK_GLOVALVARIABLES With {.BookId = 5, .BookField = "Total"}})
        ' Saving book 5 again replaces its whole set, so only "Fecha" remains.
        CLS_BOOK_GLOVALVARIABLES.saveVariables(5, {New CLS_BOOK_GLOVALVARIABLES With {.BookId = 5, .BookField = "Fecha"}})
        Assert.Equal({"Fecha"}, CLS_BOOK_GLOVALVARIABLES.getGlobalVars(5).Select(Function(v) v.BookField).ToArray())
        ' A book with no variables yields Nothing, not an empty list.
        Assert.Null(CLS_BOOK_GLOVALVARIABLES.getGlobalVars(6))
    End Sub

    <Fact>
    Public Sub DefaultContactDirectory_IsInstalledOnce_WithItsBook()
        ' This BAL gets the fixture's connection string explicitly.
        Dim bal As New CLS_ContactDirectoryConfigBAL() With {.ConnectionString = Db.Connection}
        Dim id As Integer = bal.GetOrInstallDefaultDirectory()
        Assert.True(id > 0)
        ' A second call finds the installed directory and returns its id.
        Assert.Equal(id, bal.GetOrInstallDefaultDirectory())
        Dim bookId As Integer = New CLS_Book().GetId(BookDirectoryConfig.DefaultBookName)
        ' The default directory configuration points at the book named by DefaultBookName.
        Assert.Equal(bookId, bal.GetDefaultDirectoryConfig().BookId)
        Assert.Equal(1, bal.GetSimpleHelpTable(bookId).Rows.Count)
    End Sub

    <Fact>
    Public Sub ActivityTypes_AreSeededOnlyIntoAnEmptyCatalog()
        Dim bal As New CLS_ScheduleActivityTypes()
        ' Seeds the catalog; five activity types are expected.
        bal.CreateInitialCatalog()
        Dim seeded As Integer = bal.GetSimpleHelpTable().Rows.Count
        Assert.Equal(5, seeded)
        ' The catalog is no longer empty, so nothing is added.
        bal.CreateInitialCatalog()
        Assert.Equal(seeded, bal.GetSimpleHelpTable().Rows.Count)
        ' An empty name is rejected.
        Assert.ThrowsAny(Of Exception)(Function() bal.Save(New CLS_ScheduleActivityTypeInfo With {.Name = ""}))
    End Sub

    <Fact>
    Public Sub AccountingProjectVariables_SeedTheProcessMonth_AndTheAlertTable()
        Dim bal As New CLS_ProjectVariableBAL()
        ' Project "07" gets its process month and year from the current date, and its alert table
        ' ta_07 is filled with the same month.
        bal.CreateNewAccountingProjectVariables("07")
        Assert.Equal(CDbl(Now.Month), bal.GetProjectVariable("PC", "07", "MESPROCESO").NumeroValue)
        Assert.Equal(CDbl(Now.Year), bal.GetProjectVariable("PC", "07", "ANOPROCESO").NumeroValue)
        Assert.Equal(Now.Month, CInt(Db.Scalar("SELECT MesProceso FROM ta_07")))
    End Sub

    <Fact>
    Public Sub SpecialEvents_TreeFields_AndIntegratorTabs_AreSavedAndFound()
        Dim eventId As Integer = CLS_BookSpecialEvent.Save(New BookSpecialEventInfo With {.BookId = 4, .EventTypeId = 0, .xBookDelegateName = "AlGuardar"})
        Assert.Equal("AlGuardar", CLS_BookSpecialEvent.GetEntityObject(eventId).xBookDelegateName)
        ' Book id 0 is rejected.
        Assert.ThrowsAny(Of Exception)(Function() CLS_BookSpecialEvent.Save(New BookSpecialEventInfo With {.BookId = 0, .xBookDelegateName = "X"}))

        Dim fieldId As Integer = CLS_BookTreeStructField.Save(New CLS_BookTreeStructFieldInfo With {.TreeCfgId = 2, .FieldName = "Zona", .FieldDescription = "Zona"})
        Assert.Equal("Zona", CLS_BookTreeStructField.GetEntityObject(fieldId).FieldName)
        ' TreeCfgId is left unset here, and the save is rejected.
        Assert.ThrowsAny(Of Exception)(Function() CLS_BookTreeStructField.Save(New CLS_BookTreeStructFieldInfo With {.FieldName = "Zona", .FieldDescription = "Zona"}))

        Dim tabs As New CLS_IntegradorPestanasBAL()
        tabs.Save(New CLS_IntegradorPestanasInfo With {.IdConfiguracion = 9, .BookId = 4, .PageName = "Contactos", .OrderIndex = 1})
        ' The tab is found again by configuration 9 and its page name.
        Assert.True(tabs.GetTabId_ByIntregadorIdAndTabName(9, "Contactos") > 0)
        Assert.Single(tabs.FindBy(New CLS_IntegradorPestanasInfo With {.IdConfiguracion = 9}))
    End Sub

    <Fact>
    Public Sub DefaultIntegrator_IsCreatedOnce_WithItsScheduleSubsetAndContactsTab()
        Dim books As New CLS_Book()
        ' The default integrator needs the clients book and the two books saved below to be
        ' registered first.
        If books.GetId(Client.BookName) = 0 Then books.VerifyBookStruct(New Client().GetClientsBookStructure("Tests"))
        books.Save(New CLS_BookInfo With {.Name = "eTenant"})
        books.Save(New CLS_BookInfo With {.Name = "eContactoCliente"})
        Dim clients As New Client()
        Dim integrator = clients.GetOrCreateDefaultIntegrador()
        Assert.True(integrator.Id > 0)
        ' A second call returns the integrator that already exists.
        Assert.Equal(integrator.Id, clients.GetOrCreateDefaultIntegrador().Id)
        Assert.True(integrator.ScheduleId > 0)
        ' The integrator gets exactly one tab.
        Assert.Single(New CLS_IntegradorPestanasBAL().FindBy(New CLS_IntegradorPestanasInfo With {.IdConfiguracion = integrator.Id}))
    End Sub
End Class

<Collection("GLOBAL.CONFIG")>
Public Class EBookLockRelationTests
    Implements IClassFixture(Of EBookFixture)

    Private ReadOnly Db As EBookFixture

    Public Sub New(ByVal Fixture As EBookFixture)
        Db = Fixture
        Db.Use()
    End Sub

    <Fact>
    Public Sub LockDocumentRelation_IsSavedAndMoved_ThroughItsProcedures()
        ' Stores the relation of 15 to 120 in ID_RELACIA_BLOQUEO. Its CVE_ENC key is read back so
        ' the update can target that row.
        LORVAVEX.MINETRA.CoreFoundation.eBook.CLS_IDRELACIONAL.GUARDAR_(15, 120)
        Dim cveEnc As Integer = CInt(Db.Scalar("SELECT CVE_ENC FROM ID_RELACIA_BLOQUEO WHERE CVE_BLOQ = 15 AND NUM_DOC = 120"))
        ' Moves the same row to 16 and 121. The checks look it up by CVE_ENC to confirm both
        ' columns changed.
        LORVAVEX.MINETRA.CoreFoundation.eBook.CLS_IDRELACIONAL.ACTUALIZAR_(16, 121, cveEnc)
        Assert.Equal(16, CInt(Db.Scalar("SELECT CVE_BLOQ FROM ID_RELACIA_BLOQUEO WHERE CVE_ENC = @e", New SqlParameter("@e", cveEnc))))
        Assert.Equal(121, CInt(Db.Scalar("SELECT NUM_DOC FROM ID_RELACIA_BLOQUEO WHERE CVE_ENC = @e", New SqlParameter("@e", cveEnc))))
    End Sub
End Class
