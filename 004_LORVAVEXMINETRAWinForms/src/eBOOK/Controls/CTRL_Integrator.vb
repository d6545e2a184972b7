Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.InternalBooks

Namespace eBOOK.Controls
    ''' <summary>
    ''' The records of an integrator: the documents of its book, in a grid; with a ClientId only
    ''' that client's document. Loads when it is first shown.
    ''' </summary>
    Public Class CTRL_Integrator
        Inherits UserControl

        Public Property idConfigIntegrador As Integer
        ''' <summary>The document (client) of the integrator's book to show; 0 shows them all.</summary>
        Public Property ClientId As Integer
        ''' <summary>The integrator loaded; Nothing when idConfigIntegrador is not stored.</summary>
        Public ReadOnly Property IntegratorConfigInfo As CLS_IntegratorConfig_Info

        Public ReadOnly RecordsGrid As New DataGridView With {.Name = "RecordsGrid", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
                                                               .AllowUserToDeleteRows = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells}

        Public Sub New()
            Name = "CTRL_Integrator"
            Dock = DockStyle.Fill
            Controls.Add(RecordsGrid)
        End Sub

        Private Sub CTRL_Integrator_Load(sender As Object, e As EventArgs) Handles Me.Load
            _IntegratorConfigInfo = New CLS_IntegratorConfig_BAL().GetIntegratorConfig(idConfigIntegrador)
            If IntegratorConfigInfo Is Nothing OrElse String.IsNullOrEmpty(IntegratorConfigInfo.BookName) Then Return
            Dim book As CLS_BookInfo = New CLS_Book().GetBook(IntegratorConfigInfo.BookName)
            If book Is Nothing Then Return
            Dim filter As New List(Of KeyValuePair(Of String, Object))
            If ClientId > 0 Then filter.Add(New KeyValuePair(Of String, Object)("NUM_DOC", ClientId))
            RecordsGrid.DataSource = BookDocuments(book, filter)
            If ParentForm IsNot Nothing Then ParentForm.Text = IntegratorConfigInfo.Name
        End Sub
    End Class
End Namespace
