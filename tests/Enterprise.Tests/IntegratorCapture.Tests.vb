Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms
Imports LORVAVEX.EVRERA.Classes
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.WinForms.Common.Classes
Imports LORVAVEX.MINETRA.WinForms.eBOOK
Imports LORVAVEX.MINETRA.WinForms.eBOOK.Controls
Imports LORVAVEX.MINETRA.WinForms.eBOOK.Forms

''' <summary>
''' The integrator window (IntegratorForm with CTRL_IntegratorCapture) on an eBook database of the
''' SQL Server stand-in: a master book document and a related capture page saved together, and the
''' user's layout. The signed-in user "ana" may add documents (a Passwords database grants her the
''' option permission Can_Add_Rows_And_Columns).
''' </summary>
<Collection("GLOBAL.CONFIG")>
Public Class IntegratorCaptureTests
    Implements IClassFixture(Of EBookFixture)

    Private ReadOnly Db As EBookFixture
    ''' <summary>
    ''' xUnit makes a new instance per test, so the Passwords database is kept in a shared field and
    ''' created only on the first construction.
    ''' </summary>
    Private Shared PasswordsDatabase As String

    Public Sub New(ByVal Fixture As EBookFixture)
        Db = Fixture
        If PasswordsDatabase Is Nothing Then PasswordsDatabase = GrantAnaTheRightToAdd()
        Db.Use()
        ' Db.Use runs first; UseConfig is then given both the Passwords database and the database
        ' name of the fixture's connection.
        TestDatabase.UseConfig(PasswordsDatabase, TestDatabase.DatabaseOf(Db.Connection))
    End Sub

    ''' <summary>A Passwords database with the integrator's system (its code is the program's GlobalUser text) and ana allowed to add.</summary>
    Private Shared Function GrantAnaTheRightToAdd() As String
        ' The Passwords database is created from its schema script, and the rows below are
        ' inserted directly into it.
        Dim connection As String = TestDatabase.Create("003_LORVAVEXMINETRACoreFoundation/src/Database/Passwords.sql", "Passwords")
        ' SCOPE_IDENTITY returns the system row's new identity, which links the permission value
        ' below to that system.
        Dim system As Integer = CInt(SqlHelper.ExecuteScalar("INSERT INTO SISTEMA (SIST_CODI, SIST_NOMB) VALUES ('', 'Integrador'); SELECT SCOPE_IDENTITY()", connection))
        SqlHelper.ExecuteNonQuery("INSERT INTO POPE_SIST (SIST_ID, SIST_CODI, POPE_VALO) VALUES (@Id, '', @Value)", connection,
                                  New SqlParameter("@Id", system), New SqlParameter("@Value", CInt(LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects.CLS_OptionPermissionsInfo.eOptionPermission.Can_Add_Rows_And_Columns)))
        ' The test user is inserted the same way, and the user's new id is what the permissions
        ' are saved under.
        Dim ana As Integer = CInt(SqlHelper.ExecuteScalar("INSERT INTO usuario (USUA_LOGI, USUA_NOMB, PUES_ID) VALUES ('ana', 'ANA', 10); SELECT SCOPE_IDENTITY()", connection))
        ' The configuration must point at the Passwords database before CLS_PERMISOS saves
        ' anything.
        TestDatabase.UseConfig(TestDatabase.DatabaseOf(connection))
        Dim permissions As New CLS_PERMISOS()
        permissions(LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects.CLS_OptionPermissionsInfo.eOptionPermission.Can_Add_Rows_And_Columns) = True
        permissions.Save(ana, String.Empty)
        ' The database name is returned, not the connection string, because UseConfig takes names.
        Return TestDatabase.DatabaseOf(connection)
    End Function

#Region "Helpers"
    ''' <summary>An integrator over a master book and one related capture page: the master's Folio is the page's Pedido.</summary>
    Private Function CreateIntegrator(ByVal Key As String) As CLS_IntegratorConfig_Info
        ' The book names start with the key, so each test gets its own books: "ICVENTAS" gives
        ' "ICVENTASPedidos" and "ICVENTASEntregas".
        Dim master = Db.CreateBook(Key & "Pedidos", EBookFixture.Field("Folio"), EBookFixture.Field("Cliente"))
        Dim related = Db.CreateBook(Key & "Entregas", EBookFixture.Field("Pedido"), EBookFixture.Field("Direccion"))
        ' Save returns the integrator's new Id, which the page save needs.
        Dim id As Integer = New CLS_IntegratorConfig_BAL().Save(New CLS_IntegratorConfig_Info With {.Key = Key, .Description = "Pedidos y entregas", .BookName = master.Name})
        Dim page As New CLS_IntegratorPage_Info With {.Name = "Entrega", .Description = "Entrega del pedido", .BookName = related.Name,
                                                     .RelationType = CLS_IntegratorPage_Info.eRelationType.Captura}
        page.FieldsRelations.Add(New CLS_IntegratorPage_Info.CLS_FieldRelation_Info With {.ParentFieldName = "Folio", .FieldName = "Pedido"})
        Call New CLS_IntegratorPage_BAL().Save(id, page)
        ' The configuration is reloaded by key, so the caller gets the stored Id and pages.
        Return New CLS_IntegratorConfig_BAL().GetIntegratorConfig(Key)
    End Function

    Private Shared Sub WaitFor(ByVal Condition As Func(Of Boolean))
        ' The test fails if the condition is still false when PumpUntil gives up.
        Assert.True(SetupUi.PumpUntil(Condition, 20))
    End Sub

    Private Shared Function Member(Of T)(ByVal Owner As Object, ByVal Name As String) As T
        Return CType(Owner.GetType().GetProperty(Name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Owner), T)
    End Function

    ''' <summary>Opens the window on the integrator as the menu does, and shows its related page.</summary>
    Private Shared Function OpenIntegrator(ByVal Key As String) As IntegratorForm
        Dim form As New IntegratorForm() With {.IntegratorKey = Key}
        form.Show()
        ' The activation handler is invoked directly, so loading does not depend on the window
        ' gaining focus. The wait below shows that it starts loading the pages.
        form.GetType().GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {EventArgs.Empty})
        Dim capture As CTRL_IntegratorCapture = Member(Of CTRL_IntegratorCapture)(form, "CtrlIntegratorCapture")
        WaitFor(Function() capture.CtrlEditorNotas IsNot Nothing AndAlso capture.PagesList.Count = 1)
        Dim page = capture.PagesList(0)
        Dim tabs = capture.CtrlEditorNotas.LayoutControl1.Items.OfType(Of DevExpress.XtraLayout.TabbedGroup)().Single()
        ' Selecting the page's tab makes the page build its editor; the wait then lasts until the
        ' editor exists and has finished loading.
        tabs.SelectedTabPage = page
        WaitFor(Function() page.Editor IsNot Nothing AndAlso Not page.LoadingEditor)
        Return form
    End Function

    Private Shared Function Editor(ByVal Capture As CTRL_BookCapture, ByVal FieldName As String) As CTRL_BASE
        ' Exactly one header control must carry the field name; none or two make Single throw.
        Return Capture.objDocumentUI.HeaderPanel.Controls.OfType(Of CTRL_BASE)().Single(Function(c) c.Field.FieldName = FieldName)
    End Function

    ''' <summary>Types a value in a field and leaves it: the field validates and writes it to its document.</summary>
    Private Shared Sub Type(ByVal Field As CTRL_BASE, ByVal Text As String)
        ' Setting the text alone does not reach the document; ValidateField writes the value into
        ' it and must succeed.
        Field.txtField.Text = Text
        Assert.True(Field.ValidateField())
    End Sub

    Private Function Rows(ByVal BookName As String) As DataTable
        ' Each book's documents are in a table named LI_HDRE followed by the book's Id, read here
        ' ordered by NUM_DOC.
        Return SqlHelper.ExecuteDatatable(String.Format("SELECT * FROM LI_HDRE{0} ORDER BY NUM_DOC", New CLS_Book().GetId(BookName)), Db.Connection)
    End Function
