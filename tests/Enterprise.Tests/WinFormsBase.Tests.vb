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

        Public ReadOnly SaveButton As New BarButtonItem() With {.Caption = "Guardar"}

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
            FormNameBarStaticItem.Caption = Name
        End Sub
    End Class

    Private Shared Function Find(Of T As Control)(ByVal Parent As Control, ByVal Name As String) As T
        Return CType(Parent.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Function StatusTexts(ByVal Strip As StatusStrip) As String()
        Application.DoEvents()
        Return Strip.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text).Where(Function(s) s <> "").ToArray()
    End Function

    ''' <summary>Runs Act on the first open form of type T once the modal loop shows it.</summary>
    Private Shared Sub WhenShown(Of T As Form)(ByVal Act As Action(Of T))
        Dim timer As New Timer() With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim form As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                   If form Is Nothing OrElse Not form.Visible Then Return
                                   timer.Stop()
                                   timer.Dispose()
                                   Act(form)
                               End Sub
        timer.Start()
    End Sub

    <Fact>
    Public Sub RibbonFormShowsItsPagesClientAndProgramMessage()
        Using form As New SampleRibbonForm()
            form.Show()
            form.ShowName()
            form.SetProgramMessage("Guardando...")
            Dim status As StatusStrip = form.Controls.OfType(Of RibbonStatusBar)().Single()
            Assert.Equal({"eBookGeneralRibbonForm", "Guardando..."}, StatusTexts(status))
            Assert.Contains(form.Controls.OfType(Of RibbonControl)().Single().Controls.Cast(Of Control)().SelectMany(Function(c) c.Controls.Cast(Of Control)()), Function(c) c.Text = "Inicio")
            Assert.NotNull(form.Controls.Find("Campo", True).SingleOrDefault())
            form.SetProgramMessage(String.Empty)
            Assert.Equal({"eBookGeneralRibbonForm"}, StatusTexts(status))
        End Using
        Using form As New MinetraGeneralXtraForm()
            form.Show()
            form.SetProgramMessage("Cargando librerías")
            Assert.Contains("Cargando librerías", StatusTexts(form.Controls.OfType(Of MinetraXtraStatusBar)().Single()))
        End Using
    End Sub

    <Fact>
    Public Sub ProgressDialogFollowsItsProgressTable()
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
            Assert.Equal("SP100011", splash.Name)
            Assert.Equal("MINETRA", Find(Of Label)(splash, "Label1").Text)
            Assert.Equal("Preparando, recolectando datos, por favor, espere...", splash.lblInfo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SaveAsPromptRefusesEmptyAndTakenNamesAndReturnsTheEnteredOne()
        Dim refusals As New List(Of String)
        WhenShown(Of xSaveAs)(Sub(dialog)
                                  Dim accept = Find(Of Button)(dialog, "AcceptSimpleButton")
                                  For Each Entry As String In {"   ", "informe"}
                                      dialog.TextEdit.Text = Entry
                                      accept.PerformClick()
                                      If dialog.Visible AndAlso dialog.DialogResult = DialogResult.None Then refusals.Add(dialog.TextEdit.ErrorText)
                                  Next
                                  dialog.TextEdit.Text = "  Informe nuevo "
                                  accept.PerformClick()
                              End Sub)
        Dim name = CLS_OpenCommonDialogs.PerformTextParameterDialog("Escriba el nombre", "Nombre", 30, New List(Of String) From {"Informe"})
        Assert.Equal("Informe nuevo", name)
        Assert.Equal(2, refusals.Count)
        Assert.All(refusals, Sub(e) Assert.NotEmpty(e))

        WhenShown(Of xSaveAs)(Sub(dialog) Find(Of Button)(dialog, "CancelSimpleButton").PerformClick())
        Assert.Equal("", CLS_OpenCommonDialogs.PerformTextParameterDialog("Escriba el nombre", "Nombre", 30, Nothing, "Copia"))
    End Sub

    <Fact>
    Public Sub DatePromptReturnsTheEnteredDate()
        WhenShown(Of SimpleDateSelection)(Sub(dialog)
                                              Assert.Equal("Fecha de corte", dialog.InstructionsLabelControl.Text)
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
        Dim folder = Path.Combine(Path.GetTempPath(), "wf-excel-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Try
            Using form As New Form()
                Dim grid As New DevExpress.XtraGrid.GridControl() With {.Dock = DockStyle.Fill}
                grid.MainView = New DevExpress.XtraGrid.Views.Grid.GridView()
                grid.DataSource = table
                Dim dgv As New DataGridView() With {.DataSource = table, .Dock = DockStyle.Bottom}
                form.Controls.Add(grid)
                form.Controls.Add(dgv)
                form.Show()
                Application.DoEvents()

                Dim gridFile = Path.Combine(folder, "grid.xlsx")
                CLS_Excel.ExportDx2ExcelFile(grid, gridFile)
                Using stream = File.OpenRead(gridFile)
                    Dim sheet = New NPOI.XSSF.UserModel.XSSFWorkbook(stream).GetSheetAt(0)
                    Assert.Equal("Nombre", sheet.GetRow(0).GetCell(1).StringCellValue)
                    Assert.Equal("Dos", sheet.GetRow(2).GetCell(1).StringCellValue)
                End Using

                Dim dgvFile = Path.Combine(folder, "tabla.xls")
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
