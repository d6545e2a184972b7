Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks

Namespace CRM.Forms
    ''' <summary>
    ''' Searches the clients of the eClient book by commercial name, RFC, key, phone and the six
    ''' lookups (line of business, executive, country, state, market segment, status), and opens
    ''' the client editor (MenuOptions.PerformClientEditForm) on the chosen client or on a new one,
    ''' handing it the lookup tables. A lookup table not given is read from the help bound to the
    ''' client's column (first column the value, second the name).
    ''' </summary>
    Public Class CompanySearchXtraUserControl
        Inherits DevExpress.XtraEditors.XtraUserControl

        ''' <summary>
        ''' The six tables can be set before Load to reuse catalogues already read; any left Nothing
        ''' is read in Load, and they stay available for handing to the client editor.
        ''' </summary>
        Public Property dtCoreBusiness As DataTable
        Public Property dtExecutives As DataTable
        Public Property dtCountry As DataTable
        Public Property dtState As DataTable
        Public Property dtMarketSegment As DataTable
        Public Property dtStatus As DataTable

        Friend WithEvents NameTextBox, RFCTextBox, CodeTextBox, PhoneTextBox As TextBox
        Friend WithEvents CoreBusinessComboBox, ExecutiveComboBox, CountryComboBox, StateComboBox, MarketSegmentComboBox, StatusComboBox As ComboBox
        Friend WithEvents SearchButton, NewButton As Button
        Friend WithEvents ResultsGrid As DataGridView

        Public Sub New()
            MyBase.New()
            Name = "CompanySearchXtraUserControl"
            ' With two columns and AutoSize, each AddField call adds a caption and an editor as
            ' one row; the panel docks at the top above the results.
            Dim filters As New TableLayoutPanel With {.Name = "FiltersPanel", .Dock = DockStyle.Top, .ColumnCount = 2, .AutoSize = True}
            NameTextBox = AddField(filters, "Nombre comercial", New TextBox With {.Name = "NameTextBox"})
            RFCTextBox = AddField(filters, "RFC", New TextBox With {.Name = "RFCTextBox"})
            CodeTextBox = AddField(filters, "Clave", New TextBox With {.Name = "CodeTextBox"})
            PhoneTextBox = AddField(filters, "Teléfono", New TextBox With {.Name = "PhoneTextBox"})
            CoreBusinessComboBox = AddField(filters, "Giro", NewLookup("CoreBusinessComboBox"))
            ExecutiveComboBox = AddField(filters, "Ejecutivo", NewLookup("ExecutiveComboBox"))
            CountryComboBox = AddField(filters, "País", NewLookup("CountryComboBox"))
            StateComboBox = AddField(filters, "Estado", NewLookup("StateComboBox"))
            MarketSegmentComboBox = AddField(filters, "Segmento de mercado", NewLookup("MarketSegmentComboBox"))
            StatusComboBox = AddField(filters, "Estatus", NewLookup("StatusComboBox"))
            SearchButton = New Button With {.Name = "SearchButton", .Text = "Buscar"}
            NewButton = New Button With {.Name = "NewButton", .Text = "Nuevo"}
            ' The buttons take the next two cells after the ten field rows: Buscar in the left
            ' column and Nuevo in the right.
            filters.Controls.Add(SearchButton)
            filters.Controls.Add(NewButton)
            ResultsGrid = New DataGridView With {.Name = "ResultsGrid", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
                                                 .AllowUserToDeleteRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
            ' The Fill grid is added before the Top panel so that the filters dock first and the
            ' grid fills the rest.
            Controls.Add(ResultsGrid)
            Controls.Add(filters)
        End Sub

        Private Sub CompanySearchXtraUserControl_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
            Try
                If dtCoreBusiness Is Nothing Then dtCoreBusiness = LookupTable(CLS_ClientInfo.FieldName.CoreBusinessId)
                If dtExecutives Is Nothing Then dtExecutives = LookupTable(CLS_ClientInfo.FieldName.CveEjecutivo)
                If dtCountry Is Nothing Then dtCountry = LookupTable(CLS_ClientInfo.FieldName.IdPais)
                If dtState Is Nothing Then dtState = LookupTable(CLS_ClientInfo.FieldName.IdEstado)
                If dtMarketSegment Is Nothing Then dtMarketSegment = LookupTable(CLS_ClientInfo.FieldName.MarketSegmentId)
                If dtStatus Is Nothing Then dtStatus = LookupTable(CLS_ClientInfo.FieldName.StatusId)
                ' Each filter gets an empty first entry, chosen, so an untouched lookup gives
                ' LookupValue 0 and adds no condition.
                BindLookup(CoreBusinessComboBox, dtCoreBusiness, True)
                BindLookup(ExecutiveComboBox, dtExecutives, True)
                BindLookup(CountryComboBox, dtCountry, True)
                BindLookup(StateComboBox, dtState, True)
                BindLookup(MarketSegmentComboBox, dtMarketSegment, True)
                BindLookup(StatusComboBox, dtStatus, True)
            Catch Ex As Exception
                MessageBox.Show(String.Format("Ha ocurrido una excepción al cargar los catálogos de clientes: '{0}'", Ex.Message), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Sub

        ''' <summary>Lists the clients that meet every filter given.</summary>
        Public Sub Search()
            Try
                ' Each lookup filter passes its numeric value, with 0 for the empty entry; the
                ' texts are passed trimmed.
                Dim clients As DataTable = New Client().GetSimpleSearchTable(NameTextBox.Text.Trim, RFCTextBox.Text.Trim, CodeTextBox.Text.Trim, LookupValue(CoreBusinessComboBox),
                                                                             0, LookupValue(MarketSegmentComboBox), LookupValue(StatusComboBox), String.Empty,
                                                                             LookupValue(CountryComboBox), LookupValue(StateComboBox), PhoneTextBox.Text.Trim, 0)
                ' The executive is the client's text key (CveEjecutivo), which the integer ExecutiveId can't hold.
                Dim executive As String = Convert.ToString(ExecutiveComboBox.SelectedValue)
                ' The executive filter runs on the rows already returned, through the view's
                ' RowFilter, on the column that CLS_ClientDAL maps to CveEjecutivo; quotes are
                ' doubled, so a key of O'N becomes 'O''N'.
                If executive <> String.Empty Then clients.DefaultView.RowFilter = String.Format("[{0}] = '{1}'", New LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.DefaultBooks.CLS_ClientDAL().ColumnOf(CLS_ClientInfo.FieldName.CveEjecutivo), executive.Replace("'", "''"))
                ' The grid binds to the table's DefaultView, so only the rows that pass the
                ' executive filter are shown.
                ResultsGrid.DataSource = clients
            Catch Ex As Exception
                MessageBox.Show(String.Format("Ha ocurrido una excepción al buscar los clientes: '{0}'", Ex.Message), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Sub

        Private Sub SearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SearchButton.Click
            Search()
        End Sub

        Private Sub NewButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewButton.Click
            ' The editor is asked for a new client with id 0, and the list is searched again only
            ' when it closes with OK, so a cancelled edit keeps the current results.
            If MenuOptions.PerformClientEditForm(0, Me) = DialogResult.OK Then Search()
        End Sub

        Private Sub ResultsGrid_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles ResultsGrid.CellDoubleClick
            ' A negative RowIndex is the header row, which has no client.
            If e.RowIndex < 0 Then Return
            Dim row As DataRowView = TryCast(ResultsGrid.Rows(e.RowIndex).DataBoundItem, DataRowView)
            ' The client's id is read from the column named by CLS_ClientInfo.FieldName.Id in the
            ' bound row; after an OK close the search runs again so the saved changes show.
            If row IsNot Nothing AndAlso MenuOptions.PerformClientEditForm(CLng(row(CLS_ClientInfo.FieldName.Id)), Me) = DialogResult.OK Then Search()
        End Sub

#Region "Lookups"

        ''' <summary>The rows of the help bound to the book's field of a client's column; an empty table when none is bound.</summary>
        Friend Shared Function LookupTable(ByVal Column As String) As DataTable
            ' The client column is mapped to its book field by CLS_ClientDAL, and GetBindingTable
            ' gives the help bound to it, with 0 or less when there is none.
            Dim helpId As Integer = New Client().GetBindingTable(New LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.DefaultBooks.CLS_ClientDAL().ColumnOf(Column))
            ' An empty table with no columns, named after the column, makes BindLookup leave the
            ' combo unbound.
            If helpId <= 0 Then Return New DataTable(Column)
            Dim helps As New CLS_HELP()
            Return helps.GetHelpTable(helps.GetHelp(helpId), String.Empty)
        End Function

        Friend Shared Function NewLookup(ByVal Name As String) As ComboBox
            Return New ComboBox With {.Name = Name, .DropDownStyle = ComboBoxStyle.DropDownList, .Width = 250}
        End Function

        ''' <summary>
        ''' Lists Table in Combo: the first column is the value, the second (or the first) the name shown.
        ''' WithNone puts an empty entry first, chosen, which stands for no value.
        ''' </summary>
        Friend Shared Sub BindLookup(ByVal Combo As ComboBox, ByVal Table As DataTable, Optional ByVal WithNone As Boolean = False)
            Combo.DataSource = Nothing
            If Table Is Nothing OrElse Table.Columns.Count = 0 Then Return
            If WithNone Then
                ' The blank row goes into a copy, so the caller's table, which may be shared with
                ' the client editor, keeps only real entries.
                Table = Table.Copy()
                ' The new row's cells are DBNull, so IsNumeric is false for it and LookupValue
                ' returns 0.
                Table.Rows.InsertAt(Table.NewRow(), 0)
            End If
            Combo.ValueMember = Table.Columns(0).ColumnName
            ' With one column, Math.Min gives index 0, so that column serves as both value and
            ' name; with two or more, the second column is shown.
            Combo.DisplayMember = Table.Columns(Math.Min(1, Table.Columns.Count - 1)).ColumnName
            Combo.DataSource = Table
            ' Without the empty entry, nothing is chosen until SelectLookup sets an index.
            Combo.SelectedIndex = If(WithNone, 0, -1)
        End Sub

        ''' <summary>Selects the entry whose value is Value; none when no entry has it.</summary>
        Friend Shared Sub SelectLookup(ByVal Combo As ComboBox, ByVal Value As Object)
            Dim Table As DataTable = TryCast(Combo.DataSource, DataTable)
            Dim index As Integer = -1
            If Table IsNot Nothing Then
                For i As Integer = 0 To Table.DefaultView.Count - 1
                    ' Values are compared as strings over the view's rows with no early exit, so
                    ' when two rows hold the same value the later one is chosen.
                    If CStr(Table.DefaultView(i)(0)) = CStr(Value) Then index = i
                Next
            End If
            Combo.SelectedIndex = index
        End Sub

        ''' <summary>The value of the chosen entry; 0 when none is chosen.</summary>
        Friend Shared Function LookupValue(ByVal Combo As ComboBox) As Integer
            ' A numeric value such as "12" gives 12; no selection, DBNull or a text key gives 0.
            Return If(IsNumeric(Combo.SelectedValue), CInt(Combo.SelectedValue), 0)
        End Function

        ''' <summary>Adds a captioned editor as a row of Panel.</summary>
        Friend Shared Function AddField(Of T As Control)(ByVal Panel As TableLayoutPanel, ByVal Caption As String, ByVal Editor As T) As T
            Panel.Controls.Add(New Label With {.Text = Caption, .AutoSize = True, .Anchor = AnchorStyles.Left})
            ' Only text boxes are widened here, since NewLookup already makes combos 250 wide; the
            ' editor is returned with its own type so the caller can assign it to a typed field.
            If TypeOf Editor Is TextBox Then Editor.Width = 250
            Panel.Controls.Add(Editor)
            Return Editor
        End Function

#End Region

    End Class
End Namespace
