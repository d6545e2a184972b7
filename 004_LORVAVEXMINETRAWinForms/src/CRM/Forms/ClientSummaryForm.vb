Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks

Namespace CRM.Forms
    ''' <summary>Shows one client of the eClient book (ClientId): its key, names, RFC and contact data, read only.</summary>
    Public Class ClientSummaryForm
        Inherits Form

        ''' <summary>
        ''' It must be set before the form loads; Load reads this client once.
        ''' </summary>
        Public Property ClientId As Long

        Friend WithEvents SummaryGrid As DataGridView

        Public Sub New()
            MyBase.New()
            ' The grid shows a fixed two-column list of caption and value, with no row headers and
            ' no edits.
            SummaryGrid = New DataGridView With {.Name = "SummaryGrid", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
                                                 .AllowUserToDeleteRows = False, .RowHeadersVisible = False}
            SummaryGrid.Columns.Add("Campo", "Campo")
            SummaryGrid.Columns.Add("Valor", "Valor")
            Controls.Add(SummaryGrid)
            Name = "ClientSummaryForm"
            Text = "Resumen del cliente"
            Size = New Size(480, 320)
        End Sub

        Private Sub ClientSummaryForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            Try
                Dim client As CLS_ClientInfo = New Client().GetClient(ClientId)
                ' A missing client raises the exception so the Catch shows the message, which
                ' leaves the grid empty and the default title in place.
                If client Is Nothing Then Throw New Exception(String.Format("El cliente {0} no existe.", ClientId))
                ' The title joins key and legal name, for example "C01 - Norte".
                Text = String.Format("{0} - {1}", client.Clave, client.RazonSocial)
                ' Each pair becomes one grid row in this order; Web and Observaciones are shown
                ' here although the editor does not capture them.
                For Each item As String() In {New String() {"Clave", client.Clave}, New String() {"Razón social", client.RazonSocial},
                                              New String() {"Nombre comercial", client.NombreComercial}, New String() {"RFC", client.RFC},
                                              New String() {"Teléfono", client.Telefono}, New String() {"Correo electrónico", client.Email},
                                              New String() {"Web", client.Web}, New String() {"Observaciones", client.Observaciones}}
                    SummaryGrid.Rows.Add(item(0), item(1))
                Next
            Catch Ex As Exception
                MessageBox.Show(String.Format("Ha ocurrido una excepción al cargar el cliente: '{0}'", Ex.Message), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Sub
    End Class
End Namespace
