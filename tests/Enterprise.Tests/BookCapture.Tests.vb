Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.MINETRA.WinForms.eBook
Imports LORVAVEX.MINETRA.WinForms.eBook.Forms
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks

''' <summary>
''' Book capture (004): documents of a book made through the eBook business layer, captured in
''' BookCaptureForm on the test display; F4 helps; the process-button editor.
''' </summary>
<Collection("GLOBAL.CONFIG")>
Public Class BookCaptureTests
    Implements IClassFixture(Of EBookFixture)

    ''' <summary>
    ''' One EBookFixture instance, which xUnit creates once for the whole class and passes to every
    ''' test's constructor. Its Connection is what the tests query directly to check what the forms
    ''' stored.
    ''' </summary>
    Private ReadOnly Db As EBookFixture

    Public Sub New(ByVal Fixture As EBookFixture)
        Db = Fixture
        ' This runs before every test, because xUnit builds a new instance of the class for each
        ' test. The culture below is set on this thread, so the forms the test opens and drives on
        ' it see dd/MM/yyyy as well.
        Db.Use()
        ' The capture writes and reads dates as dd/MM/yyyy, as the program's Spanish setting does.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-MX")
    End Sub

#Region "Helpers"
    ''' <summary>A form's designer field (Friend WithEvents), as its own handlers see it.</summary>
    Private Shared Function Member(Of T)(ByVal Owner As Object, ByVal Name As String) As T
        ' The lookup uses GetProperty, not GetField, because Visual Basic exposes a WithEvents
        ' variable as a property. An unknown name gives Nothing here, so the GetValue call fails
        ' instead of returning a default.
        Return CType(Owner.GetType().GetProperty(Name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Owner), T)
    End Function

    Private Shared Sub Click(ByVal Owner As Object, ByVal Button As String)
        Member(Of DevExpress.XtraBars.BarButtonItem)(Owner, Button).PerformClick()
        ' DoEvents lets the window messages queued by the click's handlers run before the test
        ' reads the form.
        Application.DoEvents()
    End Sub

    ''' <summary>Activates a shown form as the window system does when it comes to the front.</summary>
    Private Shared Sub Activate(ByVal Form As Form)
        ' OnActivated is called by reflection so that the form's Activated handlers run. This
        ' works whether or not the window really comes to the front on the test display.
        Form.GetType().GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    Private Shared Sub PressKey(ByVal Form As Form, ByVal Key As Keys)
        ' This raises the form's own KeyDown handlers directly and does not route the key through
        ' the focused control. No DoEvents follows, so any window the handler opens is handled
        ' inside this call.
        Form.GetType().GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form, {New KeyEventArgs(Key)})
    End Sub

    Private Shared Function Editor(ByVal Capture As CTRL_BookCapture, ByVal FieldName As String) As CTRL_BASE
        ' Only direct children of HeaderPanel are searched. Single makes the test fail when a
        ' field has no editor or more than one.
        Return Capture.objDocumentUI.HeaderPanel.Controls.OfType(Of CTRL_BASE)().Single(Function(c) c.Field.FieldName = FieldName)
    End Function

    Private Function OpenCapture(ByVal Book As CLS_BookInfo, Optional ByVal DocumentNumber As Integer = 0) As BookCaptureForm
        ' BookId and DocumentNumber are set before Show so the form's load handlers already see
        ' them. The tests use 0 for a new, empty document (deleting leaves 0) and 1 to reopen the
        ' first saved document.
        Dim form As New BookCaptureForm() With {.BookId = Book.Id, .DocumentNumber = DocumentNumber}
        form.Show()
        Activate(form)
        Return form
    End Function

    Private Shared Function CaptureOf(ByVal Form As BookCaptureForm) As CTRL_BookCapture
        ' Single requires exactly one capture control anywhere in the form's control tree.
        Return Descendants(Form).OfType(Of CTRL_BookCapture)().Single()
    End Function

    Private Function HeaderRows(ByVal Book As CLS_BookInfo) As DataTable
        ' The book's header rows live in LI_HDRE followed by the book id, e.g. LI_HDRE7 for book
        ' 7. Ordering by NUM_DOC makes Rows(0) document 1.
        Return SqlHelper.ExecuteDatatable(String.Format("SELECT * FROM LI_HDRE{0} ORDER BY NUM_DOC", Book.Id), Db.Connection)
    End Function

    ''' <summary>A help over a table of the eBook database: Code and Nombre of each row.</summary>
    Private Function CreateHelp(ByVal Table As String, ParamArray Rows As String()()) As CLS_TabEstInfo
        ' A real table is created in the eBook database. Each entry of Rows is a {code, name}
        ' pair; with no pairs the table stays empty, which is what HelpWithNoRows_ChangesNothing
        ' uses.
        SqlHelper.ExecuteNonQuery(String.Format("CREATE TABLE [{0}] (Code NVARCHAR(10), Nombre NVARCHAR(50))", Table), Db.Connection)
        For Each r In Rows
            SqlHelper.ExecuteNonQuery(String.Format("INSERT INTO [{0}] (Code, Nombre) VALUES (@c, @n)", Table), Db.Connection, New SqlParameter("@c", r(0)), New SqlParameter("@n", r(1)))
        Next
        ' The explorer's title comes from Description: for table Zonas the F4 test expects "AYUDA
        ' ZONAS", the upper-cased "Ayuda Zonas".
        Dim help As New CLS_TabEstInfo With {.Description = "Ayuda " & Table, .TableName = Table, .Code = String.Empty,
                                             .Field1 = "Code", .Header1 = "Clave", .Field2 = "Nombre", .Header2 = "Nombre"}
        ' The tests read help.Id after this call, so they rely on Save to fill it in.
        Call New CLS_HELP().Save(help)
        Return help
    End Function
