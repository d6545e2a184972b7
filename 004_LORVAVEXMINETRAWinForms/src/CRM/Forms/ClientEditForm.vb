Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks

Namespace CRM.Forms
    ''' <summary>
    ''' Edits one client of the eClient book (ClientId; 0 captures a new one): key, names, RFC,
    ''' phone, e-mail and the six lookups of the dt* tables (first column the value, second the
    ''' name; a table not given is read from the help bound to the client's column). Save stores
    ''' the client, sets ClientId to it and closes with OK.
    ''' </summary>
    Public Class ClientEditForm
        Inherits Form

        ''' <summary>
        ''' A value of 0 or less means a new client when Load runs; after a successful save it holds
        ''' m_Client.Id, so the caller can read it once the dialog returns OK.
        ''' </summary>
        Public Property ClientId As Long
        ''' <summary>
        ''' The six tables can be set by the caller before Load to avoid reading them again; any
        ''' left Nothing is read in Load from the help bound to the matching client column.
        ''' </summary>
        Public Property dtCoreBusiness As DataTable
        Public Property dtExecutives As DataTable
        Public Property dtCountry As DataTable
        Public Property dtState As DataTable
        Public Property dtMarketSegment As DataTable
        Public Property dtStatus As DataTable

        ''' <summary>
        ''' Filled in Load, either read by ClientId or new, then overwritten field by field and
        ''' stored by SaveButton_Click.
        ''' </summary>
        Private m_Client As CLS_ClientInfo

        Friend WithEvents ClaveTextBox, RazonSocialTextBox, NombreComercialTextBox, RFCTextBox, TelefonoTextBox, EmailTextBox As TextBox
        Friend WithEvents CoreBusinessComboBox, ExecutiveComboBox, CountryComboBox, StateComboBox, MarketSegmentComboBox, StatusComboBox As ComboBox
        Friend WithEvents SaveButton, CloseButton As Button

        Public Sub New()
            MyBase.New()
            ' The fields panel uses two columns, so each AddField call puts a caption in the left
            ' cell and its editor in the right one.
            Dim fields As New TableLayoutPanel With {.Name = "FieldsPanel", .Dock = DockStyle.Fill, .ColumnCount = 2, .AutoScroll = True}
            ClaveTextBox = CompanySearchXtraUserControl.AddField(fields, "Clave", New TextBox With {.Name = "ClaveTextBox"})
            RazonSocialTextBox = CompanySearchXtraUserControl.AddField(fields, "Razón social", New TextBox With {.Name = "RazonSocialTextBox"})
            NombreComercialTextBox = CompanySearchXtraUserControl.AddField(fields, "Nombre comercial", New TextBox With {.Name = "NombreComercialTextBox"})
            RFCTextBox = CompanySearchXtraUserControl.AddField(fields, "RFC", New TextBox With {.Name = "RFCTextBox"})
            TelefonoTextBox = CompanySearchXtraUserControl.AddField(fields, "Teléfono", New TextBox With {.Name = "TelefonoTextBox"})
            EmailTextBox = CompanySearchXtraUserControl.AddField(fields, "Correo electrónico", New TextBox With {.Name = "EmailTextBox"})
            CoreBusinessComboBox = CompanySearchXtraUserControl.AddField(fields, "Giro", CompanySearchXtraUserControl.NewLookup("CoreBusinessComboBox"))
            ExecutiveComboBox = CompanySearchXtraUserControl.AddField(fields, "Ejecutivo", CompanySearchXtraUserControl.NewLookup("ExecutiveComboBox"))
            CountryComboBox = CompanySearchXtraUserControl.AddField(fields, "País", CompanySearchXtraUserControl.NewLookup("CountryComboBox"))
            StateComboBox = CompanySearchXtraUserControl.AddField(fields, "Estado", CompanySearchXtraUserControl.NewLookup("StateComboBox"))
            MarketSegmentComboBox = CompanySearchXtraUserControl.AddField(fields, "Segmento de mercado", CompanySearchXtraUserControl.NewLookup("MarketSegmentComboBox"))
            StatusComboBox = CompanySearchXtraUserControl.AddField(fields, "Estatus", CompanySearchXtraUserControl.NewLookup("StatusComboBox"))
            Dim buttons As New FlowLayoutPanel With {.Name = "ButtonsPanel", .Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft}
            ' CloseButton carries DialogResult Cancel and is the CancelButton, so Esc or a click
            ' closes with Cancel; SaveButton has none, so the form stays open until a save
            ' succeeds.
            CloseButton = New Button With {.Name = "CloseButton", .Text = "Cerrar", .DialogResult = DialogResult.Cancel}
            SaveButton = New Button With {.Name = "SaveButton", .Text = "Guardar"}
            ' With RightToLeft flow, the first button added sits at the right edge: Cerrar is on
            ' the right and Guardar to its left.
            buttons.Controls.Add(CloseButton)
            buttons.Controls.Add(SaveButton)
            ' The Fill panel is added before the Bottom button strip, so the buttons dock first
            ' and the fields take the rest of the form.
            Controls.Add(fields)
            Controls.Add(buttons)
            CancelButton = CloseButton
            Name = Me.GetType().Name
            Text = "Cliente"
            Size = New Size(480, 460)
        End Sub

        Private Sub ClientEditForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            Try
                ' A table given by the caller, for example one shared from the search control, is
                ' kept; only missing tables are read here.
                If dtCoreBusiness Is Nothing Then dtCoreBusiness = CompanySearchXtraUserControl.LookupTable(CLS_ClientInfo.FieldName.CoreBusinessId)
                If dtExecutives Is Nothing Then dtExecutives = CompanySearchXtraUserControl.LookupTable(CLS_ClientInfo.FieldName.CveEjecutivo)
                If dtCountry Is Nothing Then dtCountry = CompanySearchXtraUserControl.LookupTable(CLS_ClientInfo.FieldName.IdPais)
                If dtState Is Nothing Then dtState = CompanySearchXtraUserControl.LookupTable(CLS_ClientInfo.FieldName.IdEstado)
                If dtMarketSegment Is Nothing Then dtMarketSegment = CompanySearchXtraUserControl.LookupTable(CLS_ClientInfo.FieldName.MarketSegmentId)
                If dtStatus Is Nothing Then dtStatus = CompanySearchXtraUserControl.LookupTable(CLS_ClientInfo.FieldName.StatusId)
                ' These lookups have no empty entry, so each starts with nothing chosen until
                ' SelectLookup picks the client's value.
                CompanySearchXtraUserControl.BindLookup(CoreBusinessComboBox, dtCoreBusiness)
                CompanySearchXtraUserControl.BindLookup(ExecutiveComboBox, dtExecutives)
                CompanySearchXtraUserControl.BindLookup(CountryComboBox, dtCountry)
                CompanySearchXtraUserControl.BindLookup(StateComboBox, dtState)
                CompanySearchXtraUserControl.BindLookup(MarketSegmentComboBox, dtMarketSegment)
                CompanySearchXtraUserControl.BindLookup(StatusComboBox, dtStatus)

                ' For a ClientId of 0 a blank CLS_ClientInfo is captured; for an id that GetClient
                ' can't find, such as 57 with no such row, m_Client is Nothing.
                m_Client = If(ClientId > 0, New Client().GetClient(ClientId), New CLS_ClientInfo)
                If m_Client Is Nothing Then
                    ' Save is turned off before the throw, so a missing client can't be saved, and
                    ' the Catch shows the message.
                    SaveButton.Enabled = False
                    Throw New Exception(String.Format("El cliente {0} no existe.", ClientId))
                End If
                ClaveTextBox.Text = m_Client.Clave
                RazonSocialTextBox.Text = m_Client.RazonSocial
                NombreComercialTextBox.Text = m_Client.NombreComercial
                RFCTextBox.Text = m_Client.RFC
                TelefonoTextBox.Text = m_Client.Telefono
                EmailTextBox.Text = m_Client.Email
                ' SelectLookup compares both sides as strings, so numeric ids and the text
                ' executive key CveEjecutivo are matched the same way, for example a value of 3
                ' against a row value of "3".
                CompanySearchXtraUserControl.SelectLookup(CoreBusinessComboBox, m_Client.CoreBusinessId)
                CompanySearchXtraUserControl.SelectLookup(ExecutiveComboBox, m_Client.CveEjecutivo)
                CompanySearchXtraUserControl.SelectLookup(CountryComboBox, m_Client.IdPais)
                CompanySearchXtraUserControl.SelectLookup(StateComboBox, m_Client.IdEstado)
                CompanySearchXtraUserControl.SelectLookup(MarketSegmentComboBox, m_Client.MarketSegmentId)
                CompanySearchXtraUserControl.SelectLookup(StatusComboBox, m_Client.StatusId)
            Catch Ex As Exception
                MessageBox.Show(String.Format("Ha ocurrido una excepción al cargar el cliente: '{0}'", Ex.Message), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Sub

        Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
            Try
                With m_Client
                    ' Every text is trimmed before it is stored, so a key typed as " C01 " is
                    ' saved as "C01".
                    .Clave = ClaveTextBox.Text.Trim
                    .RazonSocial = RazonSocialTextBox.Text.Trim
                    .NombreComercial = NombreComercialTextBox.Text.Trim
                    .RFC = RFCTextBox.Text.Trim
                    .Telefono = TelefonoTextBox.Text.Trim
                    .Email = EmailTextBox.Text.Trim
                    ' LookupValue turns no choice or a non-numeric value into 0.
                    .CoreBusinessId = CompanySearchXtraUserControl.LookupValue(CoreBusinessComboBox)
                    ' The executive is a text key, so its value is taken as a string instead of
                    ' through LookupValue, which would turn it into 0.
                    .CveEjecutivo = CStr(ExecutiveComboBox.SelectedValue)
                    .IdPais = CompanySearchXtraUserControl.LookupValue(CountryComboBox)
                    .IdEstado = CompanySearchXtraUserControl.LookupValue(StateComboBox)
                    .MarketSegmentId = CompanySearchXtraUserControl.LookupValue(MarketSegmentComboBox)
                    .StatusId = CompanySearchXtraUserControl.LookupValue(StatusComboBox)
                End With
                Dim bal As New Client()
                bal.Save(m_Client)
                ' ClientId is refreshed after Save so the caller reads the stored client; setting
                ' DialogResult then closes a modal dialog with OK, and on a failure the form stays
                ' open after the message.
                ClientId = m_Client.Id
                DialogResult = DialogResult.OK
            Catch Ex As Exception
                MessageBox.Show(String.Format("Ha ocurrido una excepción al guardar el cliente: '{0}'", Ex.Message), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Sub
    End Class
End Namespace
