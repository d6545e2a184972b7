Imports System.Windows.Forms
Imports System.IO
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports LORVAVEX.EVRERA.Data
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.MINETRA.WinForms.Common.Classes
Imports LORVAVEX.MINETRA.WinForms.Common.Forms

''' <summary>
''' The base windows, dialogs and common classes of the WinForms library (004), used as the
''' program's windows use them; windows open on the test display (test.sh runs under xvfb-run).
''' </summary>
<Collection("GLOBAL.CONFIG")>
Public Class WinFormsBaseTests

    ''' <summary>A window built on the ribbon base form, as the program's forms are.</summary>
    Private Class SampleRibbonForm
        Inherits eBookGeneralRibbonForm

        ''' <summary>
        ''' The button is public so tests can reach it. It is added both to the ribbon's items and
        ''' as a link in the group.
        ''' </summary>
        Public ReadOnly SaveButton As New BarButtonItem() With {.Caption = "Guardar"}

        ''' <summary>
        ''' Builds one page holding one group with the save button, and puts a TextBox named Campo
        ''' in ClientPanel so the test can find it.
        ''' </summary>
        Public Sub New()
            Dim page As New RibbonPage() With {.Text = "Inicio"}
            Dim group As New RibbonPageGroup() With {.Text = "Documento"}
            RibbonControl.Items.Add(SaveButton)
            group.ItemLinks.Add(SaveButton)
            page.Groups.Add(group)
            RibbonControl.Pages.Add(page)
            ClientPanel.Controls.Add(New TextBox() With {.Name = "Campo"})
        End Sub

        Public Sub ShowName()
            ' The constructor never sets Name, yet the test expects "eBookGeneralRibbonForm" in
            ' the status bar, so the caption shows the name the base form gives.
            FormNameBarStaticItem.Caption = Name
        End Sub
    End Class

    Private Shared Function Find(Of T As Control)(ByVal Parent As Control, ByVal Name As String) As T
        ' Searches nested controls as well. A missing or repeated name, or a control of another
        ' type, makes the lookup fail.
        Return CType(Parent.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Function StatusTexts(ByVal Strip As StatusStrip) As String()
        Application.DoEvents()
        ' Messages are pumped first so pending changes reach the strip. Empty texts are dropped,
        ' so an item set to "" does not appear in the result.
        Return Strip.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text).Where(Function(s) s <> "").ToArray()
    End Function

    <Fact>
    Public Sub RibbonFormShowsItsPagesClientAndProgramMessage()
        Using form As New SampleRibbonForm()
            form.Show()
            form.ShowName()
            form.SetProgramMessage("Guardando...")
            Dim status As StatusStrip = form.Controls.OfType(Of RibbonStatusBar)().Single()
            ' The program message appears next to the form name. Setting an empty message below
            ' must leave only the name.
            Assert.Equal({"eBookGeneralRibbonForm", "Guardando..."}, StatusTexts(status))
            ' The page caption is looked for among the children of the RibbonControl's child
            ' controls.
            Assert.Contains(form.Controls.OfType(Of RibbonControl)().Single().Controls.Cast(Of Control)().SelectMany(Function(c) c.Controls.Cast(Of Control)()), Function(c) c.Text = "Inicio")
            Assert.NotNull(form.Controls.Find("Campo", True).SingleOrDefault())
            form.SetProgramMessage(String.Empty)
            Assert.Equal({"eBookGeneralRibbonForm"}, StatusTexts(status))
        End Using
        Using form As New MinetraGeneralXtraForm()
            form.Show()
            form.SetProgramMessage("Cargando librerías")
            ' This form uses its own status bar type, and the message must appear among that bar's
            ' texts.
            Assert.Contains("Cargando librerías", StatusTexts(form.Controls.OfType(Of MinetraXtraStatusBar)().Single()))
        End Using
    End Sub

    <Fact>
    Public Sub ProgressDialogFollowsItsProgressTable()
        ' The progress dialog is built on a typed progress table with a single row, which supplies
        ' the title and the percentage.
        Dim table As New GeneralTables.ProgressTableDataTable()
        Dim row = table.NewProgressTableRow()
        row.Titulo = "Paso 1 de 3"
        row.Porcentaje = 10
        table.Rows.Add(row)
        Using progress As New xFrmProgress(table)
            progress.Show()
            Dim title = Find(Of Control)(progress, "LblTitulo")
            Dim bar = Find(Of DevExpress.XtraEditors.ProgressBarControl)(progress, "ProgressBarControl1")
            Assert.Equal("Paso 1 de 3", title.Text)
            Assert.Equal(10, CInt(bar.EditValue))
            ' The row is changed without any call on the dialog. After messages are pumped, the
            ' label and the bar must show the new values.
            row.Titulo = "Paso 2 de 3"
            row.Porcentaje = 60
            Application.DoEvents()
            Assert.Equal("Paso 2 de 3", title.Text)
            Assert.Equal(60, CInt(bar.EditValue))
        End Using
    End Sub

    <Fact>
    Public Sub SplashShowsTheProgramNameAndItsMessage()
        Using splash As New SplashForm()
            splash.Show()
            Application.DoEvents()
            ' The name, the label text and the info text are compared with the exact values the
            ' splash form has.
            Assert.Equal("SP100011", splash.Name)
            Assert.Equal("MINETRA", Find(Of Label)(splash, "Label1").Text)
            Assert.Equal("Preparando, recolectando datos, por favor, espere...", splash.lblInfo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SaveAsPromptRefusesEmptyAndTakenNamesAndReturnsTheEnteredOne()
        Dim refusals As New List(Of String)
        ' The callback is registered before PerformTextParameterDialog is called, and it drives
        ' the xSaveAs dialog that call opens.
        WhenShown(Of xSaveAs)(Sub(dialog)
                                  Dim accept = Find(Of Button)(dialog, "AcceptSimpleButton")
                                  ' A blank entry and "informe" must both be refused; "informe"
                                  ' differs from the taken name "Informe" only in case. A refusal
                                  ' shows as the dialog staying visible with no DialogResult, and
                                  ' its ErrorText is kept.
                                  For Each Entry As String In {"   ", "informe"}
                                      dialog.TextEdit.Text = Entry
                                      accept.PerformClick()
                                      If dialog.Visible AndAlso dialog.DialogResult = DialogResult.None Then refusals.Add(dialog.TextEdit.ErrorText)
                                  Next
                                  ' The accepted entry has spaces around it, and the expected
                                  ' result is "Informe nuevo", so the helper trims it.
                                  dialog.TextEdit.Text = "  Informe nuevo "
                                  accept.PerformClick()
                              End Sub)
        Dim name = CLS_OpenCommonDialogs.PerformTextParameterDialog("Escriba el nombre", "Nombre", 30, New List(Of String) From {"Informe"})
        Assert.Equal("Informe nuevo", name)
        Assert.Equal(2, refusals.Count)
        Assert.All(refusals, Sub(e) Assert.NotEmpty(e))

        WhenShown(Of xSaveAs)(Sub(dialog) Find(Of Button)(dialog, "CancelSimpleButton").PerformClick())
        ' Cancel makes the helper return an empty string, even though "Copia" is passed as a
        ' further argument.
        Assert.Equal("", CLS_OpenCommonDialogs.PerformTextParameterDialog("Escriba el nombre", "Nombre", 30, Nothing, "Copia"))
    End Sub

    <Fact>
    Public Sub DatePromptReturnsTheEnteredDate()
        WhenShown(Of SimpleDateSelection)(Sub(dialog)
                                              Assert.Equal("Fecha de corte", dialog.InstructionsLabelControl.Text)
                                              ' The date set on the picker before Accept is
                                              ' pressed is the value the helper must return.
                                              Find(Of DateTimePicker)(dialog, "SimpleDateEntry").Value = New Date(2026, 3, 14)
                                              Find(Of Button)(dialog, "AcceptSimpleButton").PerformClick()
                                          End Sub)
        Dim entered = CLS_OpenCommonDialogs.PerformDateParameterDialog("Fecha de corte", "Fecha")
        Assert.Equal(New Date(2026, 3, 14), CDate(entered))
    End Sub

    <Fact>
    Public Sub GridsExportToWorkbooks()
        Dim table As New DataTable("Datos")
        table.Columns.Add("Codigo", GetType(Integer))
        table.Columns.Add("Nombre", GetType(String))
        table.Rows.Add(1, "Uno")
        table.Rows.Add(2, "Dos")
        ' The folder name is unique for each run, and the Finally deletes it with both workbooks
        ' whether or not the asserts pass.
        Dim folder = Path.Combine(Path.GetTempPath(), "wf-excel-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Try
            Using form As New Form()
                Dim grid As New DevExpress.XtraGrid.GridControl() With {.Dock = DockStyle.Fill}
                grid.MainView = New DevExpress.XtraGrid.Views.Grid.GridView()
                grid.DataSource = table
                ' The same table feeds a DevExpress grid and a DataGridView, and the form is shown
                ' so both controls have rows to export.
                Dim dgv As New DataGridView() With {.DataSource = table, .Dock = DockStyle.Bottom}
                form.Controls.Add(grid)
                form.Controls.Add(dgv)
                form.Show()
                Application.DoEvents()

                Dim gridFile = Path.Combine(folder, "grid.xlsx")
                ' The DevExpress export is read back as .xlsx through XSSF. Row 0 holds the
                ' headers, so "Dos", the second data row, sits in row 2, column 1.
                CLS_Excel.ExportDx2ExcelFile(grid, gridFile)
                Using stream = File.OpenRead(gridFile)
                    Dim sheet = New NPOI.XSSF.UserModel.XSSFWorkbook(stream).GetSheetAt(0)
                    Assert.Equal("Nombre", sheet.GetRow(0).GetCell(1).StringCellValue)
                    Assert.Equal("Dos", sheet.GetRow(2).GetCell(1).StringCellValue)
                End Using

                Dim dgvFile = Path.Combine(folder, "tabla.xls")
                ' The DataGridView export is read as a binary .xls through HSSF. Codigo comes back
                ' as a number (2.0 in row 2), and names come back as strings.
                CLS_Excel.Export2ExcelFile(dgv, dgvFile)
                Using stream = File.OpenRead(dgvFile)
                    Dim sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(stream).GetSheetAt(0)
                    Assert.Equal("Codigo", sheet.GetRow(0).GetCell(0).StringCellValue)
                    Assert.Equal(2.0, sheet.GetRow(2).GetCell(0).NumericCellValue)
                    Assert.Equal("Uno", sheet.GetRow(1).GetCell(1).StringCellValue)
                End Using
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub
End Class

''' <summary>
''' Layouts saved for the signed-in user and restored through the layout book (eControlLayout) of
''' an eBook database; the ribbon configuration read and written through its table adapter on an
''' Estuder database.
''' </summary>
<Collection("GLOBAL.CONFIG")>
Public Class WinFormsLayoutTests
    Implements IClassFixture(Of EBookFixture)

    Private ReadOnly Db As EBookFixture

    Public Sub New(ByVal Fixture As EBookFixture)
        Db = Fixture
        ' Use runs for each test instance, before any layout is saved or read.
        Db.Use()
    End Sub

    ''' <summary>
    ''' Shows a new grid with one row and Codigo before Nombre. The view is returned after messages
    ''' are pumped, because callers read its columns at once.
    ''' </summary>
    Private Shared Function NewGrid(ByVal Host As Form) As DevExpress.XtraGrid.Views.Grid.GridView
        Dim table As New DataTable("Clientes")
        table.Columns.Add("Codigo", GetType(Integer))
        table.Columns.Add("Nombre", GetType(String))
        table.Rows.Add(1, "Uno")
        Dim grid As New DevExpress.XtraGrid.GridControl() With {.Dock = DockStyle.Fill}
        Dim view As New DevExpress.XtraGrid.Views.Grid.GridView()
        grid.MainView = view
        grid.DataSource = table
        Host.Controls.Add(grid)
        Host.Show()
        Application.DoEvents()
        Return view
    End Function

    <Fact>
    Public Sub GridLayoutIsSavedForTheUserAndRestored()
        Using first As New Form()
            Dim view = NewGrid(first)
            ' The width of 240 and the swapped column order are the two changes that the restore
            ' must bring back.
            view.Columns("Nombre").Width = 240
            view.Columns("Nombre").VisibleIndex = 0
            view.Columns("Codigo").VisibleIndex = 1
            ' The layout is saved under the keys "xTEST01" and "GridClientes" with an empty third
            ' key, and the reads below use the same three keys.
            CLS_ControlsLayouts.SaveLayout("xTEST01", "GridClientes", String.Empty, CObj(view))
        End Using
        Assert.Contains("240", CLS_ControlsLayouts.GetLayoutXml("xTEST01", "GridClientes", String.Empty))
        ' While ModFunciones.DesignMode is True, GetLayoutXml returns an empty string for the same
        ' keys. The Finally turns it off again so that RestoreLayout below finds the saved layout.
        LORVAVEX.MINETRA.CoreFoundation.eBOOK.ModFunciones.DesignMode = True
        Try
            Assert.Equal(String.Empty, CLS_ControlsLayouts.GetLayoutXml("xTEST01", "GridClientes", String.Empty))
        Finally
            LORVAVEX.MINETRA.CoreFoundation.eBOOK.ModFunciones.DesignMode = False
        End Try
        Using second As New Form()
            Dim view = NewGrid(second)
            ' A new grid starts with its default width and order, so the checks after
            ' RestoreLayout show that the values came from the saved layout.
            Assert.NotEqual(240, view.Columns("Nombre").Width)
            Assert.Equal({"Codigo", "Nombre"}, view.VisibleColumns.Select(Function(c) c.FieldName).ToArray())
            CLS_ControlsLayouts.RestoreLayout("xTEST01", "GridClientes", String.Empty, CObj(view))
            Assert.Equal(240, view.Columns("Nombre").Width)
            Assert.Equal({"Nombre", "Codigo"}, view.VisibleColumns.Select(Function(c) c.FieldName).ToArray())
        End Using
    End Sub