#End Region

    <Fact>
    Public Sub CaptureForm_SavesFindsChangesAndDeletesADocumentWithADate()
        Dim book As CLS_BookInfo = Db.CreateBook("Visitas", EBookFixture.Field("Cliente"), EBookFixture.Field("Fecha", "DATE"),
                                                 EBookFixture.Field("Producto", "txt", "D"c))
        Using boxes As New MessageBoxes(), form As BookCaptureForm = OpenCapture(book)
            Dim capture As CTRL_BookCapture = CaptureOf(form)
            ' The test expects only Cliente and Fecha among HeaderFields, so the field made with
            ' "D" is left out of the header editors.
            Assert.Equal({"Cliente", "Fecha"}, capture.HeaderFields.Select(Function(f) f.FieldName).ToArray())
            Assert.IsType(Of CTRL_FECHA)(Editor(capture, "Fecha"))

            ' The dates are typed as d/M/yyyy under es-MX: "3/5/2024" is 3 May 2024. That value is
            ' checked below as New Date(2024, 5, 3) and as the shown text "03/05/2024".
            For Each entry In {Tuple.Create("ACME", "3/5/2024"), Tuple.Create("Norte", "20/11/2024")}
                Click(form, "NewDocumentButton")
                Editor(capture, "Cliente").txtField.Text = entry.Item1
                Editor(capture, "Fecha").txtField.Text = entry.Item2
                Click(form, "SaveDocumentButton")
                Assert.True(capture.SavedDocument)
            Next
            Assert.Equal(2, boxes.Texts.Count)
            ' Each save shows one message, so two saves give two boxes. The second message names
            ' the new document's number, '2'.
            Assert.Contains("'2'", boxes.Texts(1))
            Dim rows As DataTable = HeaderRows(book)
            Assert.Equal({"ACME", "Norte"}, rows.AsEnumerable().Select(Function(r) r.Field(Of String)("Cliente")).ToArray())
            Assert.Equal(New Date(2024, 5, 3), rows.Rows(0).Field(Of Date)("Fecha"))

            ' Navigating: the navigator's first and next buttons show documents 1 and 2.
            Click(form, "NavigateRecordsButton")
            Assert.True(capture.NavigatorPanel.Visible)
            ' The navigator's buttons are plain WinForms Buttons, found by name among
            ' NavigatorPanel's controls and clicked directly.
            CType(capture.NavigatorPanel.Controls("FirstButton"), Button).PerformClick()
            Assert.Equal("ACME", Editor(capture, "Cliente").txtField.Text)
            Assert.Equal("03/05/2024", Editor(capture, "Fecha").txtField.Text)
            CType(capture.NavigatorPanel.Controls("NextButton"), Button).PerformClick()
            Assert.Equal("Norte", Editor(capture, "Cliente").txtField.Text)
            Assert.Equal(2, capture.DocumentNumber)

            ' Searching: the explorer narrowed to "acm" gives document 1.
            WhenShown(Of xEBA200022)(Sub(search)
                                         search.FindTextEdit.Text = "acm"
                                         PressKey(search, Keys.Enter)
                                     End Sub)
            Click(form, "AdvancedSearchButton")
            Assert.Equal(1, capture.DocumentNumber)
            Assert.Equal("ACME", Editor(capture, "Cliente").txtField.Text)

            ' Changing it saves over the same document.
            Editor(capture, "Cliente").txtField.Text = "ACME Sur"
            ' "4/5/2024" is 4 May 2024 under es-MX. Row 0 must change to it, and no third row may
            ' appear.
            Editor(capture, "Fecha").txtField.Text = "4/5/2024"
            Click(form, "SaveDocumentButton")
            rows = HeaderRows(book)
            Assert.Equal(2, rows.Rows.Count)
            Assert.Equal("ACME Sur", rows.Rows(0).Field(Of String)("Cliente"))
            Assert.Equal(New Date(2024, 5, 4), rows.Rows(0).Field(Of Date)("Fecha"))

            ' A date that is not one is refused: nothing is saved and no message shows.
            Editor(capture, "Fecha").txtField.Text = "31/02/2024"
            Click(form, "SaveDocumentButton")
            Assert.False(capture.SavedDocument)
            ' The stored date is still 4 May from the previous save, which shows the refused save
            ' wrote nothing.
            Assert.Equal(New Date(2024, 5, 4), HeaderRows(book).Rows(0).Field(Of Date)("Fecha"))

            ' Deleting removes it from the book and leaves a new, empty document.
            CType(capture.NavigatorPanel.Controls("FirstButton"), Button).PerformClick()
            Click(form, "DeleteDocumentButton")
            Assert.Equal({"Norte"}, HeaderRows(book).AsEnumerable().Select(Function(r) r.Field(Of String)("Cliente")).ToArray())
            Assert.Equal(0, capture.DocumentNumber)
            Assert.Equal(String.Empty, Editor(capture, "Cliente").txtField.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DateField_AcceptsDatesAndEmpty_RefusesOtherText_AndKeepsTimesForHourFields()
        Using host As New Form()
            Dim dateField As New CTRL_FECHA(New CLS_Template_Fields With {.Id = 1, .FieldName = "Fecha", .FieldType = "DATE"})
            Dim hourField As New CTRL_FECHA(New CLS_Template_Fields With {.Id = 2, .FieldName = "Hora", .FieldType = "DATE", .HourType = True})
            host.Controls.AddRange({dateField, hourField})
            host.Show()
            Application.DoEvents()

            ' Under es-MX "5/3/2024" means 5 March. It is rewritten as "05/03/2024" and the picker
            ' holds 2024-03-05.
            dateField.txtField.Text = "5/3/2024"
            Assert.True(dateField.ValidateField())
            Assert.Equal("05/03/2024", dateField.txtField.Text)
            Assert.Equal(New Date(2024, 3, 5), dateField.dtpField.Value.Date)
            dateField.txtField.Text = ""
            Assert.True(dateField.ValidateField())
            ' "31/02/2024" has the shape of a date but names no real day, so it is refused just
            ' like plain text. Each refusal must also set an error text on the editor.
            For Each bad In {"mañana", "31/02/2024"}
                dateField.txtField.Text = bad
                Assert.False(dateField.ValidateField())
                Assert.NotEqual(String.Empty, dateField.txtField.ErrorText)
            Next

            ' The hour field hides its text box but still validates the text set on it.
            Assert.False(hourField.txtField.Visible)
            hourField.txtField.Text = "14:30"
            Assert.True(hourField.ValidateField())
            ' The expected text is 14:30 formatted with the current culture's short time pattern,
            ' so the check does not depend on that pattern.
            Assert.Equal(New Date(1, 1, 1, 14, 30, 0).ToShortTimeString, hourField.txtField.Text)

            ' A date field whose default is NOW starts on today's date; clearing it brings that back.
            Dim today As New CTRL_FECHA(New CLS_Template_Fields With {.Id = 3, .FieldName = "Alta", .FieldType = "DATE", .DefaultValue = "NOW"})
            host.Controls.Add(today)
            Application.DoEvents()
            today.ClearControl()
            Assert.Equal(Now.ToShortDateString, today.txtField.Text)
        End Using
    End Sub

    <Fact>
    Public Sub F4OnAFieldWithAHelp_FillsItFromTheHelpTable()
        Dim help As CLS_TabEstInfo = CreateHelp("Zonas", {"N1", "Zona Norte"}, {"S1", "Zona Sur"})
        Dim zona As CLS_Template_Fields = EBookFixture.Field("Zona")
        zona.HelpId = help.Id
        Dim book As CLS_BookInfo = Db.CreateBook("Rutas", zona, EBookFixture.Field("Chofer"))
        Using boxes As New MessageBoxes(), form As BookCaptureForm = OpenCapture(book)
            Dim capture As CTRL_BookCapture = CaptureOf(form)
            Dim field As CTRL_BASE = Editor(capture, "Zona")
            field.txtField.Focus()
            ' Focusing the Zona editor first is what makes F4 below open the help of this field.
            Application.DoEvents()
            Dim listed As New List(Of String)
            WhenShown(Of xEBA200022)(Sub(explorer)
                                         listed.Add(explorer.Text)
                                         explorer.FindTextEdit.Text = "sur"
                                         PressKey(explorer, Keys.Enter)
                                     End Sub)
            PressKey(form, Keys.F4)
            ' The explorer must open exactly once, titled by the help's Description in upper case.
            Assert.Equal({"AYUDA ZONAS"}, listed)
            Assert.Equal("S1", field.txtField.Text)
            ' Both Text and Tag get the Code of the chosen row ("S1"), not its Nombre "Zona Sur".
            ' The saved column then holds that code.
            Assert.Equal("S1", field.txtField.Tag)

            Click(form, "SaveDocumentButton")
            Assert.Equal("S1", HeaderRows(book).Rows(0).Field(Of String)("Zona"))
        End Using
    End Sub

    <Fact>
    Public Sub F4OnAHelpOverAnotherBook_StoresTheHelpsKey()
        Dim suppliers As CLS_BookInfo = Db.CreateBook("Proveedores", EBookFixture.Field("Clave"), EBookFixture.Field("Nombre"))
        For Each supplier In {({"P01", "Aceros Sur"}), ({"P02", "Vidrios Mar"})}
            ' The supplier rows are written straight into the Proveedores book's header table,
            ' with its BookId column set to the book's id. This gives the help below two rows to
            ' list.
            SqlHelper.ExecuteNonQuery(String.Format("INSERT INTO LI_HDRE{0} (Clave, Nombre, BookId) VALUES (@c, @n, {0})", suppliers.Id), Db.Connection, New SqlParameter("@c", supplier(0)), New SqlParameter("@n", supplier(1)))
        Next
        ' This help points at another book's header table instead of a table made by CreateHelp.
        ' Field1 Clave is the column whose value F4 stores.
        Dim help As New CLS_TabEstInfo With {.Description = "Proveedores", .TableName = "LI_HDRE" & suppliers.Id, .Code = String.Empty,
                                             .Field1 = "Clave", .Header1 = "Clave", .Field2 = "Nombre", .Header2 = "Nombre"}
        Call New CLS_HELP().Save(help)
        Dim proveedor As CLS_Template_Fields = EBookFixture.Field("Proveedor")
        proveedor.HelpId = help.Id
        Using boxes As New MessageBoxes(), form As BookCaptureForm = OpenCapture(Db.CreateBook("Compras", proveedor))
            Dim field As CTRL_BASE = Editor(CaptureOf(form), "Proveedor")
            field.txtField.Focus()
            Application.DoEvents()
            WhenShown(Of xEBA200022)(Sub(explorer)
                                         explorer.FindTextEdit.Text = "vidrios"
                                         PressKey(explorer, Keys.Enter)
                                     End Sub)
            PressKey(form, Keys.F4)
            ' The filter "vidrios" leaves only Vidrios Mar, so its key P02 is stored.
            Assert.Equal("P02", field.txtField.Text)
        End Using
    End Sub

    <Fact>
    Public Sub F4OnAMultipleChoiceField_OpensTheMultipleHelpOnTheShownDocument()
        Dim help As CLS_TabEstInfo = CreateHelp("Colores", {"R", "Rojo"}, {"V", "Verde"}, {"A", "Azul"})
        Dim colores As CLS_Template_Fields = EBookFixture.Field("Colores")
        colores.HelpId = help.Id
        colores.Multiple = True
        Dim book As CLS_BookInfo = Db.CreateBook("Autos", colores, EBookFixture.Field("Modelo"))
        Using boxes As New MessageBoxes(), form As BookCaptureForm = OpenCapture(book)
            Dim capture As CTRL_BookCapture = CaptureOf(form)
            Editor(capture, "Modelo").txtField.Text = "Sedan"
            ' The document is saved first so the multiple help opens on a numbered document. The
            ' test expects NumDoc 1.
            Click(form, "SaveDocumentButton")
            Dim field As CTRL_BASE = Editor(capture, "Colores")
            field.txtField.Focus()
            Application.DoEvents()
            Dim documents As New List(Of Integer)
            WhenShown(Of frm_AyudaMultiple)(Sub(choice)
                                                documents.Add(choice.NumDoc)
                                                choice.ChoiceList.SetItemChecked(0, True)
                                                ' Checking rows 0 and 2 (Rojo and Azul) gives the
                                                ' codes joined in row order with a comma, "R,A".
                                                ' That value goes to both Tag and Text.
                                                choice.ChoiceList.SetItemChecked(2, True)
                                                choice.Close()
                                            End Sub)
            PressKey(form, Keys.F4)
            Assert.Equal({1}, documents)
            Assert.Equal({"R,A", "R,A"}, {field.txtField.Tag, field.txtField.Text})
            Click(form, "SaveDocumentButton")
            Assert.Equal("R,A", HeaderRows(book).Rows(0).Field(Of String)("Colores"))
            ' Two boxes appear, one for each of the two saves.
            Assert.Equal(2, boxes.Texts.Count)
        End Using

        ' Reopened, the document shows the choice, and its help comes checked as it was saved.
        Using boxes As New MessageBoxes(), form As BookCaptureForm = OpenCapture(book, 1)
            Dim field As CTRL_BASE = Editor(CaptureOf(form), "Colores")
            Assert.Equal("R,A", field.txtField.Text)
            field.txtField.Focus()
            Application.DoEvents()
            Dim checkedRows As Integer() = Nothing
            WhenShown(Of frm_AyudaMultiple)(Sub(choice)
                                                checkedRows = choice.ChoiceList.CheckedIndices.Cast(Of Integer)().ToArray()
                                                choice.Close()
                                            End Sub)
            PressKey(form, Keys.F4)
            ' The saved "R,A" comes back as checked rows 0 and 2 of the list.
            Assert.Equal({0, 2}, checkedRows)
        End Using
    End Sub

    <Fact>
    Public Sub HelpWithNoRows_ChangesNothing()
        Dim help As CLS_TabEstInfo = CreateHelp("Vacia")
        Dim target As New TextBox() With {.Text = "X1", .Tag = "X1"}

        ' The multiple-choice help opens no window for an empty table.
        Dim multiple As New CLS_PERFORMHELP(target, help, True, String.Empty, 0)
        multiple.PerformHelp()
        Assert.Null(multiple.MultipleHelp)
        Assert.Equal("X1", target.Tag)

        ' The single-choice explorer opens empty; accepting it chooses nothing.
        Dim rows As Integer = -1
        WhenShown(Of xEBA200022)(Sub(explorer)
                                     rows = explorer.AFGVGrid.RowCount
                                     PressKey(explorer, Keys.Enter)
                                     ' The explorer is closed if Enter left it open, so that
                                     ' PerformHelp returns.
                                     If explorer.Visible Then explorer.Close()
                                 End Sub)
        Call New CLS_PERFORMHELP(target, help, False, String.Empty, 0).PerformHelp()
        Assert.Equal(0, rows)
        Assert.Equal("X1", target.Text)
        Assert.Equal("X1", target.Tag)
    End Sub

    <Fact>
    Public Sub ProcessInfoForm_EditsAProcessButtonAndSavesIt()
        Dim info As New CLS_ButtonInfo With {.ProgramName = "Integrador", .ProgramSectionName = "IntegradorPrincipal", .Prompt = "Recalcular"}
        Using boxes As New MessageBoxes(), form As New ProcessInfoRibbonForm() With {.ProcessInfo = info}
            form.Show()
            Activate(form)
            Assert.Equal("#1296872498", form.Text)
            Dim config As CTRL_ButtonConfig = Member(Of CTRL_ButtonConfig)(form, "DefaultCtrl_ButtonConfig1")
            ' Find with True searches all nested controls; Single makes the test fail unless
            ' exactly one control has that name.
            Assert.Equal("Recalcular", config.Controls.Find("Prompt", True).Single().Text)
            config.Controls.Find("Description", True).Single().Text = "Recalcula los saldos"
            config.Controls.Find("StoredProcedure", True).Single().Text = "sp_Saldos"
            CType(config.Controls.Find("ProcessType", True).Single(), ComboBox).SelectedItem = "StoredProcedure"
            Click(form, "bBtnGeneralExit")
            ' Exit must close the form with OK and show exactly one message, the save-successful
            ' text.
            Assert.Equal(DialogResult.OK, form.DialogResult)
            Assert.Single(boxes.Texts)
            Assert.Contains(TextMessage.SAVE_RECORD_SUCCESSFUL, boxes.Texts(0))
        End Using
        ' info.Id is read after the form has closed, so the test relies on the form's save to fill
        ' it in on the same object.
        Dim stored As CLS_ButtonInfo = New CLS_Button().GetEntityObject(info.Id)
        Assert.Equal("Recalcula los saldos", stored.Description)
        Assert.Equal("sp_Saldos", stored.StoredProcedure)
        Assert.Equal(CLS_ButtonInfo.eType.StoredProcedure, stored.ProcessType)
    End Sub

    <Fact>
    Public Sub OptionalProcess_RunsOnTheShownDocument_AndOnlyTheButtonsTheBookNamesShow()
        Dim book As CLS_BookInfo = Db.CreateBook("Entregas", EBookFixture.Field("Cliente"), EBookFixture.Field("Estado"))
        ' The procedure closes a delivery only when both NUM_DOC and Cliente match. This way it
        ' can pass only if the process receives both values of the shown document.
        Db.Scalar(String.Format("CREATE PROCEDURE CerrarEntrega @NUM_DOC INT, @Cliente NVARCHAR(100) AS UPDATE LI_HDRE{0} SET Estado = 'Cerrada' WHERE NUM_DOC = @NUM_DOC AND Cliente = @Cliente", book.Id))
        book.OptionalProcess = "CerrarEntrega"
        ' The names in OptionalParameters are taken as the values the process is called with, here
        ' the shown document's NUM_DOC and Cliente.
        book.OptionalParameters = "NUM_DOC; Cliente"
        Call New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_Book().Save(book)
        ' A button counts as shown only when its Visibility is Always.
        Dim shown As Func(Of Form, String, Boolean) = Function(f, b) Member(Of DevExpress.XtraBars.BarButtonItem)(f, b).Visibility = DevExpress.XtraBars.BarItemVisibility.Always

        Using boxes As New MessageBoxes(), form As BookCaptureForm = OpenCapture(book)
            Dim capture As CTRL_BookCapture = CaptureOf(form)
            ' With only OptionalProcess set, the test expects just its button to show, and the
            ' reports, tasks, notes and signing buttons to stay hidden.
            Assert.Equal({True, False, False, False, False}, {"OptionalProcessButton", "ReportsButton", "TaskListButton", "NotesButton", "SignDocumentButton"}.Select(Function(b) shown(form, b)).ToArray())
            For Each cliente In {"ACME", "Norte"}
                Click(form, "NewDocumentButton")
                Editor(capture, "Cliente").txtField.Text = cliente
                Editor(capture, "Estado").txtField.Text = "Abierta"
                Click(form, "SaveDocumentButton")
            Next
            ' The process runs on the shown document (2, Norte) and the capture shows what it left.
            Click(form, "OptionalProcessButton")
            ' Rows are ordered by NUM_DOC: document 1 (ACME) keeps Abierta and document 2 (Norte),
            ' the shown one, becomes Cerrada.
            Assert.Equal({"Abierta", "Cerrada"}, HeaderRows(book).AsEnumerable().Select(Function(r) r.Field(Of String)("Estado")).ToArray())
            Assert.Equal("Cerrada", Editor(capture, "Estado").txtField.Text)
        End Using

        book.OptionalProcess = String.Empty
        book.Report1 = "Entregas del mes"
        book.TaskList2 = 3
        Call New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_Book().Save(book)
        Using form As BookCaptureForm = OpenCapture(book, 1)
            ' With OptionalProcess empty its button hides, while Report1 and TaskList2 being set
            ' shows the reports and task-list buttons.
            Assert.Equal({False, True, True}, {"OptionalProcessButton", "ReportsButton", "TaskListButton"}.Select(Function(b) shown(form, b)).ToArray())
        End Using
    End Sub
End Class
