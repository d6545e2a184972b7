Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.WinForms.eBook
Imports LORVAVEX.MINETRA.WinForms.eBook.Forms

Namespace eBOOK
    ''' <summary>
    ''' Capture of one book's documents: the header fields of the book's template as field editors
    ''' (CTRL_BASE, CTRL_FECHA for dates) over the document's header row, its detail rows in a
    ''' grid, and the document jobs that its form's ribbon calls (new, search, save, delete,
    ''' navigate...). The form's buttons follow the OnButtonVisibilityChange and
    ''' OnButtonEnabledChange events; status texts go out through OnSetProgramMessage.
    ''' </summary>
    Public Class CTRL_BookCapture
        Inherits System.Windows.Forms.UserControl

        ''' <summary>Which ribbon button a status change is for, and its new state.</summary>
        Public Class ButtonStatusEventArgs
            Inherits EventArgs

            Public Enum eButton
                NUEVO_DOCUMENTO
                GUARDAR_DOCUMENTO
                BORRAR_DOCUMENTO
                BUSQUEDA_AVANZADA
                IMPORTAR_DOCUMENTO
                EXPORTAR_DOCUMENTO
                NAVEGAR_RESGISTROS
                EXPORTAR_DETALLES_EXCEL
                IMPORTAR_DETALLES_EXCEL
                NOTAS
                REPORTES
                PROCESO_OPCIONAL
                LISTA_TAREAS
                CONSULTAR_FORMULAS
                AYUDA_TECLAS
                FIRMAR_DOCUMENTO
            End Enum

            Public Property Button As eButton
            Public Property Visible As Boolean
            Public Property Enabled As Boolean

            Public Sub New(ByVal Button As eButton, ByVal Visible As Boolean, ByVal Enabled As Boolean)
                Me.Button = Button
                Me.Visible = Visible
                Me.Enabled = Enabled
            End Sub
        End Class

        Public Event OnSetProgramMessage(ByVal sender As Object, ByVal e As String)
        Public Event OnButtonVisibilityChange(ByVal sender As Object, ByVal e As ButtonStatusEventArgs)
        Public Event OnButtonEnabledChange(ByVal sender As Object, ByVal e As ButtonStatusEventArgs)

#Region "Propiedades"
        Public Property BookId As Integer
        ''' <summary>The template (view) whose fields are captured; 0 takes the book's own template.</summary>
        Public Property TemplateId As Integer
        ''' <summary>The document to show when loading; 0 starts a new one. After that, the shown document.</summary>
        Public Property DocumentNumber As Integer
        ''' <summary>Only DocumentNumber is shown: no navigation, search or new document.</summary>
        Public Property OnlyOneDocument As Boolean
        Public Property [ReadOnly] As Boolean
        Public Property ParameterValues As Hashtable
        Public Property SessionId As Integer
        Public Property UrlDocumentation As String
        Public Property FormParent As Form
        Public Property ExitBarButtonItem As DevExpress.XtraBars.BarButtonItem
        Public Property ProgressBarEditItem As DevExpress.XtraBars.BarEditItem
        Public Property RepositoryItemProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
        ''' <summary>The shown document's header (dtEnc) and detail (dtDet) tables.</summary>
        Public Property BookDataSet As DataSet
        Public Property BookDoc As CLS_BookDocument
        Public Property objDocumentUI As Book.CLS_Book_Document
        ''' <summary>The captured header fields of the template, in capture order.</summary>
        Public Property HeaderFields As List(Of CLS_Template_Fields)
        ''' <summary>Whether the last GuardarDocumento saved, and the number it saved under.</summary>
        Public Property SavedDocument As Boolean
        Public Property SavedDocumentNumber As Integer
        Public ReadOnly Property NavigatorPanel As New FlowLayoutPanel() With {.Name = "NavigatorPanel", .Dock = DockStyle.Top, .Height = 32, .Visible = False}
        Public ReadOnly Property DetailsGrid As New DataGridView() With {.Name = "DetailsGrid", .Dock = DockStyle.Fill}
        ''' <summary>The capture's layout: the header fields, then the details group.</summary>
        Public ReadOnly Property LayoutControl1 As New DevExpress.XtraLayout.LayoutControl() With {.Name = "LayoutControl1", .Dock = DockStyle.Fill}
        ''' <summary>The same layout, as the windows that host the capture name it.</summary>
        Public ReadOnly Property LayoutControl As DevExpress.XtraLayout.LayoutControl
            Get
                Return LayoutControl1
            End Get
        End Property
        ''' <summary>The header's field editors, as a list (HeaderControls.Controls).</summary>
        Public ReadOnly Property HeaderControls As HeaderEditors
            Get
                Return New HeaderEditors(If(objDocumentUI Is Nothing, New List(Of Control)(), objDocumentUI.HeaderPanel.Controls.Cast(Of Control)().ToList()))
            End Get
        End Property

        Public Class HeaderEditors
            Public ReadOnly Property Controls As List(Of Control)

            Public Sub New(ByVal Controls As List(Of Control))
                Me.Controls = Controls
            End Sub
        End Class

        ''' <summary>The group of LayoutControl1 that holds the detail grid.</summary>
        Public ReadOnly Property DetailsControlGroup As New DevExpress.XtraLayout.LayoutControlGroup() With {.Name = "DetailsControlGroup", .Text = "Detalles"}
