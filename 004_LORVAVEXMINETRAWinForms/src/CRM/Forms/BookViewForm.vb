Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects

Namespace CRM.Forms
    ''' <summary>
    ''' Shows the documents of a book as a list: the book is chosen from the active books, and its
    ''' documents (the rows of its header table) fill the grid.
    ''' </summary>
    Public Class BookViewForm
        Inherits Form

        Friend WithEvents BooksComboBox As ComboBox
        Friend WithEvents DocumentsGrid As DataGridView

        Public Sub New()
            MyBase.New()
            ' The grid is added before the combo box so that WinForms docks the Top combo first
            ' and the Fill grid takes the space left below it.
            BooksComboBox = New ComboBox With {.Name = "BooksComboBox", .Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
            DocumentsGrid = New DataGridView With {.Name = "DocumentsGrid", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
                                                   .AllowUserToDeleteRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
            Controls.Add(DocumentsGrid)
            Controls.Add(BooksComboBox)
            Name = "BookViewForm"
            Text = "Documentos del libro"
            Size = New Size(800, 500)
        End Sub

        Private Sub BookViewForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            Try
                ' DisplayMember and ValueMember are set before DataSource so that the list shows
                ' each book's Name from the start; binding the rows also selects the first book,
                ' which fires SelectedIndexChanged and fills the grid.
                BooksComboBox.DisplayMember = "Name"
                BooksComboBox.ValueMember = "Id"
                BooksComboBox.DataSource = New CLS_Book().GetSimpleHelpTable()
            Catch Ex As Exception
                MessageBox.Show(String.Format("Ha ocurrido una excepción al cargar los libros: '{0}'", Ex.Message), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Sub

        ''' <summary>Lists the documents of the chosen book.</summary>
        Private Sub BooksComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles BooksComboBox.SelectedIndexChanged
            ' Rows bound from a table arrive as DataRowView; with no selection, or any other item
            ' type, there is nothing to list and the grid keeps its last content.
            Dim row As DataRowView = TryCast(BooksComboBox.SelectedItem, DataRowView)
            If row Is Nothing Then Return
            Try
                Dim books As New CLS_Book()
                ' The book is read again by its Id, and its documents come through CLS_Conf_Bloq
                ' on the same connection string that the CLS_Book instance uses.
                Dim book As CLS_BookInfo = books.GetBook(CInt(row("Id")))
                DocumentsGrid.DataSource = New CLS_Conf_Bloq(books.ConnectionString).GetDocuments(book)
            Catch Ex As Exception
                MessageBox.Show(String.Format("Ha ocurrido una excepción al cargar los documentos del libro: '{0}'", Ex.Message), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Sub
    End Class
End Namespace
