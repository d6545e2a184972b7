Imports LORVAVEX.EVRERA.GLOBAL
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks

Namespace eBOOK.BusinessLayer

    ''' <summary>
    ''' Base of the internal configuration books. It implements IInternalBook; a book re-implements
    ''' the members it defines itself, and the rest are answered here: the connection string (the
    ''' system database unless set), a help table over the book's documents, and the book structure
    ''' built from the book's name, description, version and template fields.
    ''' </summary>
    Public MustInherit Class CLS_InternalBook
        Implements IInternalBook

        Private m_ConnectionString As String

        Public Sub New()
            If CONFIG IsNot Nothing Then m_ConnectionString = CONFIG.SystemConnectionString
        End Sub

        Public Overridable Property ConnectionString As String Implements IBook.ConnectionString
            Get
                Return m_ConnectionString
            End Get
            Set(value As String)
                m_ConnectionString = value
            End Set
        End Property

        Private ReadOnly Property Book As IInternalBook
            Get
                Return DirectCast(Me, IInternalBook)
            End Get
        End Property

        Private ReadOnly Property DefaultBookName As String Implements IBook.BookName
            Get
                Return Me.GetType().Name
            End Get
        End Property

        Private ReadOnly Property DefaultBookDescription As String Implements IBook.BookDescription
            Get
                Return Book.BookName
            End Get
        End Property

        Private ReadOnly Property DefaultVersion As String Implements IBook.Version
            Get
                Return "1.0"
            End Get
        End Property

        Private ReadOnly Property DefaultFixedHeaderTable As Boolean Implements IBook.FixedHeaderTable
            Get
                Return True
            End Get
        End Property

        Private Function DefaultTemplateFieldStruct() As CLS_Template_Field_Collection Implements IBook.GetTemplateFieldStruct
            Return New CLS_Template_Field_Collection()
        End Function

        ''' <summary>
        ''' The book's documents (its header table) as a help table; Nothing when the book is not
        ''' registered.
        ''' </summary>
        Private Function DefaultSimpleHelpTable(ByVal BookId As Integer) As DataTable Implements IInternalBook.GetSimpleHelpTable
            Dim registry As New DataLayer.CLS_Conf_Bloq(Book.ConnectionString)
            Dim info As CLS_BookInfo = registry.GetBook(BookId)
            If info Is Nothing Then Return Nothing
            Return registry.GetDocuments(info)
        End Function

        ''' <summary>The structure that installs this book: its record, its folder and its template.</summary>
        Private Function DefaultBookStructure(ByVal AssemblyName As String) As CLS_BookStructure Implements IInternalBook.GetBookStructure
            Dim info As New CLS_BookInfo
            info.Name = Book.BookName
            info.Description = Book.BookDescription
            info.IsInternalBook = True
            If Book.FixedHeaderTable Then info.HeaderTableName = Book.BookName
            Dim template As New CLS_Template
            template.Description = Book.BookName
            template.Version = Book.Version
            template.Fields = Book.GetTemplateFieldStruct()
            Return New CLS_BookStructure(AssemblyName, info, String.Format("{0}.{1}", Book.Version, Book.BookName), template)
        End Function

        ''' <summary>
        ''' Whether an accounting policy configuration may be saved. A book that keeps policies
        ''' overrides it with its own rules; here every configuration given is accepted.
        ''' </summary>
        Public Overridable Function ConfigurationIsValid(ByVal PolicyConfig As CLS_PolicyConfigInfo, ByVal PolicyFieldConfig As List(Of CLS_PolicyFieldConfigInfo)) As Boolean
            Return PolicyConfig IsNot Nothing
        End Function

    End Class
End Namespace
