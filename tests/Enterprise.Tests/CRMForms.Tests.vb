Imports System.Reflection
Imports System.Windows.Forms
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.InternalBooks
Imports LORVAVEX.MINETRA.WinForms.CRM.Forms
Imports LORVAVEX.MINETRA.WinForms.eBook

''' <summary>
''' The CRM windows of 004 that the CRM menu opens: a capture form on its book, the report list.
''' </summary>
<Collection("GLOBAL.CONFIG")>
Public Class CRMFormsTests
    Implements IClassFixture(Of EBookFixture)

    ''' <summary>
    ''' Fixture shared by every test of this class; the constructor below calls its Use before each
    ''' test.
    ''' </summary>
    Private ReadOnly Db As EBookFixture

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so Db.Use() runs again before every
    ''' test.
    ''' </summary>
    Public Sub New(ByVal Fixture As EBookFixture)
        Db = Fixture
        Db.Use()
    End Sub

    ''' <summary>Raises Activated as the window system does when the form comes to the front.</summary>
    Private Shared Sub Activate(ByVal Form As Form)
        ' OnActivated is protected, so it is reached by reflection with NonPublic and Instance.
        ' DoEvents then drains the message queue so that whatever the form does on activation is
        ' in place before the test searches its controls.
        Form.GetType().GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Looks up the named property, public or not, casts it to a DevExpress BarButtonItem and
    ''' clicks it. DoEvents lets the click's handlers finish before the caller goes on.
    ''' </summary>
    Private Shared Sub Click(ByVal Owner As Object, ByVal Button As String)
        CType(Owner.GetType().GetProperty(Button, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Owner), DevExpress.XtraBars.BarButtonItem).PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub CustomerForm_CapturesTheClientsBook()
        ' Registers a book under the client book's name with two fields, Nombre then Ciudad. The
        ' HeaderFields assertion below expects that same order.
        Dim book As CLS_BookInfo = Db.CreateBook(Client.BookName, EBookFixture.Field("Nombre"), EBookFixture.Field("Ciudad"))
        Using boxes As New MessageBoxes(), form As New CustomerForm()
            form.Show()
            Activate(form)
            Dim capture As CTRL_BookCapture = Descendants(form).OfType(Of CTRL_BookCapture)().Single()
            Assert.Equal(book.Id, capture.BookId)
            Assert.Equal({"Nombre", "Ciudad"}, capture.HeaderFields.Select(Function(f) f.FieldName).ToArray())

            ' A new document is started before typing so that the Nombre editor belongs to a
            ' document the save can write.
            Click(form, "NewDocumentButton")
            ' Single throws unless exactly one header editor is bound to the field Nombre.
            capture.objDocumentUI.HeaderPanel.Controls.OfType(Of CTRL_BASE)().Single(Function(c) c.Field.FieldName = "Nombre").txtField.Text = "ACME"
            Click(form, "SaveDocumentButton")
            Assert.True(capture.SavedDocument)
            ' The header table is named LI_HDRE plus the book id, so a book with id 12 is read
            ' from LI_HDRE12. The one-element expectation means the save wrote exactly one row.
            Dim rows As DataTable = SqlHelper.ExecuteDatatable(String.Format("SELECT Nombre FROM LI_HDRE{0}", book.Id), Db.Connection)
            Assert.Equal({"ACME"}, rows.AsEnumerable().Select(Function(r) r.Field(Of String)("Nombre")).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ReportListForm_ListsTheReports()
        ' The reports are inserted before the form is shown, so the form's load can read them. The
        ' second report has no Description.
        Dim reports As New CLS_ReportDAL()
        reports.Insert(New CLS_ReportInfo With {.Name = "Clientes por ciudad", .StoredProcedure = "ClientesPorCiudad", .Description = "Clientes"})
        reports.Insert(New CLS_ReportInfo With {.Name = "Cotizaciones del mes", .StoredProcedure = "CotizacionesMes"})
        Using form As New ReportListForm()
            form.Show()
            Application.DoEvents()
            Dim grid As DataGridView = Descendants(form).OfType(Of DataGridView)().Single()
            ' Names are read from the column NOMBRE. Contains is used rather than an exact list,
            ' so other reports in the database do not fail the test.
            Dim listed = grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("NOMBRE").Value)).ToArray()
            Assert.Contains("Clientes por ciudad", listed)
            Assert.Contains("Cotizaciones del mes", listed)
            ' The position of a name in listed is also its row index, which maps the report back
            ' to its STOREDPROC cell.
            Assert.Equal("ClientesPorCiudad", grid.Rows(Array.IndexOf(listed, "Clientes por ciudad")).Cells("STOREDPROC").Value)
        End Using
    End Sub
End Class
