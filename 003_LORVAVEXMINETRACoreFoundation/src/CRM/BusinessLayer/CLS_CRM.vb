Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks

Namespace CRM.BusinessLayer
    ''' <summary>
    ''' The CRM as an app extension: ExecuteAssemblyBookStructure makes a new version of the CRM's
    ''' books (the client master and its contacts) in the project of GLOBAL.CONFIG, creating them
    ''' or bringing their templates up to date, and records the CRM as installed; ProgressTable
    ''' tells the steps.
    ''' </summary>
    Public Class CLS_CRM
        Inherits CLS_AssemblyStructure

        ''' <summary>The book of the clients' additional contacts (the contacts page of the clients' integrator).</summary>
        Public Const ContactsBookName As String = "eContactoCliente"

        Public Overrides Function GetAssemblyName() As String
            Return "CRM"
        End Function

        Public Overrides Function GetAssemblyDescription() As String
            Return "CRM: clientes y sus contactos"
        End Function

        Public Overrides Function GetAssemblyIcon() As System.Drawing.Image
            Return Nothing
        End Function

        Public Overrides Function GetAssemblyUrl() As String
            Return String.Empty
        End Function

        Protected Overrides Sub CreateBookStructure()
            Dim books As New CLS_Book()
            SetProgress(Client.BookName, 30)
            books.VerifyBookStruct(New Client().GetClientsBookStructure(GetAssemblyName()))
            SetProgress(ContactsBookName, 70)
            books.VerifyBookStruct(New EndUser().GetEndUserBookStructure(ContactsBookName))
        End Sub
    End Class
End Namespace