#End Region

        Private ReadOnly HeaderHost As New Panel() With {.Name = "HeaderHost", .Dock = DockStyle.Top, .Height = 120}
        Private ReadOnly DocumentLabel As New Label() With {.Name = "DocumentLabel", .AutoSize = True, .Margin = New Padding(12, 8, 3, 3)}
        Private CurrentEditor As CTRL_BASE

        Public Sub New()
            HeaderHost.Dock = DockStyle.None
            DetailsGrid.Dock = DockStyle.None
            LayoutControl1.Root.AddItem(New DevExpress.XtraLayout.LayoutControlItem() With {.Name = "HeaderItem", .Control = HeaderHost, .TextVisible = False})
            DetailsControlGroup.AddItem(New DevExpress.XtraLayout.LayoutControlItem() With {.Name = "DetailsItem", .Control = DetailsGrid, .TextVisible = False})
            LayoutControl1.Root.AddItem(DetailsControlGroup)
            Controls.Add(LayoutControl1)
            Controls.Add(NavigatorPanel)
            For Each nav In {Tuple.Create("FirstButton", "|<"), Tuple.Create("PreviousButton", "<"), Tuple.Create("NextButton", ">"), Tuple.Create("LastButton", ">|")}
                Dim b As New Button() With {.Name = nav.Item1, .Text = nav.Item2, .Width = 40}
                AddHandler b.Click, AddressOf NavigatorButton_Click
                NavigatorPanel.Controls.Add(b)
            Next
            NavigatorPanel.Controls.Add(DocumentLabel)
        End Sub