#End Region

    <Fact>
    Public Sub MasterDocumentAndRelatedPageAreSavedInOneTransaction()
        ' All window work runs on the UI thread, where the forms, timers and message boxes live.
        SetupUi.RunOnUiThread(Sub()
            Dim integrator = CreateIntegrator("ICVENTAS")
            Using boxes As New MessageBoxes(), form As IntegratorForm = OpenIntegrator("ICVENTAS")
                Dim capture = Member(Of CTRL_IntegratorCapture)(form, "CtrlIntegratorCapture")
                ' The form resolves the key to the Id of the integrator that was saved.
                Assert.Equal(integrator.Id, form.IntegratorId)
                Dim page As CTRL_BookCapture = CType(capture.PagesList(0).Editor, CTRL_BookCapture)
                ' Folio is typed only on the master; the related page has no Pedido typed and gets
                ' it through the field relation.
                Type(Editor(capture.CtrlEditorNotas, "Folio"), "P-1")
                Type(Editor(capture.CtrlEditorNotas, "Cliente"), "ACME")
                Type(Editor(page, "Direccion"), "Calle 1")

                ' On success the save sets DialogResult to OK and shows the confirmation box.
                Member(Of DevExpress.XtraBars.BarButtonItem)(form, "bar_Revision_Merge").PerformClick()
                Application.DoEvents()

                Assert.Equal(DialogResult.OK, form.DialogResult)
                Assert.Contains(boxes.Texts, Function(m) m.Contains("Datos guardados correctamente."))
                Dim master = Rows("ICVENTASPedidos").Rows.Cast(Of DataRow)().Single()
                Assert.Equal({"P-1", "ACME"}, {CStr(master("Folio")), CStr(master("Cliente"))})
                Dim related = Rows("ICVENTASEntregas").Rows.Cast(Of DataRow)().Single()
                ' Pedido holds "P-1", the master's Folio, copied when the documents were saved.
                Assert.Equal({"P-1", "Calle 1"}, {CStr(related("Pedido")), CStr(related("Direccion"))})
            End Using
                              End Sub)
    End Sub

    <Fact>
    Public Sub AFailureSavingTheRelatedPageRollsBothDocumentsBackAndASecondSaveWritesThem()
        SetupUi.RunOnUiThread(Sub()
            CreateIntegrator("ICFALLA")
            Using boxes As New MessageBoxes(), form As IntegratorForm = OpenIntegrator("ICFALLA")
                Dim capture = Member(Of CTRL_IntegratorCapture)(form, "CtrlIntegratorCapture")
                Dim page As CTRL_BookCapture = CType(capture.PagesList(0).Editor, CTRL_BookCapture)
                Type(Editor(capture.CtrlEditorNotas, "Folio"), "P-2")
                Type(Editor(page, "Direccion"), "Calle 2")
                ' The related book loses its table, so its document cannot be written.
                SqlHelper.ExecuteNonQuery(String.Format("DROP TABLE LI_HDRE{0}", New CLS_Book().GetId("ICFALLAEntregas")), Db.Connection)

                ' The related page's save fails now that its table is gone.
                Member(Of DevExpress.XtraBars.BarButtonItem)(form, "bar_Revision_Merge").PerformClick()
                Application.DoEvents()

                ' No master row remains, so the master's insert was undone along with the failed
                ' page.
                Assert.Equal(0, Rows("ICFALLAPedidos").Rows.Count)
                ' The window stays open and unconfirmed, so the user can save again.
                Assert.NotEqual(DialogResult.OK, form.DialogResult)
                Assert.True(form.Visible)
                Assert.Contains(boxes.Texts, Function(m) m.Contains("Ha ocurrido un error"))

                ' With the table back, saving again writes both documents as new ones.
                Dim related As CLS_BookInfo = New CLS_Book().GetBook("ICFALLAEntregas")
                ' The related book's header table is rebuilt from its template.
                Call New LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA With {.ConnectionString = Db.Connection}.CreateTabEnc("LI_HDRE" & related.Id, related.TemplateId)
                ' The same open form saves again and writes exactly one new row to each book.
                Member(Of DevExpress.XtraBars.BarButtonItem)(form, "bar_Revision_Merge").PerformClick()
                Application.DoEvents()
                Assert.Equal("P-2", CStr(Rows("ICFALLAPedidos").Rows.Cast(Of DataRow)().Single()("Folio")))
                Assert.Equal("Calle 2", CStr(Rows("ICFALLAEntregas").Rows.Cast(Of DataRow)().Single()("Direccion")))
            End Using
                              End Sub)
    End Sub

    <Fact>
    Public Sub UserLayoutIsSavedAndReset()
        SetupUi.RunOnUiThread(Sub()
            CreateIntegrator("ICLAYOUT")
            ' Every box that asks Yes or No is answered Yes.
            Using answers As New MessageBoxes(DialogResult.Yes), form As IntegratorForm = OpenIntegrator("ICLAYOUT")
                Dim capture = Member(Of CTRL_IntegratorCapture)(form, "CtrlIntegratorCapture")
                Dim pageName As String = capture.PagesList(0).Name
                Dim layoutName As String = capture.CtrlEditorNotas.LayoutControl.Name
                ' Before anything is saved there is no layout for the editor's layout control
                ' under this integrator, so the read gives an empty string.
                Assert.Equal(String.Empty, CLS_ControlsLayouts.GetLayoutXml(form.Name, layoutName, "ICLAYOUT"))

                ' Saving stores two layouts under the integrator's key: the editor's, which holds
                ' its tab group, and the page's, which holds its header.
                Member(Of DevExpress.XtraBars.BarButtonItem)(form, "bar_ViewNotes").PerformClick()
                Assert.Contains("TabbedEmptyGroup", CLS_ControlsLayouts.GetLayoutXml(form.Name, layoutName, "ICLAYOUT"))
                Assert.Contains("HeaderItem", CLS_ControlsLayouts.GetLayoutXml(form.Name, pageName, "ICLAYOUT"))

                ' The reset shows two boxes, each answered Yes if it asks Yes or No, and then both
                ' stored layouts read as empty again.
                Member(Of DevExpress.XtraBars.BarButtonItem)(form, "bar_ApprovementDetail").PerformClick()
                Assert.Equal(2, answers.Texts.Count)
                Assert.Equal(String.Empty, CLS_ControlsLayouts.GetLayoutXml(form.Name, layoutName, "ICLAYOUT"))
                Assert.Equal(String.Empty, CLS_ControlsLayouts.GetLayoutXml(form.Name, pageName, "ICLAYOUT"))
            End Using
                              End Sub)
    End Sub

End Class
