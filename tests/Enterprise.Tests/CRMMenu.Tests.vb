Imports System.Windows.Forms
Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.CRM.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.MINETRA.WinForms.CRM
Imports LORVAVEX.MINETRA.WinForms.CRM.Forms
Imports LORVAVEX.MINETRA.WinForms.eBook.Forms

''' <summary>
''' The CRM menu of 004 (CRM.MenuOptions) as the program uses it: each option key opens its window
''' in the MDI window given, a new version of the CRM builds its books, and the client editor that
''' the licence code picks saves a client that the summary then shows.
''' </summary>
<Collection("GLOBAL.CONFIG")>
Public Class CRMMenuTests
    Implements IClassFixture(Of EBookFixture)

    ''' <summary>
    ''' Fixture shared by every test of the class; Use runs in the constructor before each test.
    ''' </summary>
    Private ReadOnly Db As EBookFixture

    Public Sub New(ByVal Fixture As EBookFixture)
        Db = Fixture
        Db.Use()
    End Sub

    ''' <summary>The id of the book of that name, registered (with one field, Nota) when missing.</summary>
    Private Function Book(ByVal Name As String) As Integer
        ' A GetId of 0 or less counts as missing and registers the book, so the helper can be
        ' called again for the same name. For example, a first call creates the book and a later
        ' call returns the same id.
        Dim id As Integer = New CLS_Book().GetId(Name)
        Return If(id > 0, id, Db.CreateBook(Name, EBookFixture.Field("Nota")).Id)
    End Function

    ''' <summary>Runs the option of Key in the MDI window Parent; the window it opened there, Nothing when none.</summary>
    Private Shared Function Perform(ByVal Parent As Form, ByVal Key As String, ParamArray Parameters As String()) As Form
        ' The key goes to OptionKeys, and ParentForm is the MDI window the option opens into.
        ' Parameters are appended to ParameterList before the option runs.
        Dim menu As New MenuOptions With {.OptionKeys = Key, .ParentForm = Parent}
        menu.ParameterList.AddRange(Parameters)
        menu.PerformOption()
        Application.DoEvents()
        ' SingleOrDefault throws if more than one MDI child is open. Each window returned here
        ' must therefore be closed before the next call, which the tests do with Using.
        Return Parent.MdiChildren.SingleOrDefault()
    End Function

    Private Shared Function Find(Of T As Control)(ByVal Parent As Control, ByVal Name As String) As T
        ' Searches all descendants by control name. Single throws unless exactly one control has
        ' that name.
        Return CType(Parent.Controls.Find(Name, True).Single(), T)
    End Function

    ''' <summary>What went wrong in an Act of WhenShown (its window is then closed).</summary>
    Private ReadOnly Failures As New List(Of String)

    ''' <summary>Runs Act on the first window that Test picks once the modal loop shows it.</summary>
    Private Sub WhenShown(ByVal Test As Func(Of Form, Boolean), ByVal Act As Action(Of Form))
        ' A WinForms Timer ticks on the UI thread, including inside a modal loop. That lets Act
        ' reach a window while the calling test is blocked in ShowDialog. It polls every 50 ms
        ' until Test accepts a visible form.
        Dim timer As New Timer() With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim form As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso Test(f))
                                   If form Is Nothing Then Return
                                   ' The timer is stopped and disposed before Act, so Act runs
                                   ' only once.
                                   timer.Stop()
                                   timer.Dispose()
                                   Try
                                       Act(form)
                                   Catch ex As Exception
                                       ' Closing the form after a failure ends the modal call, so
                                       ' the test goes on instead of hanging. The recorded text is
                                       ' checked at the end of the client editor test.
                                       Failures.Add(ex.ToString())
                                       form.Close()
                                   End Try
                               End Sub
        timer.Start()
    End Sub

    <Fact>
    Public Sub EachOptionKey_OpensItsWindow_AndAnUnknownKeySaysSo()
        Dim crmConfig As Integer = Book(LORVAVEX.MINETRA.CoreFoundation.CRM.EntityObjects.CLS_GeneralConfigInfo.BookName)
        Dim frontConfig As Integer = Book(LORVAVEX.MINETRA.CoreFoundation.Front.EntityObjects.CLS_GeneralConfigInfo.BookName)
        ' The draft row is inserted and then deleted, so the one CRM configuration row is not the
        ' first row inserted. Later the two users' books are expected to open different document
        ' numbers, 2 for CRM and 1 for Front.
        SqlHelper.ExecuteNonQuery(String.Format("INSERT INTO LI_HDRE{0} (Nota) VALUES ('borrador')", crmConfig), Db.Connection)
        SqlHelper.ExecuteNonQuery(String.Format("INSERT INTO LI_HDRE{0} (Nota) VALUES ('CRM')", crmConfig), Db.Connection)
        SqlHelper.ExecuteNonQuery(String.Format("DELETE FROM LI_HDRE{0} WHERE Nota = 'borrador'", crmConfig), Db.Connection)
        SqlHelper.ExecuteNonQuery(String.Format("INSERT INTO LI_HDRE{0} (Nota) VALUES ('Front')", frontConfig), Db.Connection)
        ' Maps each option key to the form type it must open. The key " confopcionescrm " has
        ' spaces and lower case, and the test still expects a CompanyForm.
        Dim windows As New Dictionary(Of String, Type) From {
            {" confopcionescrm ", GetType(CompanyForm)}, {"PARAMETROSCRM", GetType(IntegratorConfigForm)}, {"CONFIGURACIONGENERAL", GetType(BookViewForm)},
            {"MANUALESCRM", GetType(ContactForm)}, {"TDRCRM", GetType(ProposalForm)}, {"PROPUESTAS", GetType(ActivityForm)},
            {"COTIZACIONES", GetType(TaskForm)}, {"API", GetType(CampaignForm)}, {"ASESSORIAS", GetType(OpportunityForm)},
            {"CLIENTES", GetType(CustomerForm)}, {"OFERTAS", GetType(QuoteForm)}, {"REPORTES", GetType(ReportForm)},
            {"LISTADOREPORTES", GetType(ReportListForm)}, {"DETALLEREPORTES", GetType(ReportDetailForm)}}
        ' Maps option keys that open a BookForm to the name of the book it must show.
        Dim books As New Dictionary(Of String, String) From {
            {"DETALLEGENERAL", "DetalleGeneral"}, {"CONFIGEBCR", "ConfiguracionEBCRHelper"}, {"ESTRUCTURAPLIEGOS", "EstructuraPliegos"},
            {"ENTREGABLES", "CP160000"}, {"CONVENIOSMICRO", "ConveniosMicroregionales_v1"}, {"CONFIGCRMUSUARIO", "ConfiguracionCrmUsuariosHelper"},
            {"TAREASUSUARIO", "TareasCrmUsuariosHelper"}}
        ' Every book the options open is registered first, so no option fails for lack of its
        ' book.
        For Each name As String In {"eCompany", "eProposal", "eActivity", "eTask", "eCampaign", "eOpportunity", "eQuote"}.Concat(books.Values)
            Book(name)
        Next

        ' MessageBoxes answers each message box with Yes and records its text in Texts, which the
        ' assertions below count.
        Using ui As New MessageBoxes(DialogResult.Yes), parent As New Form With {.IsMdiContainer = True}
            parent.Show()
            ' A new version of the CRM (answered Yes): the progress window shows while the CRM's books are built, and closes after.
            Assert.Null(Perform(parent, "NUEVAVERSIONCRM"))
            Assert.Empty(Application.OpenForms.OfType(Of xFrmProgress)())
            Assert.Contains("CRM", CLS_AppExtAssemblyBookConfig.GetInstalledAssemblies([GLOBAL].CONFIG))
            Assert.True(New CLS_Book().GetId(Client.BookName) > 0)
            Assert.True(New CLS_Book().GetId(CLS_CRM.ContactsBookName) > 0)

            Dim said As New List(Of String)
            For Each key As String In windows.Keys
                ' Only the messages raised by this key are taken, with the key as a prefix, so a
                ' failure message names the option that spoke.
                Dim before As Integer = ui.Texts.Count
                ' Every option gets the parameter "7". PARAMETROSCRM is expected to pass it on as
                ' idConfiguracion.
                Using window As Form = Perform(parent, key, "7")
                    said.AddRange(ui.Texts.Skip(before).Select(Function(m) key & ": " & m))
                    Assert.IsType(windows(key), window)
                    If key = "PARAMETROSCRM" Then Assert.Equal(7, CType(window, IntegratorConfigForm).idConfiguracion)
                End Using
                ' Processes the closing of the disposed window before the next Perform, whose
                ' SingleOrDefault must see no leftover child.
                Application.DoEvents()
            Next
            For Each key As String In books.Keys
                Dim before As Integer = ui.Texts.Count
                ' Assert.IsType returns the window already cast to BookForm.
                Using window As BookForm = Assert.IsType(Of BookForm)(Perform(parent, key))
                    said.AddRange(ui.Texts.Skip(before).Select(Function(m) key & ": " & m))
                    Assert.Equal(Book(books(key)), window.BookId)
                    ' The users' books open on the one document of the general configuration (CRM, Front).
                    If key = "CONFIGCRMUSUARIO" OrElse key = "TAREASUSUARIO" Then
                        Assert.True(window.OnlyOneDocument)
                        Assert.Equal(If(key = "CONFIGCRMUSUARIO", 2, 1), window.DocumentNumber)
                    End If
                End Using
                Application.DoEvents()
            Next
            ' Neither SEGUIMIENTO nor NOEXISTE opens a window.
            Assert.Null(Perform(parent, "SEGUIMIENTO"))
            Assert.Null(Perform(parent, "NOEXISTE"))

            ' None of the window keys may have shown a message. The message lists them with their
            ' keys if any did.
            Assert.True(said.Count = 0, String.Join(" | ", said))
            ' Exactly three texts in all. Two come from the new version (the question and the
            ' success), and one is the unavailable-option message from the two keys that open
            ' nothing.
            Assert.Equal(3, ui.Texts.Count)
            Assert.Contains("crear una nueva versión", ui.Texts(0))
            Assert.Contains("ha sido creada satisfactoriamente", ui.Texts(1))
            Assert.Contains("Opción de menú no disponible.", ui.Texts(2))
        End Using
    End Sub

    <Fact>
    Public Sub ClientEditor_OffersTheProjectsCountries_SavesAClient_AndTheClientsWindowAndTheSummaryShowIt()
        ' Builds the CRM books, and their tables, before the rows below are inserted.
        Call New CLS_CRM().ExecuteAssemblyBookStructure()
        ' The project's countries and states, which the eClient book's helps list.
        SqlHelper.ExecuteNonQuery("INSERT INTO eCountry (Name) VALUES ('México'); INSERT INTO eCountry (Name) VALUES ('Chile'); INSERT INTO eState (Name, CountryId) VALUES ('Santiago', 2)", Db.Connection)
        ' and its sales executives, which the help of the book's cuentaContable lists.
        SqlHelper.ExecuteNonQuery("INSERT INTO eEjecutivoVentas (CveEjecutivo, Nombre) VALUES ('E01', 'Ana Ruiz'); INSERT INTO eEjecutivoVentas (CveEjecutivo, Nombre) VALUES ('E02', 'Luis Soto')", Db.Connection)

        Using ui As New MessageBoxes()
            ' With this licence code the editor is expected to be a ClientEditForm, as the last
            ' test checks.
            [GLOBAL].CONFIG.LicenseCode = "328"
            ' Registered before the blocking call, so it runs inside the editor's modal loop.
            WhenShown(Function(f) TypeOf f Is ClientEditForm,
                      Sub(f)
                          Find(Of TextBox)(f, "ClaveTextBox").Text = "C-001"
                          Find(Of TextBox)(f, "RazonSocialTextBox").Text = "Aceros del Norte SA"
                          Find(Of TextBox)(f, "NombreComercialTextBox").Text = "Aceros del Norte"
                          Find(Of TextBox)(f, "RFCTextBox").Text = "ANO010101AAA"
                          ' Index 1 picks the second country, Chile (id 2), and index 0 its one
                          ' state, Santiago. Index 1 of the executives is Luis Soto. The saved
                          ' client is then expected to hold IdPais 2 and IdEstado 1.
                          Find(Of ComboBox)(f, "CountryComboBox").SelectedIndex = 1
                          Find(Of ComboBox)(f, "StateComboBox").SelectedIndex = 0
                          Find(Of ComboBox)(f, "ExecutiveComboBox").SelectedIndex = 1
                          Find(Of Button)(f, "SaveButton").PerformClick()
                          ' If the save did not close the dialog, closing it here lets the call
                          ' return. The assertion then reports the wrong result instead of
                          ' blocking.
                          If f.DialogResult = DialogResult.None Then f.Close()
                      End Sub)
            ' Id 0 opens the editor on a new client.
            Assert.Equal(DialogResult.OK, MenuOptions.PerformClientEditForm(0))
            Dim saved As CLS_ClientInfo = New Client().FindBy(New CLS_ClientInfo With {.Clave = "C-001"}).Single()
            Assert.Equal("Aceros del Norte SA", saved.RazonSocial)
            Assert.Equal("ANO010101AAA", saved.RFC)
            Assert.Equal({2, 1}, {saved.IdPais, saved.IdEstado})

            ' The editor opens on a saved client with its values and saves it in place.
            Dim country As String = Nothing, executive As String = Nothing
            ' Reads the combo texts as the editor loads a saved client, then changes only the
            ' phone.
            WhenShown(Function(f) TypeOf f Is ClientEditForm,
                      Sub(f)
                          country = Find(Of ComboBox)(f, "CountryComboBox").Text
                          executive = Find(Of ComboBox)(f, "ExecutiveComboBox").Text
                          Find(Of TextBox)(f, "TelefonoTextBox").Text = "8112345678"
                          Find(Of Button)(f, "SaveButton").PerformClick()
                          If f.DialogResult = DialogResult.None Then f.Close()
                      End Sub)
            Assert.Equal(DialogResult.OK, MenuOptions.PerformClientEditForm(saved.Id))
            Assert.Equal({"Chile", "Luis Soto"}, {country, executive})
            Assert.Equal("8112345678", New Client().GetClient(CLng(saved.Id)).Telefono)
            ' A single client after the second save shows that the edit updated the row in place
            ' and added none.
            Assert.Single(New Client().GetClients())

            ' The clients window (CLIENTES) shows the client under the book's own fields.
            Using clients As New CustomerForm() With {.DocumentNumber = saved.Id}
                clients.Show()
                ' Activation is raised by reflection, as OnActivated is protected, and DoEvents
                ' lets it load the document.
                clients.GetType().GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(clients, {EventArgs.Empty})
                Application.DoEvents()
                Dim editors = Descendants(clients).OfType(Of LORVAVEX.MINETRA.WinForms.eBook.CTRL_BASE)().ToList()
                ' cuentaContable holds the executive's key, E02, not the name shown in the
                ' editor's combo.
                Assert.Equal({"C-001", "Aceros del Norte SA", "Aceros del Norte", "ANO010101AAA", "E02"},
                             {"Code", "Name", "ComercialName", "FTO_RFC", "cuentaContable"}.Select(Function(n) editors.First(Function(c) c.Field.FieldName = n).txtField.Text).ToArray())
                ' F4 on its Cuenta Contable, emptied, lists the project's sales executives.
                Dim listed As New List(Of String)
                ' The window of type xEBA200022 is read during its modal loop, and each row's
                ' Nombre is collected from its AFGVGrid.
                WhenShown(Function(f) TypeOf f Is xEBA200022,
                          Sub(f)
                              Dim view = CType(f, xEBA200022).AFGVGrid
                              For h = 0 To view.RowCount - 1 : listed.Add(CStr(view.GetRowCellValue(h, "Nombre"))) : Next
                              f.Close()
                          End Sub)
                ' Only a cuentaContable editor with a help attached (HelpId > 0) is used.
                Dim account = editors.First(Function(c) c.Field.FieldName = "cuentaContable" AndAlso c.Field.HelpId > 0).txtField
                account.Text = String.Empty
                ' The field gets focus so that the form's key handling applies F4 to it. OnKeyDown
                ' is protected and is raised by reflection.
                account.Focus()
                clients.GetType().GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(clients, {New KeyEventArgs(Keys.F4)})
                Assert.Equal({"Ana Ruiz", "Luis Soto"}, listed)
            End Using

            ' This licence code is expected to open the summary window instead of the editor.
            [GLOBAL].CONFIG.LicenseCode = "57960"
            Dim shown As New Dictionary(Of String, String)
            WhenShown(Function(f) TypeOf f Is ClientSummaryForm,
                      Sub(f)
                          For Each row As DataGridViewRow In Find(Of DataGridView)(f, "SummaryGrid").Rows
                              ' Field names become keys and their values the entries. A repeated
                              ' name keeps its last value.
                              shown(CStr(row.Cells("Campo").Value)) = CStr(row.Cells("Valor").Value)
                          Next
                          f.Close()
                      End Sub)
            MenuOptions.PerformClientEditForm(saved.Id)
            Assert.Equal("C-001", shown("Clave"))
            Assert.Equal("Aceros del Norte SA", shown("Razón social"))
            Assert.Equal("ANO010101AAA", shown("RFC"))
            Assert.Equal("8112345678", shown("Teléfono"))
            ' Message boxes and WhenShown failures are checked together, and the message joins
            ' both.
            Assert.True(ui.Texts.Count = 0 AndAlso Failures.Count = 0, String.Join(" | ", ui.Texts.Concat(Failures)))
        End Using
    End Sub

    <Fact>
    Public Sub ClientSearch_ExecutiveFilterListsItsClients_AndEachFilterCanBeSetBackToNone()
        Call New CLS_CRM().ExecuteAssemblyBookStructure()
        ' Executives of a text key and of a numeric one; a client of each, one of none.
        SqlHelper.ExecuteNonQuery("INSERT INTO eEjecutivoVentas (CveEjecutivo, Nombre) VALUES ('EV-20', 'Tomas Quiroga'); INSERT INTO eEjecutivoVentas (CveEjecutivo, Nombre) VALUES ('30', 'Rocio Paz')", Db.Connection)
        ' The client book's header table name is resolved here, so the Finally block can delete
        ' the test's clients.
        Dim header As String = LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_Conf_Bloq.HeaderTableOf(New CLS_Book().GetBook(Client.BookName))
        Try
            For Each c As CLS_ClientInfo In {New CLS_ClientInfo With {.Clave = "CL-77", .NombreComercial = "Ferretera Paz", .CveEjecutivo = "30", .IdPais = 2},
                                             New CLS_ClientInfo With {.Clave = "CL-78", .NombreComercial = "Textiles Quiroga", .CveEjecutivo = "EV-20", .IdPais = 1},
                                             New CLS_ClientInfo With {.Clave = "CL-79", .NombreComercial = "Ferretera Sur", .IdPais = 2}}
                ' CL-77 belongs to executive '30', CL-78 to EV-20, and CL-79 has no executive. All
                ' three are saved through Client.
                Call New Client().Save(c)
            Next
            ' The country list is given to the control directly. Its ids 1 and 2 match the IdPais
            ' values saved above.
            Dim countries As New DataTable()
            countries.Columns.Add("Id", GetType(Integer))
            countries.Columns.Add("Name")
            countries.Rows.Add(1, "México")
            countries.Rows.Add(2, "Chile")
            Using ui As New MessageBoxes(), form As New Form()
                Dim search As New CompanySearchXtraUserControl With {.Dock = DockStyle.Fill, .dtCountry = countries}
                form.Controls.Add(search)
                form.Show()
                Dim executive = Find(Of ComboBox)(search, "ExecutiveComboBox"), country = Find(Of ComboBox)(search, "CountryComboBox")
                ' Each call clicks Search again and keeps only codes starting with CL-, so clients
                ' left by other tests do not count.
                Dim listed = Function() As String()
                                 Find(Of Button)(search, "SearchButton").PerformClick()
                                 Return Find(Of DataGridView)(search, "ResultsGrid").Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("Code").Value)).Where(Function(k) k.StartsWith("CL-")).ToArray()
                             End Function
                Assert.Equal({"CL-77", "CL-78", "CL-79"}, listed())
                ' Rocio Paz has key '30', so only CL-77 is listed. Tomas Quiroga (EV-20) gives
                ' CL-78.
                executive.SelectedIndex = executive.FindStringExact("Rocio Paz")
                Assert.Equal({"CL-77"}, listed())
                executive.SelectedIndex = executive.FindStringExact("Tomas Quiroga")
                Assert.Equal({"CL-78"}, listed())
                ' The empty first entry sets a filter back to none; country and name still narrow.
                executive.SelectedIndex = 0
                country.SelectedIndex = country.FindStringExact("Chile")
                ' Chile (id 2) keeps CL-77 and CL-79.
                Assert.Equal({"CL-77", "CL-79"}, listed())
                Find(Of TextBox)(search, "NameTextBox").Text = "Ferretera S"
                ' "Ferretera S" matches Ferretera Sur but not Ferretera Paz, so only CL-79
                ' remains.
                Assert.Equal({"CL-79"}, listed())
                country.SelectedIndex = 0
                Find(Of TextBox)(search, "NameTextBox").Text = String.Empty
                ' With both filters at index 0 and the name empty, all three clients are back.
                Assert.Equal({"CL-77", "CL-78", "CL-79"}, listed())
                Assert.Empty(ui.Texts)
            End Using
        Finally
            ' Removes this test's executives and clients even if an assertion failed, so later
            ' tests in the collection do not see them.
            SqlHelper.ExecuteNonQuery("DELETE FROM eEjecutivoVentas WHERE CveEjecutivo IN ('EV-20', '30'); DELETE FROM " & header & " WHERE Code LIKE 'CL-%'", Db.Connection)
        End Try
    End Sub

    <Fact>
    Public Sub LicenceCode_PicksTheClientWindow()
        Dim picked As New Dictionary(Of String, Type)
        ' The code " 328 " has spaces, and the test expects the same window as for "328" in the
        ' other test.
        For Each code As String In {"57960", " 328 ", "21121", "", "4410"}
            [GLOBAL].CONFIG.LicenseCode = code
            Dim window As Type = Nothing
            ' Message boxes are answered; then the client window is noted and closed.
            Using boxes As New MessageBoxes(), timer As New Timer() With {.Interval = 50}
                AddHandler timer.Tick, Sub()
                                           ' Only visible forms are looked at on each 50 ms tick.
                                           Dim open As List(Of Form) = Application.OpenForms.Cast(Of Form)().Where(Function(o) o.Visible).ToList()
                                           ' While a message box is open the tick does nothing, so
                                           ' MessageBoxes can answer it first.
                                           If open.Any(Function(o) o.GetType().Name = "MessageBoxForm") Then Return
                                           ' TypeOf also matches derived types. GetType records
                                           ' the exact class of the first matching window, and
                                           ' every matching window is closed.
                                           For Each f As Form In open.Where(Function(o) TypeOf o Is ClientEditForm OrElse TypeOf o Is ClientSummaryForm)
                                               If window Is Nothing Then window = f.GetType()
                                               f.Close()
                                           Next
                                       End Sub
                timer.Start()
                Dim result As DialogResult = MenuOptions.PerformClientEditForm(0)
                ' A window closed by the timer must leave the call returning Cancel. When no
                ' window was seen, the result is not checked and picked holds Nothing.
                If window IsNot Nothing Then Assert.Equal(DialogResult.Cancel, result)
            End Using
            picked(code) = window
        Next
        ' The expected window for each licence code, including the empty code.
        Assert.Equal(GetType(ClientSummaryForm), picked("57960"))
        Assert.Equal(GetType(ClientEditForm), picked(" 328 "))
        Assert.Equal(GetType(ClientEditForm), picked("21121"))
        Assert.Equal(GetType(ClientEditDialog), picked(""))
        Assert.Equal(GetType(ClientEditDialog), picked("4410"))
    End Sub
End Class
