Imports System.Windows.Forms
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.WinForms.eBook.Controls
Imports LORVAVEX.MINETRA.WinForms.eBOOK.Forms

''' <summary>The integrator configuration wizard (IntegratorConfigForm) on an eBook database of the SQL Server stand-in.</summary>
<Collection("GLOBAL.CONFIG")>
Public Class IntegratorConfigWizardTests
    Implements IClassFixture(Of EBookFixture)

    Private ReadOnly Db As EBookFixture

    ''' <summary>
    ''' xUnit builds a new instance per test, so Use runs before each test on the shared fixture.
    ''' </summary>
    Public Sub New(ByVal Fixture As EBookFixture)
        Db = Fixture
        Db.Use()
    End Sub

    ''' <summary>A control of the form by the name its designer gives it.</summary>
    Private Shared Function Ctl(Of T)(ByVal Form As Form, ByVal Name As String) As T
        ' The designer's controls are reached by reading a property by name, public or not. A
        ' misspelt name makes GetProperty return Nothing, and the call then fails with a
        ' NullReferenceException.
        Return CType(Form.GetType().GetProperty(Name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(Form, Nothing), T)
    End Function

    Private Shared Sub PressNext(ByVal Form As IntegratorConfigForm)
        ' DoEvents after the click lets the page change and its validation and message boxes run
        ' before the caller checks anything.
        Ctl(Of DevExpress.XtraWizard.WizardControl)(form, "wizIntegratorConfig").PerformClick("Next")
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub WizardStepOneRefusesAMissingCodeDescriptionOrBookAndATakenCode()
        ' The book must exist for the lookup. "TOMADO" is saved only when absent, because the
        ' fixture's database outlives a single test.
        Db.BookId("IntPedidos", "Folio", "Cliente")
        Dim taken As New CLS_IntegratorConfig_Info With {.Key = "TOMADO", .Description = "Ya existe", .BookName = "IntPedidos"}
        If Not New CLS_IntegratorConfig_BAL().IntegratorExists("TOMADO") Then Call New CLS_IntegratorConfig_BAL().Save(taken)
        Using boxes As New MessageBoxes(), form As New IntegratorConfigForm()
            form.Show()
            Application.DoEvents()
            ' The first Next moves past the opening page; the page it lands on is step one, which
            ' is kept so the test can tell whether the wizard left it.
            PressNext(form)
            Dim wizard = Ctl(Of DevExpress.XtraWizard.WizardControl)(form, "wizIntegratorConfig")
            Dim stepOne = wizard.SelectedPage
            Dim code = Ctl(Of DevExpress.XtraEditors.TextEdit)(form, "treStructureCodeRows_Step1")
            Dim description = Ctl(Of DevExpress.XtraEditors.TextEdit)(form, "txtTreeDesc_Step1")
            Dim book = Ctl(Of DevExpress.XtraEditors.LookUpEdit)(form, "txtCtrlGroupLevel_Step3")

            ' Each of the next four presses is refused. The first has nothing filled in, the
            ' second only a code, the third a code and a description, and the fourth has
            ' everything but a code that is already saved.
            PressNext(form)
            code.EditValue = "SINDESC"
            PressNext(form)
            description.EditValue = "Sin libro"
            PressNext(form)
            book.EditValue = "IntPedidos"
            code.EditValue = "TOMADO"
            PressNext(form)

            ' After the refusals the wizard is still on step one and nothing was saved (Id stays
            ' 0). Four boxes were shown: three with "Faltan campos requeridos." and then the one
            ' for the taken code.
            Assert.Same(stepOne, wizard.SelectedPage)
            Assert.Equal(0, form.IntegratorConfigInfo.Id)
            Assert.Equal(4, boxes.Texts.Count)
            Assert.All(boxes.Texts.Take(3), Sub(m) Assert.Contains("Faltan campos requeridos.", m))
            Assert.Contains("El integrador TOMADO ya existe.", boxes.Texts(3))
            ' A refused step stores none of the partial entries.
            Assert.False(New CLS_IntegratorConfig_BAL().IntegratorExists("SINDESC"))

            ' With a free code, step one both saves the integrator and advances, so the integrator
            ' exists before the wizard ends.
            code.EditValue = "NUEVO"
            PressNext(form)
            Assert.NotSame(stepOne, wizard.SelectedPage)
            Assert.True(New CLS_IntegratorConfig_BAL().IntegratorExists("NUEVO"))
        End Using
    End Sub

    <Fact>
    Public Sub WizardConfiguresAnIntegratorWithASubsetAPageAndAProcess()
        Db.BookId("IntPedidos", "Folio", "Cliente")
        Db.BookId("IntPartidas", "Pedido", "Articulo")
        ' The schedule "AGVENTAS" is created once, so that step one's schedule lookup can select
        ' it.
        If New CLS_ScheduleConfigBAL().GetScheduleConfig("AGVENTAS") Is Nothing Then
            Call New CLS_ScheduleConfigBAL().Save(New CLS_ScheduleConfigInfo With {.Code = "AGVENTAS", .Name = "Agenda de ventas"})
        End If
        Using boxes As New MessageBoxes(), form As New IntegratorConfigForm()
            form.Show()
            Application.DoEvents()
            PressNext(form)
            Ctl(Of DevExpress.XtraEditors.TextEdit)(form, "treStructureCodeRows_Step1").EditValue = "VENTAS"
            Ctl(Of DevExpress.XtraEditors.TextEdit)(form, "txtTreeDesc_Step1").EditValue = "Integrador de ventas"
            Ctl(Of DevExpress.XtraEditors.TextEdit)(form, "txtTreeName_Step1").EditValue = "Ventas"
            Ctl(Of DevExpress.XtraEditors.LookUpEdit)(form, "txtCtrlGroupLevel_Step3").EditValue = "IntPedidos"
            ' The spin editor holds a Decimal; 30 is saved as a RefreshDataTime of 30, which lies
            ' inside the 0..1440 range.
            Ctl(Of DevExpress.XtraEditors.SpinEdit)(form, "ctrlRowLimit").EditValue = 30D
            Dim views = Ctl(Of DevExpress.XtraEditors.LookUpEdit)(form, "luCodeDocuments")
            ' The view is the value in column 1 of the lookup's first row; ViewKey is later
            ' compared with whatever was picked here.
            views.EditValue = CType(views.Properties.DataSource, DataTable).Rows(0)(1)
            Ctl(Of DevExpress.XtraEditors.LookUpEdit)(form, "cboTree_Step2").EditValue = "AGVENTAS"
            PressNext(form)
            ' A valid step one saves and moves on to MinetraWizardPage3, and the form now carries
            ' the new positive Id that later checks use.
            Assert.Same(Ctl(Of Object)(form, "MinetraWizardPage3"), Ctl(Of DevExpress.XtraWizard.WizardControl)(form, "wizIntegratorConfig").SelectedPage)
            Dim id As Integer = form.IntegratorConfigInfo.Id
            Assert.True(id > 0)

            ' Each list step works the same way: Add makes a row, the test fills it in on the
            ' control, and Edit commits it before Next.
            Ctl(Of DevExpress.XtraEditors.SimpleButton)(form, "btnAddSubset").PerformClick()
            Ctl(Of CTRL_IntegratorSubset)(form, "GetSubsetControl").Rows(0).SubsetName = "Pedidos abiertos"
            Ctl(Of DevExpress.XtraEditors.SimpleButton)(form, "btnEditSubset").PerformClick()
            PressNext(form)
            Assert.Same(Ctl(Of Object)(form, "MinetraWizardPage2"), Ctl(Of DevExpress.XtraWizard.WizardControl)(form, "wizIntegratorConfig").SelectedPage)

            Ctl(Of DevExpress.XtraEditors.SimpleButton)(form, "btnAddTree_Step2").PerformClick()
            With Ctl(Of CTRL_IntegratorPages)(form, "CtrlIntegratorPages1").Rows(0)
                .Name = "Partidas"
                .Description = "Partidas del pedido"
                .BookName = "IntPartidas"
                ' The page's relation copies the master's Folio into the page book's Pedido.
                .FieldsRelations.Add(New CLS_IntegratorPage_Info.CLS_FieldRelation_Info With {.ParentFieldName = "Folio", .FieldName = "Pedido"})
            End With
            Ctl(Of DevExpress.XtraEditors.SimpleButton)(form, "btnEditTree_Step2").PerformClick()
            PressNext(form)
            Assert.Same(Ctl(Of Object)(form, "cwpSelDocsTargets"), Ctl(Of DevExpress.XtraWizard.WizardControl)(form, "wizIntegratorConfig").SelectedPage)

            ' The process step uses the same Add, fill in and Edit pattern, but its values are
            ' typed into the editor's controls.
            Ctl(Of DevExpress.XtraEditors.SimpleButton)(form, "btnAddRelationship").PerformClick()
            ' The user types the process in the step's editor.
            Dim typed As New Dictionary(Of String, String) From {{"Prompt", "Recalcular"}, {"ProgramSectionName", "IntegradorPrincipal"},
                                                                 {"ProcessType", "StoredProcedure"}, {"StoredProcedure", "spRecalcular"}}
            For Each entry In typed
                ' Controls are found by name through all nested children. Single fails if a name
                ' is missing or appears twice.
                Ctl(Of CTRL_Processes)(form, "ctrlProcessInfo10").ButtonConfig.Controls.Find(entry.Key, True).Single().Text = entry.Value
            Next
            Ctl(Of DevExpress.XtraEditors.SimpleButton)(form, "btnEditRelationship").PerformClick()
            PressNext(form)
            ' No box at all means every step was accepted.
            Assert.Empty(boxes.Texts)

            Dim saved = New CLS_IntegratorConfig_BAL().GetIntegratorConfig("VENTAS")
            Assert.Equal(id, saved.Id)
            Assert.Equal("Integrador de ventas", saved.Description)
            Assert.Equal("Ventas", saved.Name)
            Assert.Equal("IntPedidos", saved.BookName)
            Assert.Equal(CStr(views.EditValue), saved.ViewKey)
            Assert.Equal("AGVENTAS", saved.ScheduleKey)
            Assert.Equal(30, saved.RefreshDataTime)
            Assert.Equal("Pedidos abiertos", saved.Subsets.Single().SubsetName)
            Assert.Equal("IntPartidas", saved.Pages.Single().BookName)
            Assert.Equal({"Folio", "Pedido"}, {saved.Pages.Single().FieldsRelations.Single().ParentFieldName, saved.Pages.Single().FieldsRelations.Single().FieldName})
            ' The process is stored as a button keyed by the integrator's Id and its prompt, with
            ' IntegratorConfiguration as its program name.
            Dim process = New CLS_Button().FindBy(New CLS_ButtonInfo With {.IdConfiguracion = id, .Prompt = "Recalcular"}).Single()
            Assert.Equal(CLS_ButtonInfo.eProgramName.IntegratorConfiguration.ToString(), process.ProgramName)
            Assert.Equal({"IntegradorPrincipal", "spRecalcular", "StoredProcedure"}, {process.ProgramSectionName, process.StoredProcedure, process.ProcessType.ToString()})
        End Using

        ' Reopened, the process step shows the saved process in its editor, and an edit there is saved.
        Using boxes As New MessageBoxes(), form As New IntegratorConfigForm() With {.IntegratorConfigInfo = New CLS_IntegratorConfig_BAL().GetIntegratorConfig("VENTAS")}
            form.Show()
            Application.DoEvents()
            ' On a reopened integrator, four Next presses reach the process step, whose editor
            ' shows the saved process.
            For i = 1 To 4 : PressNext(form) : Next
            Dim editor = Ctl(Of CTRL_Processes)(form, "ctrlProcessInfo10").ButtonConfig
            Assert.Equal("Recalcular", editor.Controls.Find("Prompt", True).Single().Text)
            ' Only the stored procedure changes; Edit must save it without any box.
            editor.Controls.Find("StoredProcedure", True).Single().Text = "spRecalcularTodo"
            Ctl(Of DevExpress.XtraEditors.SimpleButton)(form, "btnEditRelationship").PerformClick()
            Assert.Empty(boxes.Texts)
        End Using
        ' The integrator has a single button, so looking it up by Id alone finds it with the new
        ' procedure.
        Assert.Equal("spRecalcularTodo", New CLS_Button().FindBy(New CLS_ButtonInfo With {.IdConfiguracion = New CLS_IntegratorConfig_BAL().GetIntegratorConfig("VENTAS").Id}).Single().StoredProcedure)
    End Sub

End Class
