Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects

Namespace eBOOK.BusinessLayer

    ''' <summary>What installs a book: the assembly that defines it, its record, its folder and its template.</summary>
    Public Class CLS_BookStructure

        Public Sub New(ByVal AssemblyName As String, ByVal Book As CLS_BookInfo, ByVal Folder As String, ByVal Template As CLS_Template)
            Me.AssemblyName = AssemblyName
            Me.Book = Book
            Me.Folder = Folder
            Me.Template = Template
        End Sub

        Public Property AssemblyName As String
        Public Property Book As CLS_BookInfo
        Public Property Folder As String
        Public Property Template As CLS_Template

    End Class
End Namespace
