Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports DevExpress.DashboardCommon
Imports DevExpress.DashboardWin
Imports LORVAVEX.EVRERA.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.WinForms.eBOOK.Forms
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks

''' <summary>
''' The dashboard designer window (004 DashboardRibbonForm) on an eBook database holding a report
''' whose stored procedure gives sales by year: a data source added from the report after its
''' question is answered, the dashboard saved encrypted and opened again, and the dashboard opened
''' from another form with its parameters answered anew. Dialogs are answered as a user would.
''' </summary>
<Collection("GLOBAL.CONFIG")>
Public Class DashboardTests
    Implements IClassFixture(Of EBookFixture), IDisposable

    Private ReadOnly Db As EBookFixture
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "dash_" & Guid.NewGuid().ToString("N"))

    ''' <summary>Answers any message box the form shows (so a failure can't hang the run) and
    ''' keeps its text; each test expects none.</summary>
    Private ReadOnly MessageWatch As New MessageBoxes()

    Public Sub New(ByVal Fixture As EBookFixture)
        Db = Fixture
        Db.Use()
        If CInt(Db.Scalar("SELECT COUNT(*) FROM Reportes WHERE NOMBRE = 'Ventas'")) = 0 Then
            Db.Scalar("CREATE TABLE Ventas (Anio INT, Importe DECIMAL(18,2))")
            Db.Scalar("INSERT INTO Ventas (Anio, Importe) VALUES (2024, 10), (2024, 15), (2025, 7)")
            Db.Scalar("CREATE PROCEDURE VentasPorAnio @ANIO INT AS SELECT Anio, Importe FROM Ventas WHERE Anio = @ANIO")
            Db.Scalar("INSERT INTO Reportes (NOMBRE, STOREDPROC, ESTATUS) VALUES ('Ventas', 'VentasPorAnio', 1)")
            Dim reportId As Integer = New CLS_ReportBAL().GetId("Ventas")
            Db.Scalar("INSERT INTO Reportes_Preguntas (VARIABLE, FilterPrompt, TIPO_DATO, DEFVALUE, ID_CONF) VALUES ('ANIO', 'Año', 'INT', '2025', @r)",
                      New SqlClient.SqlParameter("@r", reportId))
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        MessageWatch.Dispose()
        Assert.Empty(MessageWatch.Texts)
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal Parent As Control, ByVal Name As String) As T
        Return CType(Parent.Controls.Find(Name, True).First(), T)
    End Function

    ''' <summary>Picks the named report in the report help.</summary>
    Private Shared Sub PickReport(ByVal Name As String)
        WhenShown(Function(f) f.Name = "ReportHelpForm",
                  Sub(f)
                      Dim grid = Find(Of DataGridView)(f, "ReportsGrid")
                      Dim row = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(1).Value) = Name)
                      grid.CurrentCell = row.Cells(0)
                      Find(Of Button)(f, "OkButton").PerformClick()
                  End Sub)
    End Sub

    ''' <summary>Answers the report's question ANIO.</summary>
    Private Shared Sub AnswerYear(ByVal Year As String, ByVal Seen As List(Of String))
        WhenShown(Function(f) f.Name = "ReportQuestionsForm",
                  Sub(f)
                      Dim editor = Find(Of TextBox)(f, "ANIO")
                      Seen.Add(editor.Text)
                      editor.Text = Year
                      Find(Of Button)(f, "OkButton").PerformClick()
                  End Sub)
    End Sub

    ''' <summary>
    ''' Answers Mono's file dialog as a user would: goes to the file's folder (the nearest one that
    ''' exists), types the path and accepts it. Mono's dialog opens on the folder the last file dialog
    ''' of this user was left in (~/.mono/mwf_config, shared by every run on the machine), or on
    ''' ~/Desktop when that folder is gone, and refuses the answer with a message box while the folder
    ''' it shows does not exist. A refused answer cancels the dialog, so the test fails on the message
    ''' kept by MessageWatch instead of leaving the dialog open.
    ''' </summary>
    Private Shared Sub AnswerFileDialog(ByVal FilePath As String)
        WhenShown(Function(f) f.GetType().Name = "DialogForm",
                  Sub(f)
                      Dim ownerField = GetType(CommonDialog).Assembly.GetType("System.Windows.Forms.CommonDialog+DialogForm").GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic)
                      Dim dialog = CType(ownerField.GetValue(f), FileDialog)
                      Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic
                      Dim folder = Path.GetDirectoryName(FilePath)
                      While Not Directory.Exists(folder)
                          folder = Path.GetDirectoryName(folder)
                      End While
                      Dim view = GetType(FileDialog).GetField("mwfFileView", flags).GetValue(dialog)
                      view.GetType().GetMethod("ChangeDirectory", {GetType(Object), GetType(String)}).Invoke(view, {Nothing, folder})
                      CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dialog), ComboBox).Text = FilePath
                      CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dialog), Button).PerformClick()
                      If f.DialogResult = DialogResult.None Then CType(GetType(FileDialog).GetField("cancelButton", flags).GetValue(dialog), Button).PerformClick()
                  End Sub)
    End Sub

    Private Shared Sub WaitFor(ByVal Condition As Func(Of Boolean))
        Dim limit = DateTime.Now.AddSeconds(20)
        While Not Condition() AndAlso DateTime.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Private Shared Function DesignerOf(ByVal Form As DashboardRibbonForm) As DashboardDesigner
        Return Find(Of DashboardDesigner)(Form, "Designer")
    End Function

    Private Shared Function ActionButtonOf(ByVal Form As DashboardRibbonForm) As DevExpress.XtraBars.BarButtonItem
        Dim ribbon = Form.Controls.OfType(Of DevExpress.XtraBars.Ribbon.RibbonControl)().Single()
        Return ribbon.Items.OfType(Of DevExpress.XtraBars.BarButtonItem)().Single(Function(i) i.Name = "actionButton")
    End Function

    Private Shared Function Rows(ByVal Form As DashboardRibbonForm) As DataTable
        Dim ds = DesignerOf(Form).Dashboard.DataSources.OfType(Of DashboardSqlDataSource)().Single()
        Return ds.Result.Tables("VentasPorAnio")
    End Function

    ''' <summary>A new designer adds the report's data source on opening: the user picks the
    ''' report, answers its question (default shown), and the procedure's rows for that answer fill
    ''' it; the answered question is kept for later opening.</summary>
    <Fact>
    Public Sub AddsTheReportDataSourceWithItsAnsweredParameter()
        Dim seen As New List(Of String)
        PickReport("Ventas")
        AnswerYear("2024", seen)
        Using form As New DashboardRibbonForm()
            form.Show()
            WaitFor(Function() DesignerOf(form).Dashboard.DataSources.Count > 0)
            Assert.Equal({"2025"}, seen)
            Dim ds = DesignerOf(form).Dashboard.DataSources.OfType(Of DashboardSqlDataSource)().Single()
            Assert.Equal("Ventas", ds.Name)
            Assert.Equal(2, Rows(form).Rows.Count)
            Assert.Equal(25D, Rows(form).AsEnumerable().Sum(Function(r) CDec(r("Importe"))))
            Assert.Equal({"ANIO"}, form.AllQuestions.Select(Function(q) q.FilterName))
            Dim connection = CType(ds.ConnectionParameters, DevExpress.DataAccess.ConnectionParameters.MsSqlConnectionParameters)
            Assert.Equal(TestDatabase.DatabaseOf(Db.Connection), connection.DatabaseName)
            Assert.True(String.IsNullOrEmpty(connection.Password))
        End Using
    End Sub

    ''' <summary>Save writes the dashboard AES-256 encrypted and keeps its XML; Open reads it back
    ''' with the rows of its saved answer, and also reads a plain XML dashboard.</summary>
    <Fact>
    Public Sub SavesEncryptedAndOpensEncryptedOrPlainFiles()
        Dim file = Path.Combine(Folder, "sub", "ventas.xml")
        Dim seen As New List(Of String)
        PickReport("Ventas")
        AnswerYear("2024", seen)
        Using form As New DashboardRibbonForm()
            form.Show()
            WaitFor(Function() DesignerOf(form).Dashboard.DataSources.Count > 0)
            AnswerFileDialog(file)
            DesignerOf(form).SaveDashboard(DashboardSaveCommand.Save)
            Assert.True(IO.File.Exists(file))
            Dim stored = IO.File.ReadAllText(file)
            Assert.DoesNotContain("<", stored)
            Dim xml = CLS_Encryption.AES256_Decrypt(stored)
            Assert.Equal(xml, form.DashboardXMLContent)
            Assert.Contains("VentasPorAnio", xml)
            Assert.Equal("ANIO", XDocument.Parse(xml).Descendants("Parameter").Single(Function(p) p.Attribute("ParameterName") IsNot Nothing).Attribute("ParameterName").Value)
        End Using

        Dim plain = Path.Combine(Folder, "plain.xml")
        IO.File.WriteAllText(plain, "<DevExpress.DashboardCommon.Dashboard><Title Text=""Plano"" /><DataSources /></DevExpress.DashboardCommon.Dashboard>")
        PickReport("Ventas")
        AnswerYear("2025", seen)
        Using form As New DashboardRibbonForm()
            form.Show()
            WaitFor(Function() DesignerOf(form).Dashboard.DataSources.Count > 0)
            AnswerFileDialog(plain)
            DesignerOf(form).ShowOpenDialog()
            Assert.Equal("Plano", DesignerOf(form).Dashboard.Title.Text)
            Assert.Empty(DesignerOf(form).Dashboard.DataSources)
            AnswerFileDialog(file)
            DesignerOf(form).ShowOpenDialog()
            Assert.Equal("Ventas", DesignerOf(form).Dashboard.DataSources.Single().Name)
            Assert.Equal(2, Rows(form).Rows.Count)
        End Using
    End Sub

    ''' <summary>A dashboard menu element opens the stored dashboard with its question answered from the
    ''' session; the rows are those of that answer, and closing the window leaves the program running.</summary>
    <Fact>
    Public Sub DashboardElement_OpensOnTheSessionsAnswer_AndClosesCleanly()
        Dim source As New DashboardSqlDataSource("Ventas", New DevExpress.DataAccess.ConnectionParameters.MsSqlConnectionParameters())
        source.Queries.Add(New DevExpress.DataAccess.Sql.StoredProcQuery With {.Name = "VentasPorAnio", .StoredProcName = "VentasPorAnio"})
        source.Queries(0).Parameters.Add(New DevExpress.DataAccess.Sql.QueryParameter("ANIO", GetType(Integer), 2025))
        Dim layout As New Dashboard()
        layout.DataSources.Add(source)
        Dim stored As New CLS_DashboardInfo With {.Name = "Ventas", .Description = "Ventas", .XMLName = "ventas.xml", .XMLContent = CLS_Encryption.AES256_Encrypt(layout.ToXml().ToString())}
        Dim id As Integer = New CLS_DashboardBAL().Save(stored, New List(Of CLS_DashboardQuestionInfo) From {New CLS_DashboardQuestionInfo With {.FilterName = "ANIO", .FilterPrompt = "Año", .FieldType = "INT"}})
        TestDatabase.UseConfig(Nothing, TestDatabase.DatabaseOf(Db.Connection), TestDatabase.DatabaseOf(TestDatabase.Create("003_LORVAVEXMINETRACoreFoundation/src/Database/System.sql", "Estuder")))
        Dim session As New LORVAVEX.MINETRA.CoreFoundation.Estuder.DataLayer.CLS_SESS_VARS()
        session.putVar("ANIO", "2024")

        Dim seen As New List(Of String)
        Dim counted As New List(Of Integer)
        AnswerYear("2024", seen)
        ' Matched once loaded: the question's dialog runs inside the form's Load, whose loop can't end under this handler.
        WhenShown(Function(f) TypeOf f Is DashboardRibbonForm AndAlso DesignerOf(CType(f, DashboardRibbonForm)).Dashboard.DataSources.Count > 0,
                  Sub(f)
                      counted.Add(Rows(CType(f, DashboardRibbonForm)).Rows.Count)
                      f.Close()
                  End Sub)
        Assert.True(New LORVAVEX.MINETRA.WinForms.eBOOK.CLS_eBookElement().ExecuteDashboard(id, session.getSessionId()))
        Assert.Equal({"2024"}, seen)
        Assert.Equal({2}, counted)
    End Sub

    ''' <summary>Opened from another form with a saved dashboard and its questions: the user answers
    ''' them again, the answers go into the dashboard's parameters, the connection takes the
    ''' configured server and the rows are those of the new answer; Save As hands the XML back.</summary>
    <Fact>
    Public Sub OpensFromDashboardWithTheAnsweredParameters()
        Dim xml As String
        Dim questions As List(Of CLS_ReportQuestionInfo)
        Dim seen As New List(Of String)
        PickReport("Ventas")
        AnswerYear("2024", seen)
        Using form As New DashboardRibbonForm()
            form.Show()
            WaitFor(Function() DesignerOf(form).Dashboard.DataSources.Count > 0)
            Using ms As New MemoryStream()
                DesignerOf(form).Dashboard.SaveToXml(ms)
                ms.Seek(0, SeekOrigin.Begin)
                xml = New StreamReader(ms).ReadToEnd()
            End Using
            questions = form.AllQuestions
        End Using

        AnswerYear("2025", seen)
        Using form As New DashboardRibbonForm() With {.FromDashboard = True, .DashboardXMLContent = xml, .AllQuestions = questions}
            form.Show()
            WaitFor(Function() DesignerOf(form).Dashboard.DataSources.Count > 0)
            Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Always, ActionButtonOf(form).Visibility)
            Assert.Equal(1, Rows(form).Rows.Count)
            Assert.Equal(7D, CDec(Rows(form).Rows(0)("Importe")))
            Dim file = Path.Combine(Folder, "devuelto.xml")
            AnswerFileDialog(file)
            ActionButtonOf(form).PerformClick()
            WaitFor(Function() Not form.Visible)
            Assert.Equal("2025", XDocument.Parse(form.DashboardXMLContent).Descendants("Parameter").Single(Function(p) p.Attribute("ParameterName") IsNot Nothing).Value)
        End Using
    End Sub
End Class
