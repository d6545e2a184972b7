Namespace eBOOK.BusinessLayer

    ''' <summary>
    ''' A book the system defines in code: its name, description and version, whether its header
    ''' table has a fixed name, the connection it works on, and the fields of its template.
    ''' </summary>
    Public Interface IBook
        ReadOnly Property BookName As String
        ReadOnly Property BookDescription As String
        ReadOnly Property Version As String
        ReadOnly Property FixedHeaderTable As Boolean
        Property ConnectionString As String
        Function GetTemplateFieldStruct() As CLS_Template_Field_Collection
    End Interface

    ''' <summary>
    ''' An internal configuration book: a book of the system itself, with a help table over its
    ''' documents and a structure that installs it.
    ''' </summary>
    Public Interface IInternalBook
        Inherits IBook
        Function GetSimpleHelpTable(ByVal BookId As Integer) As DataTable
        Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
    End Interface

End Namespace
