Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.InternalBooks
Imports LORVAVEX.MINETRA.WinForms.eBook
Imports LORVAVEX.MINETRA.WinForms.eBook.Forms

''' <summary>
''' Menu elements (004 CLS_eBookElement) run on an eBook database of the SQL stand-in: a book
''' element opens the capture window on its book, a procedure element runs its stored procedure.
''' </summary>
<Collection("GLOBAL.CONFIG")>
Public Class EBookElementTests
    Implements IClassFixture(Of EBookFixture)

    Private ReadOnly Db As EBookFixture

    Public Sub New(ByVal Fixture As EBookFixture)
        Db = Fixture
        Db.Use()
        ' The constructor runs before every test, so each one starts with es-MX formatting on this
        ' thread.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-MX")
    End Sub

    <Fact>
    Public Sub BookElement_OpensTheCaptureOnTheBook_NarrowedToTheFilteredDocument()
        Dim book As CLS_BookInfo = Db.CreateBook("Clientes", EBookFixture.Field("Nombre"))
        For Each name In {"ACME", "Norte"}
            ' Two header rows, so "Norte", inserted second, is document 2.
            SqlHelper.ExecuteNonQuery(String.Format("INSERT INTO LI_HDRE{0} (Nombre, BookId) VALUES (@n, {0})", book.Id), Db.Connection, New SqlParameter("@n", name))
        Next

        Dim seen As New List(Of String)
        WhenShown(Function(f) TypeOf f Is BookForm,
                  Sub(f)
                      ' The window loads its book when it comes to the front.
                      f.GetType().GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
                      ' Exactly one capture control is expected inside the form.
                      Dim capture As CTRL_BookCapture = Descendants(f).OfType(Of CTRL_BookCapture)().Single()
                      ' Records the book, document number, single-document flag and the text shown
                      ' in the "Nombre" header field.
                      seen.Add(String.Format("{0}:{1}:{2}:{3}", capture.BookId, capture.DocumentNumber, capture.OnlyOneDocument,
                                             capture.objDocumentUI.HeaderPanel.Controls.OfType(Of CTRL_BASE)().Single(Function(c) c.Field.FieldName = "Nombre").txtField.Text))
                      f.Close()
                  End Sub)
        Dim element As New CLS_eBookElement
        ' The filter value 2 is passed under c_ACTIONDOCFILTER. The capture must open on document
        ' 2 alone and show "Norte".
        Assert.True(element.ExecuteBook(book.Id, New Hashtable From {{LORVAVEX.EVRERA.GLOBAL.c_ACTIONDOCFILTER, 2}}))
        Assert.Equal({String.Format("{0}:2:True:Norte", book.Id)}, seen)
    End Sub

    <Fact>
    Public Sub ProcedureElement_RunsItsStoredProcedureWithItsParameters()
        SqlHelper.ExecuteNonQuery("CREATE TABLE Cierres (Mes INT, Nota NVARCHAR(50))", Db.Connection)
        ' The table and procedure are created directly in the fixture database.
        SqlHelper.ExecuteNonQuery("CREATE PROCEDURE sp_Cierre @Mes INT, @Nota NVARCHAR(50) AS INSERT INTO Cierres (Mes, Nota) VALUES (@Mes, @Nota)", Db.Connection)
        Dim procedure As New CLS_ProceduresDbInfo With {.Code = "CIERRE", .Name = "sp_Cierre", .Description = "Cierre de mes", .StoredProcedure = "sp_Cierre"}
        ' Insert returns the new id, which the parameters below refer to.
        procedure.Id = New CLS_ProceduresDbDAL().Insert(procedure)
        Dim parameters As New CLS_ProgramParametersDAL()
        ' "Mes" is mandatory with default "1"; "Nota" defaults to "normal".
        parameters.Insert(New CLS_ProgramParametersInfo With {.ProcedureId = procedure.Id, .Name = "Mes", .Description = "Mes", .DefaultValue = "1", .Mandatory = True})
        parameters.Insert(New CLS_ProgramParametersInfo With {.ProcedureId = procedure.Id, .Name = "Nota", .Description = "Nota", .DefaultValue = "normal"})

        ' PARAM02 answers the second parameter; the first keeps its default. The window shows both and runs them.
        Dim shown As New List(Of String)
        WhenShown(Function(f) TypeOf f Is xEBD190010,
                  Sub(f)
                      ' Captures each text box's name and value before the run.
                      shown.AddRange(Descendants(f).OfType(Of TextBox)().Select(Function(t) t.Name & "=" & t.Text))
                      ' Pressing Run executes the procedure with the shown values.
                      CType(f, xEBD190010).RunButton.PerformClick()
                  End Sub)
        Assert.True(New CLS_eBookElement().ExecuteProcedure(procedure.Id, New Hashtable From {{"PARAM02", "anual"}}))
        Assert.Equal({"Mes=1", "Nota=anual"}, shown)
        Dim rows As DataTable = SqlHelper.ExecuteDatatable("SELECT Mes, Nota FROM Cierres", Db.Connection)
        ' Exactly one row must result, holding the default month and the value passed in:
        ' "1:anual".
        Assert.Equal({"1:anual"}, rows.AsEnumerable().Select(Function(r) r(0).ToString() & ":" & r(1).ToString()).ToArray())
    End Sub
End Class