End Class

''' <summary>
''' Creates an Estuder database and puts it into GLOBAL.CONFIG with no Pass or System database, then
''' uses the generated adapter to insert, read, fill, update and delete rows.
''' </summary>
<Collection("GLOBAL.CONFIG")>
Public Class RibbonConfigurationAdapterTests

    <Fact>
    Public Sub RibbonConfigurationRowsAreReadAndWrittenThroughTheAdapter()
        Dim estuder = TestDatabase.Create("003_LORVAVEXMINETRACoreFoundation/src/Database/System.sql", "Estuder")
        TestDatabase.UseConfig(Nothing, Nothing, TestDatabase.DatabaseOf(estuder))
        Using adapter As New dbFACTURaNTsralriRaSetTableAdapters.dbRibbonConfigurationTableAdapter()
            ' Insert returns the number of rows affected. The page row gets parent 0, and its
            ' generated Id is read back to become the button's parent.
            Assert.Equal(1, adapter.Insert(0, "Inicio", Nothing, 1, 1))
            Dim table = adapter.GetData()
            Dim page = table.Rows.Cast(Of DataRow)().Single()
            Assert.Equal(1, adapter.Insert(CInt(page("Id")), "Guardar", 42L, 1, 2))

            Dim set1 As New dbFACTURaNTsralriRaSet()
            ' Fill returns the number of rows loaded: the page and the button.
            Assert.Equal(2, adapter.Fill(set1.dbRibbonConfiguration))
            Dim button = set1.dbRibbonConfiguration.Select("ItemType = 2").Single()
            Assert.Equal(42L, CLng(button("MenuOptionId")))
            button("Description") = "Guardar documento"
            button("Order") = 3
            Dim row As DataRow = set1.dbRibbonConfiguration.NewRow()
            row("ParentId") = page("Id")
            row("Description") = "Borrar"
            row("ItemType") = 2
            set1.dbRibbonConfiguration.Rows.Add(row)
            ' Update sends both the edited button and the new Borrar row, so two rows are
            ' affected.
            Assert.Equal(2, adapter.Update(set1))

            table = adapter.GetData()
            Assert.Equal({"Inicio", "Guardar documento", "Borrar"}, table.Rows.Cast(Of DataRow)().OrderBy(Function(r) CInt(r("Id"))).Select(Function(r) CStr(r("Description"))).ToArray())
            Assert.Equal(3, CInt(table.Select("Description = 'Guardar documento'").Single()("Order")))
            Dim borrar = table.Select("Description = 'Borrar'").Single()
            ' Delete matches on the row's values and returns 1 when exactly one row is removed,
            ' which leaves only the page and the edited button.
            Assert.Equal(1, adapter.Delete(CInt(borrar("Id")), CInt(borrar("ParentId")), "Borrar", Nothing, Nothing, 2))
            Assert.Equal(2, adapter.GetData().Rows.Count)
        End Using
    End Sub
End Class
