Imports LORVAVEX.EVRERA.GLOBAL
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects

Namespace eBOOK.BusinessLayer.DefaultBooks

    ''' <summary>
    ''' Base of the default books (eClient, eTrabajador...): books the system ships with, found by
    ''' reflection when a book of the same name is created (CLS_Book.VerifyDefaultBookHelps), which
    ''' then has VerifyBookStruct link the book's fields to their helps.
    ''' </summary>
    Public MustInherit Class CLS_BaseDefaultBook

        ''' <summary>The name the book is registered under.</summary>
        Public MustOverride ReadOnly Property Book_Name As String

        ''' <summary>Links the book's template fields to the helps they use.</summary>
        Public MustOverride Sub VerifyHelpinFields()

        ''' <summary>The registered book, or a new record with the book's name when it is not registered.</summary>
        Public ReadOnly Property Book As CLS_BookInfo
            Get
                Dim registered As CLS_BookInfo = Nothing
                If CONFIG IsNot Nothing Then registered = New DataLayer.CLS_Conf_Bloq(CONFIG.SystemConnectionString).GetBook(Book_Name)
                Return If(registered, New CLS_BookInfo With {.Name = Book_Name})
            End Get
        End Property

        ''' <summary>
        ''' Checks the structure of the registered book: its fields get their helps. Returns the
        ''' book's Id, 0 when it is not registered (then nothing is changed).
        ''' </summary>
        Public Function VerifyBookStruct() As Integer
            Dim id As Integer = Book.Id
            If id > 0 Then VerifyHelpinFields()
            Return id
        End Function

    End Class

    ''' <summary>Helps shared by the default books: one per description, created on first use.</summary>
    Friend Module DefaultHelps
        ''' <summary>The Id of the help with that description; when there is none, Help is stored as given.</summary>
        Function GetOrCreate(ByVal Help As CLS_TabEstInfo) As Integer
            Dim helps As New DataLayer.CLS_HELP
            Dim found = helps.FindBy(New CLS_TabEstInfo With {.Description = Help.Description})
            If found IsNot Nothing AndAlso found.Count > 0 Then Return found(0).Id
            Return helps.Insert(Help)
        End Function
    End Module

    ''' <summary>The countries book (eCountry).</summary>
    Public NotInheritable Class Country
        Private Sub New()
        End Sub
        Public Const BookName As String = "eCountry"

        ''' <summary>The help that lists the countries ("Paises"), created when missing.</summary>
        Public Shared Function GetOrCreateHelp() As Integer
            Return GetOrCreate(New CLS_TabEstInfo With {.Description = "Paises", .TableName = BookName, .Code = "SELECT Id, Name FROM " & BookName,
                                                        .Field1 = "Name", .Header1 = "País"})
        End Function
    End Class

    ''' <summary>The states book (eState): each state belongs to a country.</summary>
    Public NotInheritable Class State
        Private Sub New()
        End Sub
        Public Const BookName As String = "eState"

        ''' <summary>The help that lists the states ("Estados"), filtered by country, created when missing.</summary>
        Public Shared Function GetOrCreateHelp() As Integer
            Return GetOrCreate(New CLS_TabEstInfo With {.Description = "Estados", .TableName = BookName,
                                                        .Code = String.Format("SELECT Id, Name, {0} FROM {1}", DataLayer.DefaultBooks.State.CountryIdField, BookName),
                                                        .Field1 = "Name", .Field2 = DataLayer.DefaultBooks.State.CountryIdField, .Header1 = "Estado", .Header2 = "País"})
        End Function
    End Class

    ''' <summary>The sales executives of the clients.</summary>
    Public NotInheritable Class CLS_EjecutivoVentasBAL
        Private Sub New()
        End Sub
        Public Const BookName As String = "eEjecutivoVentas"

        ''' <summary>The help over the sales executives' keys ("Ejecutivos de Ventas"), created when missing.</summary>
        Public Shared Function GetOrCreateHelpCveEjecutivo() As Integer
            Return GetOrCreate(New CLS_TabEstInfo With {.Description = "Ejecutivos de Ventas", .TableName = BookName,
                                                        .Code = "SELECT CveEjecutivo, Nombre FROM " & BookName,
                                                        .Field1 = "CveEjecutivo", .Field2 = "Nombre", .Header1 = "Clave", .Header2 = "Ejecutivo"})
        End Function
    End Class

    ''' <summary>The tenants (hotels) book.</summary>
    Public NotInheritable Class CLS_Hotels
        Private Sub New()
        End Sub
        Public Const BookName As String = "eTenant"
    End Class

    ''' <summary>The books of end users: contact directories.</summary>
    Public Class EndUser

        ''' <summary>The structure of a contact directory book with that name: name, e-mail, phones and company of each contact.</summary>
        Public Function GetEndUserBookStructure(ByVal BookName As String) As CLS_BookStructure
            Dim info As New CLS_BookInfo With {.Name = BookName, .Description = "Directorio de contactos", .HeaderTableName = BookName,
                                               .LastUser = If(gUsuario Is Nothing, String.Empty, gUsuario.Login)}
            Dim fields As New CLS_Template_Field_Collection
            Dim y As Integer = 5, tab As Integer = 0
            For Each f In New String()() {New String() {"Nombre", "Nombre", "1"}, New String() {"Email", "Correo electrónico", "0"},
                                          New String() {"Telefono", "Teléfono", "0"}, New String() {"Celular", "Celular", "0"}, New String() {"Empresa", "Empresa", "0"}}
                fields.Add(New CLS_Template_Fields With {.FieldName = f(0), .Description = f(1), .IsMandatory = (f(2) = "1"), .FieldType = "txt", .Length = 200,
                                                         .SectionType = "E"c, .Coord_X = 5, .Coord_Y = y, .TabIndex = tab, .IsEmail = (f(0) = "Email")})
                y += 20 : tab += 4
            Next
            Dim template As New CLS_Template With {.Description = BookName, .Version = "1.0", .Fields = fields}
            Return New CLS_BookStructure("SYSTEM", info, String.Empty, template)
        End Function

    End Class

End Namespace
