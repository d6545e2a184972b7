Imports System.Threading
Imports System.Threading.Tasks
Imports System.Windows.Forms
Imports LORVAVEX.EVRERA.BackgroundTask
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.WinForms.eBook
Imports LORVAVEX.MINETRA.WinForms.eBook.Controls

''' <summary>
''' The integrator's page helpers (004): the tabular capture of a book's documents and the process
''' buttons, on books and processes made through the eBook business layer.
''' </summary>
<Collection("GLOBAL.CONFIG")>
Public Class TabularCaptureTests
    Implements IClassFixture(Of EBookFixture)

    Private ReadOnly Db As EBookFixture

    ''' <summary>
    ''' xUnit builds a new instance for each test, so Use runs before every test in this class. The
    ''' collection attribute keeps these tests from running in parallel with other tests in
    ''' GLOBAL.CONFIG.
    ''' </summary>
    Public Sub New(ByVal Fixture As EBookFixture)
        Db = Fixture
        Db.Use()
    End Sub

    ''' <summary>Saves a document of the book with the given header values; returns its number.</summary>
    Private Shared Function SaveDocument(ByVal Book As CLS_BookInfo, ByVal ParamArray Values As String()) As Integer
        Dim document As New CLS_BookDocument(Book.Id)
        ' Values holds name/value pairs read two at a time. For example, ("Cliente", "ACME",
        ' "Nombre", "Ana") sets Cliente to ACME and Nombre to Ana on the header row. The array
        ' must have an even number of items.
        For i As Integer = 0 To Values.Length - 1 Step 2
            document.dtEnc.Rows(0)(Values(i)) = Values(i + 1)
        Next
        ' The tests later use the number returned by Save as the document's NUM_DOC.
        Return document.Save()
    End Function

    Private Shared Function Editor(ByVal Tabular As CTRL_TabularBookCapture, ByVal FieldName As String) As CTRL_BASE
        ' Single fails the test if the header panel has no editor for the field, or more than one.
        Return Tabular.CaptureHeader.objDocumentUI.HeaderPanel.Controls.OfType(Of CTRL_BASE)().Single(Function(c) c.Field.FieldName = FieldName)
    End Function

    Private Shared Sub Press(ByVal Tabular As CTRL_TabularBookCapture, ByVal Button As String)
        ' Find also searches nested controls, and exactly one control may have the name. DoEvents
        ' then handles the messages the click queued before the test reads any state.
        CType(Tabular.Controls.Find(Button, True).Single(), Button).PerformClick()
        Application.DoEvents()
    End Sub

    Private Function Names(ByVal Book As CLS_BookInfo, ByVal Cliente As String) As String()
        ' The header table's name is LI_HDRE followed by the book Id. The query reads the database
        ' rather than the grid, so it shows only what has been written, in NUM_DOC order.
        Return SqlHelper.ExecuteDatatable(String.Format("SELECT Nombre FROM LI_HDRE{0} WHERE Cliente = @c ORDER BY NUM_DOC", Book.Id), Db.Connection,
                                          New SqlClient.SqlParameter("@c", Cliente)).AsEnumerable().Select(Function(r) r.Field(Of String)("Nombre")).ToArray()
    End Function

    <Fact>
    Public Sub TabularCapture_ShowsTheRelatedDocuments_SavesAnEditedAndANewRow_AndARollbackKeepsAChangeOut()
        ' Two documents are for ACME and one is for Norte; the ACME filter must pick up only the
        ' first two.
        Dim book As CLS_BookInfo = Db.CreateBook("Contactos", EBookFixture.Field("Cliente"), EBookFixture.Field("Nombre"))
        SaveDocument(book, "Cliente", "ACME", "Nombre", "Ana")
        SaveDocument(book, "Cliente", "ACME", "Nombre", "Luis")
        SaveDocument(book, "Cliente", "Norte", "Nombre", "Eva")

        Using host As New Form()
            ' As the integrator loads a related page: the rows of the master's key, new rows keyed to it.
            Dim rows As New CLS_BookDataset(book.Id, "Cliente = ACME", Nothing, True)
            ' With this default, a row started by the New button gets Cliente ACME without any
            ' typing. The check after Tsbtn_New relies on it.
            rows.HeaderTable.Columns("Cliente").DefaultValue = "ACME"
            Dim tabular As New CTRL_TabularBookCapture() With {.BookId = book.Id, .BookDataset = rows, .Dock = DockStyle.Fill}
            host.Controls.Add(tabular)
            host.Show()
            tabular.LoadData()
            Application.DoEvents()
            ' The grid's data source is taken as a DataTable. It must hold only Ana and Luis, and
            ' the capture group stays disabled until Edit or New is pressed.
            Dim grid As DataTable = CType(tabular.GridControl1.DataSource, DataTable)
            Assert.Equal({"Ana", "Luis"}, grid.AsEnumerable().Select(Function(r) r.Field(Of String)("Nombre")).ToArray())
            Assert.False(tabular.CaptureGroup.Enabled)

            ' Editing the second row, then adding one that takes the key by default.
            CType(tabular.GridControl1.MainView, DevExpress.XtraGrid.Views.Grid.GridView).FocusedRowHandle = 1
            ' Edit loads the focused row, handle 1 (Luis), into the editors and enables the
            ' capture group.
            Press(tabular, "Tsbtn_Edit")
            Assert.True(tabular.CaptureGroup.Enabled)
            Assert.Equal("Luis", Editor(tabular, "Nombre").txtField.Text)
            Editor(tabular, "Nombre").txtField.Text = "Luisa"
            ' Save puts the editor values into the grid row. New then starts a row whose Cliente
            ' comes from the column default.
            Press(tabular, "Tsbtn_Save")
            Press(tabular, "Tsbtn_New")
            Assert.Equal("ACME", Editor(tabular, "Cliente").txtField.Text)
            Editor(tabular, "Nombre").txtField.Text = "Pia"
            Press(tabular, "Tsbtn_Save")
            Assert.False(tabular.CaptureGroup.Enabled)
            Assert.Equal({"Ana", "Luisa", "Pia"}, grid.AsEnumerable().Select(Function(r) r.Field(Of String)("Nombre")).ToArray())
            ' The grid already shows three rows, but the database still holds Ana and Luis:
            ' nothing is written before the dataset's Update.
            Assert.Equal({"Ana", "Luis"}, Names(book, "ACME"))

            ' Update writes them to the book; the other client's document is untouched.
            rows.Update()
            ' After Update, ACME holds the edited and the new names, and Norte's Eva is unchanged.
            Assert.Equal({"Ana", "Luisa", "Pia"}, Names(book, "ACME"))
            Assert.Equal({"Eva"}, Names(book, "Norte"))
            ' The new row gets NUM_DOC 4, after the three documents saved at the start, and that
            ' value appears in the grid row.
            Assert.Equal(4, grid.Rows(2).Field(Of Integer)("NUM_DOC"))

            ' Inside the integrator's transaction, a rollback keeps a further change out of the book.
            CType(tabular.GridControl1.MainView, DevExpress.XtraGrid.Views.Grid.GridView).FocusedRowHandle = 0
            ' Renaming Ana to Anabel changes only the grid row; the Update inside the Try below is
            ' the only write.
            Press(tabular, "Tsbtn_Edit")
            Editor(tabular, "Nombre").txtField.Text = "Anabel"
            Press(tabular, "Tsbtn_Save")
            ' CHKConnections is a shared field of SqlHelper. The Finally rolls back and sets it to
            ' Nothing even if Update throws, so later calls never find the object still in place.
            SqlHelper.CHKConnections = New CLS_CHKConnections()
            Try
                SqlHelper.CHKConnections.StartConnectionsAndTransactions()
                rows.Update()
            Finally
                SqlHelper.CHKConnections.CloseWithRollBack()
                SqlHelper.CHKConnections = Nothing
            End Try
            ' The database still lacks Anabel, so the write made by Update did not survive the
            ' rollback.
            Assert.Equal({"Ana", "Luisa", "Pia"}, Names(book, "ACME"))
        End Using
    End Sub
    <Fact>
    Public Sub ProcessButtons_ShowTheIntegratorsProcesses_AndAClickRunsTheProcedureOnTheDocument()
        ' Runs on the UI thread: builds a book with one open order, a procedure that closes it,
        ' and two processes. It then loads the processes of integrator 7, shows them as buttons
        ' and clicks the one found.
        SetupUi.RunOnUiThread(Sub()
            Dim book As CLS_BookInfo = Db.CreateBook("Pedidos", EBookFixture.Field("Cliente"), EBookFixture.Field("Estado"))
            Dim number As Integer = SaveDocument(book, "Cliente", "ACME", "Estado", "Abierto")
            ' The procedure sets Estado to Cerrado for one NUM_DOC of this book's header table,
            ' and the last query reads exactly that value.
            Db.Scalar(String.Format("CREATE PROCEDURE CerrarPedido @NUM_DOC INT AS UPDATE LI_HDRE{0} SET Estado = 'Cerrado' WHERE NUM_DOC = @NUM_DOC", book.Id))
            ' Processes as the integrator wizard stores them (CTRL_Processes): one of integrator 7, one of integrator 8.
            Dim buttons As New CLS_Button()
            ' Both processes call the same procedure and differ only in IdConfiguracion (7 or 8)
            ' and prompt.
            For Each process In {Tuple.Create(7, "Cerrar pedido"), Tuple.Create(8, "Otro")}
                buttons.Save(New CLS_ButtonInfo With {.ProgramName = CLS_ButtonInfo.eProgramName.IntegratorConfiguration.ToString(), .ProgramSectionName = CLS_ButtonInfo.eSectionProgramName.Captura.ToString(),
                                                      .IdConfiguracion = process.Item1, .Prompt = process.Item2, .Enabled = True, .Order = 1,
                                                      .ProcessType = CLS_ButtonInfo.eType.StoredProcedure, .StoredProcedure = "CerrarPedido"})
            Next

            Using host As New Form()
                Dim capture As New UserControl() With {.Dock = DockStyle.Fill}
                host.Controls.Add(capture)
                host.Show()
                Application.DoEvents()
                ' As CTRL_IntegratorCapture loads them: on a background task, answered on the window's thread.
                Dim processButtons As New CLS_ProcessButtons()
                Dim loaded As New CLS_BookDocument(book.Id)
                loaded.Load(number)
                ' The click handler passes the clicked process, together with the header row of
                ' the loaded document, to PerformProcessButton.
                AddHandler processButtons.OnProcessButtonClick, Sub(process) CLS_ProcessButtons.PerformProcessButton(process, loaded.dtEnc.Rows(0))
                Dim caller As New CLS_BackgroundCallBack()
                Dim data As CLS_ProcessButtons.ProcessButtonsData = Nothing
                ' Only the response whose StepCustom is "LOADPROCESSBUTTOS" is used, and its Obj
                ' holds the loaded data. Until it arrives, data stays Nothing.
                AddHandler caller.GralCallBack, Sub(sender, result) If result.Response.StepCustom = "LOADPROCESSBUTTOS" Then data = CType(result.Response.Obj, CLS_ProcessButtons.ProcessButtonsData)
                ' The data is loaded on a thread-pool task while this thread pumps messages.
                ' PumpUntil returns False if data is still Nothing at its limit, which fails the
                ' assert instead of hanging.
                Dim load As Task = Task.Run(Sub() processButtons.LoadProcessButtonsData(caller, CLS_ButtonInfo.eProgramName.CapturaIntegrador, CLS_ButtonInfo.eSectionProgramName.Captura,
                                                                                         7, String.Empty, host.Name, "IntegratorCapture", "INT7"))
                Assert.True(SetupUi.PumpUntil(Function() data IsNot Nothing, 20))
                ' Only "Cerrar pedido" is listed, so the process of integrator 8 was left out.
                Assert.Equal({"Cerrar pedido"}, data.Processes.Select(Function(p) p.Prompt).ToArray())

                Dim manager As New DevExpress.XtraBars.Docking.DockManager() With {.Form = capture}
                ' The dock manager is attached to the user control and receives the controls built
                ' from the processes, groups, permissions and images, along with the layout XML
                ' from the loaded data.
                processButtons.AddProcessPanels(manager, processButtons.CreateProcessControls(data.Processes, data.ProcessGroups, data.ItemPermissions, data.Imagenes), data.LayoutXml)
                Application.DoEvents()
                ' The button is found by the name "Process_" followed by the process Id, and it
                ' must be the only SimpleButton with that name.
                Dim button As DevExpress.XtraEditors.SimpleButton = capture.Controls.Find("Process_" & data.Processes(0).Id, True).OfType(Of DevExpress.XtraEditors.SimpleButton)().Single()
                Assert.Equal("Cerrar pedido", button.Text)
                button.PerformClick()
            End Using
            ' Checked after the form is disposed: Estado must now be Cerrado, a value only the
            ' procedure writes.
            Assert.Equal("Cerrado", CStr(Db.Scalar(String.Format("SELECT Estado FROM LI_HDRE{0} WHERE NUM_DOC = @n", book.Id), New SqlClient.SqlParameter("@n", number))))
                              End Sub)
    End Sub
End Class
