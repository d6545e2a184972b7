Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraLayout
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer

Namespace eBOOK.Controls
    ''' <summary>
    ''' Tabular capture of a book's documents, the sibling of CTRL_BookCapture: the documents of
    ''' BookDataset (one header row each) in a grid, and a capture group above it where one row is
    ''' captured with the header field editors of CTRL_BookCapture (CaptureHeader). "Nuevo" or
    ''' "Editar" (or a double click on a row) opens the capture group on a new or the chosen row;
    ''' Tsbtn_Save takes the captured values into the grid, Tsbtn_Cancel drops them. The rows reach
    ''' the database when the owner calls BookDataset.Update. With no rows yet, the capture of the
    ''' first one is open from the start.
    ''' </summary>
    Public Class CTRL_TabularBookCapture
        Inherits XtraUserControl

        Public Property BookId As Integer
        ''' <summary>The template (view) whose fields are captured; 0 takes the book's own template.</summary>
        Public Property TemplateId As Integer
        ''' <summary>The rows shown; set before LoadData.</summary>
        Public Property BookDataset As CLS_BookDataset

        ''' <summary>The editors of one row: the book's header fields over a one-row document.</summary>
        Public ReadOnly Property CaptureHeader As New CTRL_BookCapture() With {.Name = "CaptureHeader", .OnlyOneDocument = True}
        ''' <summary>CaptureHeader, under the name the integrator window saves its layout by.</summary>
        Public ReadOnly Property CtrlBookCapture As CTRL_BookCapture
            Get
                Return CaptureHeader
            End Get
        End Property
        Public ReadOnly Property GridControl1 As New GridControl() With {.Name = "GridControl1", .Height = 200}
        ''' <summary>The group of the row capture; enabled while a row is being captured.</summary>
        Public ReadOnly Property CaptureGroup As LayoutControlGroup
        Public ReadOnly Property Tsbtn_Save As New SimpleButton() With {.Name = "Tsbtn_Save", .Text = "Guardar"}
        Public ReadOnly Property Tsbtn_Cancel As New SimpleButton() With {.Name = "Tsbtn_Cancel", .Text = "Cancelar"}

        Private ReadOnly LayoutControl1 As New LayoutControl() With {.Name = "LayoutControl1", .Dock = DockStyle.Fill}
        Private ReadOnly GridView1 As New GridView() With {.Name = "GridView1"}
        Private ReadOnly Tsbtn_New As New SimpleButton() With {.Name = "Tsbtn_New", .Text = "Nuevo"}
        Private ReadOnly Tsbtn_Edit As New SimpleButton() With {.Name = "Tsbtn_Edit", .Text = "Editar"}
        ''' <summary>The grid row being edited; Nothing while a new row is captured.</summary>
        Private EditingRow As DataRow

        Public Sub New()
            CaptureHeader.DetailsControlGroup.Visible = False
            CaptureGroup = LayoutControl1.Root.AddGroup("Captura")
            CaptureGroup.Name = "CaptureGroup"
            CaptureGroup.AddItem(String.Empty, CaptureHeader).TextVisible = False
            CaptureGroup.AddItem(String.Empty, ButtonRow(Tsbtn_Save, Tsbtn_Cancel)).TextVisible = False
            LayoutControl1.AddItem(String.Empty, ButtonRow(Tsbtn_New, Tsbtn_Edit)).TextVisible = False
            LayoutControl1.AddItem(String.Empty, GridControl1).TextVisible = False
            GridView1.OptionsBehavior.Editable = False
            GridControl1.MainView = GridView1
            Controls.Add(LayoutControl1)
            AddHandler Tsbtn_New.Click, Sub() StartCapture(Nothing)
            AddHandler Tsbtn_Edit.Click, AddressOf EditFocusedRow
            AddHandler GridView1.DoubleClick, AddressOf EditFocusedRow
            AddHandler Tsbtn_Save.Click, AddressOf Tsbtn_Save_Click
            AddHandler Tsbtn_Cancel.Click, Sub() EndCapture()
        End Sub

        Private Shared Function ButtonRow(ByVal ParamArray Buttons As SimpleButton()) As FlowLayoutPanel
            Dim row As New FlowLayoutPanel() With {.Height = 32, .WrapContents = False}
            row.Controls.AddRange(Buttons)
            Return row
        End Function

        ''' <summary>The captured header fields of the template, in capture order.</summary>
        Public ReadOnly Property HeaderFields As List(Of CLS_Template_Fields)
            Get
                Return CaptureHeader.HeaderFields
            End Get
        End Property

        ''' <summary>Builds the field editors and one grid column per header field, and shows BookDataset's rows.</summary>
        Public Sub LoadData()
            CaptureHeader.BookId = BookId
            CaptureHeader.TemplateId = TemplateId
            CaptureHeader.LoadData()
            CaptureHeader.Height = Math.Max(60, HeaderFields.Count * 32 + 12)
            GridView1.Columns.Clear()
            For Each field As CLS_Template_Fields In HeaderFields
                GridView1.Columns.Add(New GridColumn() With {.FieldName = field.FieldName, .Caption = field.Description, .Name = "col" & field.FieldName,
                                                             .Visible = True, .VisibleIndex = GridView1.Columns.Count})
            Next
            GridControl1.DataSource = BookDataset.HeaderTable
            If BookDataset.HeaderTable.Rows.Count = 0 Then StartCapture(Nothing) Else EndCapture()
        End Sub

        Private Sub EditFocusedRow(ByVal sender As Object, ByVal e As EventArgs)
            Dim row As DataRow = GridView1.GetFocusedDataRow()
            If row IsNot Nothing Then StartCapture(row)
        End Sub

        ''' <summary>Opens the capture on Row's values, or on a new row's (the table's default values) when Row is Nothing.</summary>
        Private Sub StartCapture(ByVal Row As DataRow)
            EditingRow = Row
            CaptureHeader.NuevoDocumento()
            CopyValues(If(Row, BookDataset.HeaderTable.NewRow()), CaptureHeader.BookDoc.dtEnc.Rows(0))
            For Each editor As CTRL_BASE In CaptureHeader.objDocumentUI.HeaderPanel.Controls.OfType(Of CTRL_BASE)()
                editor.SetDocumentNumber(0, 0)
            Next
            CaptureGroup.Enabled = True
        End Sub

        Private Sub EndCapture()
            EditingRow = Nothing
            CaptureGroup.Enabled = False
        End Sub

        ''' <summary>Validates the editors and takes their values into the edited row, or into a new row of the grid.</summary>
        Private Sub Tsbtn_Save_Click(ByVal sender As Object, ByVal e As EventArgs)
            If Not CaptureGroup.Enabled OrElse Not CaptureHeader.objDocumentUI.DataIsValid Then Return
            Dim target As DataRow = If(EditingRow, BookDataset.HeaderTable.NewRow())
            CopyValues(CaptureHeader.BookDoc.dtEnc.Rows(0), target)
            If EditingRow Is Nothing Then BookDataset.HeaderTable.Rows.Add(target)
            EndCapture()
        End Sub

        ''' <summary>Copies the values of the columns both rows have, the document number excepted.</summary>
        Private Shared Sub CopyValues(ByVal Source As DataRow, ByVal Target As DataRow)
            For Each column As DataColumn In Target.Table.Columns
                If String.Equals(column.ColumnName, "NUM_DOC", StringComparison.OrdinalIgnoreCase) OrElse Not Source.Table.Columns.Contains(column.ColumnName) Then Continue For
                If Not Object.Equals(Target(column), Source(column.ColumnName)) Then Target(column) = Source(column.ColumnName)
            Next
        End Sub
    End Class
End Namespace