#Region "Carga"
        ''' <summary>
        ''' Reads the book and its template's header fields, builds an editor for each and shows
        ''' DocumentNumber (or a new document when it is 0).
        ''' </summary>
        Public Sub LoadData()
            BookDoc = New CLS_BookDocument(BookId)
            If BookDoc.Book Is Nothing Then Throw New ArgumentException(String.Format("No existe el libro {0}", BookId))
            Dim fieldsTemplate As Integer = If(TemplateId > 0, TemplateId, BookDoc.Book.TemplateId)
            Dim fields As List(Of CLS_Template_Fields) = CLS_Template_Fields.FindBy(New CLS_Template_Fields With {.TemplateId = fieldsTemplate}).Cast(Of CLS_Template_Fields)().ToList()
            HeaderFields = fields.Where(Function(f) Char.ToUpper(f.SectionType) = "E"c AndAlso Not f.Hide).OrderBy(Function(f) f.TabIndex).ThenBy(Function(f) f.Id).ToList()

            objDocumentUI = New Book.CLS_Book_Document(BookDoc)
            HeaderHost.Controls.Clear()
            HeaderHost.Controls.Add(objDocumentUI.HeaderPanel)
            For Each field As CLS_Template_Fields In HeaderFields
                Dim editor As CTRL_BASE
                Select Case field.FieldType.Trim.ToUpper
                    Case "DATE", "FECHA", "DATETIME", "SMALLDATETIME", "SYSTEM.DATETIME"
                        editor = New CTRL_FECHA(field, objDocumentUI)
                    Case Else
                        editor = New CTRL_BASE(field, objDocumentUI)
                End Select
                editor.Name = field.FieldName
                editor.btcFileName.Text = field.Description
                AddHandler editor.Enter, Sub(s, e) CurrentEditor = CType(s, CTRL_BASE)
                objDocumentUI.HeaderPanel.Controls.Add(editor)
            Next
            HeaderHost.Height = Math.Max(60, HeaderFields.Count * 32 + 12)
            LayoutControl1.PerformLayout()
            LayoutControl1.SetDefaultLayout()

            For Each b As ButtonStatusEventArgs.eButton In [Enum].GetValues(GetType(ButtonStatusEventArgs.eButton))
                RaiseEvent OnButtonVisibilityChange(Me, New ButtonStatusEventArgs(b, IsAvailable(b), True))
            Next
            If DocumentNumber > 0 Then
                ShowDocument(DocumentNumber)
            Else
                NuevoDocumento()
            End If
        End Sub

        ''' <summary>The jobs this capture offers for the book as it is set up.</summary>
        Private Function IsAvailable(ByVal Button As ButtonStatusEventArgs.eButton) As Boolean
            Select Case Button
                Case ButtonStatusEventArgs.eButton.NUEVO_DOCUMENTO, ButtonStatusEventArgs.eButton.BUSQUEDA_AVANZADA, ButtonStatusEventArgs.eButton.NAVEGAR_RESGISTROS
                    Return Not OnlyOneDocument
                Case ButtonStatusEventArgs.eButton.GUARDAR_DOCUMENTO, ButtonStatusEventArgs.eButton.BORRAR_DOCUMENTO, ButtonStatusEventArgs.eButton.IMPORTAR_DOCUMENTO
                    Return Not [ReadOnly]
                Case ButtonStatusEventArgs.eButton.EXPORTAR_DOCUMENTO, ButtonStatusEventArgs.eButton.EXPORTAR_DETALLES_EXCEL,
                     ButtonStatusEventArgs.eButton.CONSULTAR_FORMULAS, ButtonStatusEventArgs.eButton.AYUDA_TECLAS
                    Return True
                Case ButtonStatusEventArgs.eButton.IMPORTAR_DETALLES_EXCEL
                    Return Not [ReadOnly]
                Case ButtonStatusEventArgs.eButton.REPORTES
                    Return BookReports().Count > 0
                Case ButtonStatusEventArgs.eButton.PROCESO_OPCIONAL
                    Return Not String.IsNullOrWhiteSpace(BookDoc.Book.OptionalProcess)
                Case ButtonStatusEventArgs.eButton.LISTA_TAREAS
                    Return BookTaskLists().Count > 0
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>Loads document Number into the editors and the detail grid.</summary>
        Private Sub ShowDocument(ByVal Number As Integer)
            If Not BookDoc.Load(Number) Then
                RaiseEvent OnSetProgramMessage(Me, String.Format("El documento {0} no existe", Number))
                Return
            End If
            DocumentNumber = Number
            For Each editor As CTRL_BASE In Editors()
                editor.SetDocumentNumber(Number, 0)
            Next
            BindDocument()
            RaiseEvent OnButtonEnabledChange(Me, New ButtonStatusEventArgs(ButtonStatusEventArgs.eButton.BORRAR_DOCUMENTO, True, Not [ReadOnly]))
            RaiseEvent OnSetProgramMessage(Me, String.Format("Documento {0}", Number))
        End Sub

        Private Sub BindDocument()
            BookDataSet = New DataSet()
            BookDoc.dtEnc.TableName = "dtEnc"
            BookDoc.dtDet.TableName = "dtDet"
            BookDataSet.Tables.Add(BookDoc.dtEnc)
            BookDataSet.Tables.Add(BookDoc.dtDet)
            For Each c As DataColumn In BookDoc.dtDet.Columns
                c.ReadOnly = False
            Next
            AddHandler BookDoc.dtEnc.ColumnChanged, AddressOf Header_ColumnChanged
            DetailsGrid.DataSource = BookDoc.dtDet
            DetailsGrid.ReadOnly = [ReadOnly]
            For Each key In {"ID", "NUM_DOC"}
                If DetailsGrid.Columns.Contains(key) Then DetailsGrid.Columns(key).Visible = False
            Next
            DocumentLabel.Text = If(BookDoc.DocumentNumber > 0, String.Format("Documento {0}", BookDoc.DocumentNumber), "Documento nuevo")
        End Sub

        ''' <summary>A header value set in the document (by a window that hosts the capture) shows in its field's editor.</summary>
        Private Sub Header_ColumnChanged(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
            Dim editor As CTRL_BASE = Editors().FirstOrDefault(Function(c) c.Field IsNot Nothing AndAlso String.Equals(c.Field.FieldName, e.Column.ColumnName, StringComparison.OrdinalIgnoreCase))
            If editor Is Nothing Then Return
            Dim text As String = objDocumentUI.GetText(editor.Field)
            If editor.txtField.Text <> text Then editor.txtField.Text = text
        End Sub

        Private Function Editors() As List(Of CTRL_BASE)
            Return objDocumentUI.HeaderPanel.Controls.OfType(Of CTRL_BASE)().ToList()
        End Function
#End Region

#Region "Documento"
        ''' <summary>Empties the capture for a new document, with each field's default value.</summary>
        Public Sub NuevoDocumento()
            BookDoc.NewDocument()
            DocumentNumber = 0
            For Each editor As CTRL_BASE In Editors()
                editor.ClearControl()
                If ParameterValues IsNot Nothing Then editor.InitDefaultValue(ParameterValues) Else editor.InitDefaultValue(String.Empty)
            Next
            BindDocument()
            RaiseEvent OnButtonEnabledChange(Me, New ButtonStatusEventArgs(ButtonStatusEventArgs.eButton.BORRAR_DOCUMENTO, True, False))
            RaiseEvent OnSetProgramMessage(Me, "Documento nuevo")
        End Sub

        ''' <summary>
        ''' Validates every field and saves the document (new or changed); SavedDocument and
        ''' SavedDocumentNumber tell the result.
        ''' </summary>
        Public Sub GuardarDocumento()
            SavedDocument = False
            If [ReadOnly] OrElse BookDoc Is Nothing Then Return
            If Not objDocumentUI.DataIsValid Then
                RaiseEvent OnSetProgramMessage(Me, "Hay campos con valores no válidos")
                Return
            End If
            DetailsGrid.EndEdit()
            BindingContext(BookDoc.dtDet).EndCurrentEdit()
            Dim number As Integer = BookDoc.Save()
            SavedDocument = True
            SavedDocumentNumber = number
            ShowDocument(number)
        End Sub

        ''' <summary>Deletes the shown document and starts a new one.</summary>
        Public Sub BorrarDocumento()
            If [ReadOnly] OrElse BookDoc Is Nothing OrElse BookDoc.DocumentNumber = 0 Then Return
            Dim number As Integer = BookDoc.DocumentNumber
            If BookDoc.Delete() Then
                NuevoDocumento()
                RaiseEvent OnSetProgramMessage(Me, String.Format("Se borró el documento {0}", number))
            End If
        End Sub

        ''' <summary>Lists the book's documents; the chosen one is shown.</summary>
        Public Sub BusquedaAvanzada()
            If BookDoc Is Nothing OrElse OnlyOneDocument Then Return
            Using search As New xEBA200022()
                search.Text = BookDoc.Book.Description
                search.TableName = BookDoc.HeaderTableName
                search.ConnectionString = BookDoc.ConnectionString
                search.AFGVGrid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() With {.FieldName = "NUM_DOC", .Caption = "Documento", .Name = "NUM_DOC", .VisibleIndex = 0})
                For Each field As CLS_Template_Fields In HeaderFields
                    search.AFGVGrid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() With {.FieldName = field.FieldName, .Caption = field.Description, .Name = field.FieldName, .VisibleIndex = search.AFGVGrid.Columns.Count})
                Next
                search.ShowDialog()
                If search.SelectedRow IsNot Nothing Then ShowDocument(CInt(search.SelectedRow("NUM_DOC")))
            End Using
        End Sub

        ''' <summary>Shows or hides the record navigator (first, previous, next, last).</summary>
        Public Sub NavegarRegistros()
            If OnlyOneDocument Then Return
            NavigatorPanel.Visible = Not NavigatorPanel.Visible
        End Sub

        Private Sub NavigatorButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            If BookDoc Is Nothing Then Return
            Dim number As Integer
            Select Case CType(sender, Control).Name
                Case "FirstButton" : number = BookDoc.FirstNumber()
                Case "PreviousButton" : number = BookDoc.PreviousNumber()
                Case "NextButton" : number = BookDoc.NextNumber()
                Case Else : number = BookDoc.LastNumber()
            End Select
            If number > 0 Then ShowDocument(number) Else RaiseEvent OnSetProgramMessage(Me, "No hay más documentos")
        End Sub

        ''' <summary>F4 opens the help of the field being edited.</summary>
        Public Sub HotKey(ByVal e As KeyEventArgs)
            If e.KeyCode <> Keys.F4 OrElse objDocumentUI Is Nothing Then Return
            Dim editor As CTRL_BASE = If(Editors().FirstOrDefault(Function(c) c.ContainsFocus), CurrentEditor)
            If editor Is Nothing OrElse editor.Field Is Nothing OrElse editor.Field.HelpId <= 0 Then Return
            Dim help As CoreFoundation.eBook.EntityObjects.CLS_TabEstInfo = New CLS_HELP().GetHelp(editor.Field.HelpId)
            Dim perform As New CLS_PERFORMHELP(editor.txtField, help, editor.Field.Multiple, String.Empty, BookId)
            perform.PerformHelp()
            e.Handled = True
        End Sub
#End Region

#Region "Intercambio"
        ''' <summary>Writes the shown document (header and details) to an XML file the user names.</summary>
        Public Sub ExportarDocumento()
            If BookDataSet Is Nothing Then Return
            Using dialog As New SaveFileDialog() With {.Filter = "XML (*.xml)|*.xml", .FileName = String.Format("{0}_{1}.xml", BookDoc.Book.Name, BookDoc.DocumentNumber)}
                If dialog.ShowDialog() = DialogResult.OK Then
                    BookDataSet.WriteXml(dialog.FileName, XmlWriteMode.WriteSchema)
                    RaiseEvent OnSetProgramMessage(Me, String.Format("Documento exportado a {0}", dialog.FileName))
                End If
            End Using
        End Sub

        ''' <summary>Takes header values and details from an exported XML file into a new document (saved with GuardarDocumento).</summary>
        Public Sub ImportarDocumento()
            If [ReadOnly] OrElse BookDoc Is Nothing Then Return
            Using dialog As New OpenFileDialog() With {.Filter = "XML (*.xml)|*.xml"}
                If dialog.ShowDialog() <> DialogResult.OK Then Return
                Dim source As New DataSet()
                source.ReadXml(dialog.FileName)
                NuevoDocumento()
                If source.Tables.Contains("dtEnc") AndAlso source.Tables("dtEnc").Rows.Count > 0 Then
                    CopyRow(source.Tables("dtEnc").Rows(0), BookDoc.dtEnc.Rows(0))
                End If
                If source.Tables.Contains("dtDet") Then
                    For Each detail As DataRow In source.Tables("dtDet").Rows
                        Dim row As DataRow = BookDoc.dtDet.NewRow()
                        CopyRow(detail, row)
                        BookDoc.dtDet.Rows.Add(row)
                    Next
                End If
                For Each editor As CTRL_BASE In Editors()
                    editor.SetDocumentNumber(0, 0)
                Next
                RaiseEvent OnSetProgramMessage(Me, String.Format("Documento importado de {0}", dialog.FileName))
            End Using
        End Sub

        Private Shared Sub CopyRow(ByVal Source As DataRow, ByVal Target As DataRow)
            For Each c As DataColumn In Target.Table.Columns
                If {"ID", "NUM_DOC"}.Contains(c.ColumnName.ToUpper) OrElse Not Source.Table.Columns.Contains(c.ColumnName) Then Continue For
                Dim value As Object = Source(c.ColumnName)
                Target(c) = If(IsDBNull(value), DBNull.Value, Convert.ChangeType(value, c.DataType))
            Next
        End Sub

        ''' <summary>Writes the detail rows to a workbook the user names, and opens it.</summary>
        Public Sub ExportarDetallesAExcel()
            If BookDoc Is Nothing Then Return
            Using dialog As New SaveFileDialog() With {.Filter = "Excel (*.xlsx)|*.xlsx", .FileName = String.Format("{0}_{1}.xlsx", BookDoc.Book.Name, BookDoc.DocumentNumber)}
                If dialog.ShowDialog() = DialogResult.OK Then
                    LORVAVEX.EVRERA.BusinessLayer.CLS_Excel.Save2ExcelFile(BookDoc.dtDet.DefaultView.ToTable(False, BookDoc.dtDet.Columns.Cast(Of DataColumn)().Where(Function(c) Not {"ID", "NUM_DOC"}.Contains(c.ColumnName.ToUpper)).Select(Function(c) c.ColumnName).ToArray()), dialog.FileName, True)
                End If
            End Using
        End Sub

        ''' <summary>
        ''' Adds detail rows from the first sheet of a workbook the user chooses: its first row
        ''' names the columns, each further row is a detail (columns the book lacks are skipped).
        ''' </summary>
        Public Sub ImportarDetallesDesdeExcel()
            If [ReadOnly] OrElse BookDoc Is Nothing Then Return
            Using dialog As New OpenFileDialog() With {.Filter = "Excel (*.xlsx;*.xls)|*.xlsx;*.xls"}
                If dialog.ShowDialog() <> DialogResult.OK Then Return
                Using stream As New IO.FileStream(dialog.FileName, IO.FileMode.Open, IO.FileAccess.Read)
                    Dim sheet As NPOI.SS.UserModel.ISheet = NPOI.SS.UserModel.WorkbookFactory.Create(stream).GetSheetAt(0)
                    Dim header As NPOI.SS.UserModel.IRow = sheet.GetRow(sheet.FirstRowNum)
                    Dim formatter As New NPOI.SS.UserModel.DataFormatter()
                    For r As Integer = sheet.FirstRowNum + 1 To sheet.LastRowNum
                        Dim source As NPOI.SS.UserModel.IRow = sheet.GetRow(r)
                        If source Is Nothing Then Continue For
                        Dim detail As DataRow = BookDoc.dtDet.NewRow()
                        For c As Integer = header.FirstCellNum To header.LastCellNum - 1
                            Dim name As String = formatter.FormatCellValue(header.GetCell(c)).Trim
                            If name = String.Empty OrElse Not BookDoc.dtDet.Columns.Contains(name) OrElse {"ID", "NUM_DOC"}.Contains(name.ToUpper) Then Continue For
                            Dim text As String = formatter.FormatCellValue(source.GetCell(c))
                            detail(name) = If(text = String.Empty, DBNull.Value, Convert.ChangeType(text, BookDoc.dtDet.Columns(name).DataType))
                        Next
                        BookDoc.dtDet.Rows.Add(detail)
                    Next
                End Using
                RaiseEvent OnSetProgramMessage(Me, String.Format("Detalles importados de {0}", dialog.FileName))
            End Using
        End Sub
#End Region

#Region "Consultas"
        ''' <summary>Lists the keys the capture answers.</summary>
        Public Sub AyudaDeTeclas()
            MessageBox.Show("F4: ayuda del campo" & Environment.NewLine & "Doble clic en una fecha: fecha de hoy", "Teclas", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

        ''' <summary>Lists the template's fields that carry a formula.</summary>
        Public Sub ConsultarFormulas()
            Dim fields As List(Of CLS_Template_Fields) = CLS_Template_Fields.FindBy(New CLS_Template_Fields With {.TemplateId = If(TemplateId > 0, TemplateId, BookDoc.Book.TemplateId)}).Cast(Of CLS_Template_Fields)().Where(Function(f) Not String.IsNullOrWhiteSpace(f.Formula)).ToList()
            MessageBox.Show(If(fields.Count = 0, "El libro no tiene fórmulas", String.Join(Environment.NewLine, fields.Select(Function(f) String.Format("{0} = {1}", f.FieldName, f.Formula)))), "Fórmulas", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

        ''' <summary>Not offered (their buttons stay hidden): the books keep no notes or signatures per document.</summary>
        Public Sub Notas()
        End Sub
        Public Sub FirmarDocumento()
        End Sub

        ''' <summary>Runs the report the book names (Report1, Report2, by report name); with both, the user picks one from a menu.</summary>
        Public Sub Reportes()
            Choose(BookReports(), Sub(name) Call New CLS_Report().PerformReport(New CLS_ReportBAL().GetId(name), SessionId))
        End Sub

        ''' <summary>
        ''' Runs the book's optional process, a stored procedure on the book's database, on the shown
        ''' document: the header fields that OptionalParameters names (separated by ";" or ",") go as
        ''' parameters under their own names. The document is then shown again, as the process left it.
        ''' </summary>
        Public Sub ProcesoOpcional()
            If BookDoc Is Nothing OrElse String.IsNullOrWhiteSpace(BookDoc.Book.OptionalProcess) Then Return
            Dim parameters As New Hashtable
            For Each name As String In If(BookDoc.Book.OptionalParameters, String.Empty).Split({";"c, ","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(n) n.Trim)
                parameters(name) = BookDoc.dtEnc.Rows(0)(name)
            Next
            LORVAVEX.EVRERA.DataAccess.SqlHelper.ExecuteStoredProcedure(BookDoc.Book.OptionalProcess.Trim, parameters, BookDoc.ConnectionString, 0)
            If BookDoc.DocumentNumber > 0 Then ShowDocument(BookDoc.DocumentNumber)
            RaiseEvent OnSetProgramMessage(Me, String.Format("Se ejecutó el proceso {0}", BookDoc.Book.OptionalProcess))
        End Sub

        ''' <summary>Opens the task list the book names (TaskList1, TaskList2); with both, the user picks one from a menu.</summary>
        Public Sub ListaDeTareas()
            Choose(BookTaskLists(), Sub(id) Call New CLS_eBookElement().ExecuteTaskList(CInt(id), New Hashtable))
        End Sub

        Private Function BookReports() As List(Of String)
            Return {BookDoc.Book.Report1, BookDoc.Book.Report2}.Where(Function(r) Not String.IsNullOrWhiteSpace(r)).Select(Function(r) r.Trim).ToList()
        End Function

        Private Function BookTaskLists() As List(Of String)
            Return {BookDoc.Book.TaskList1, BookDoc.Book.TaskList2}.Where(Function(t) t > 0).Select(Function(t) CStr(t)).ToList()
        End Function

        ''' <summary>Runs Run on the only item, or on the one the user picks from a menu at the pointer.</summary>
        Private Shared Sub Choose(ByVal Items As List(Of String), ByVal Run As Action(Of String))
            If Items.Count < 2 Then Items.ForEach(Run) : Return
            Dim menu As New ContextMenuStrip() With {.Name = "ChooseMenu"}
            For Each item As String In Items
                menu.Items.Add(item, Nothing, Sub() Run(item))
            Next
            menu.Show(Cursor.Position)
        End Sub
#End Region

    End Class
End Namespace
