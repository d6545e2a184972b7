Imports System.Configuration
Imports System.IO
Imports System.Text.RegularExpressions
Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.BusinessLayer
Imports LORVAVEX.EVRERA.Classes
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.WinForms.eBOOK

''' <summary>
''' A host of the eBook library (004): points GLOBAL.CONFIG at the project's eBook database from the
''' settings (App.config), makes it from 008's script when it does not exist, registers a sample
''' book "Contactos" when missing and runs the book's menu element, which opens its capture window.
''' </summary>
Module EBookHost
    Sub Main()
        Dim settings = ConfigurationManager.AppSettings
        [GLOBAL].CONFIG = New CLS_Config99("EBookHost") With {.Server = settings("Server"), .Username = settings("User"), .Password = settings("Password"), .DbSystem = settings("eBookDatabase")}
        [GLOBAL].gUsuario = New CLS_USUARIO() With {.Login = Environment.UserName}
        Try
            SqlHelper.VerifyDatabaseConnection([GLOBAL].CONFIG.Server, [GLOBAL].CONFIG.Username, [GLOBAL].CONFIG.Password, [GLOBAL].CONFIG.DbSystem)
        Catch ex As Exception
            SqlHelper.CreateDatabase([GLOBAL].CONFIG.Server, [GLOBAL].CONFIG.Username, [GLOBAL].CONFIG.Password, [GLOBAL].CONFIG.DbSystem)
            Using script As New StreamReader(GetType(LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_HELP).Assembly.GetManifestResourceStream("Database.eBook.sql"))
                For Each batch In Regex.Split(script.ReadToEnd(), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase).Where(Function(b) b.Trim().Length > 0)
                    SqlHelper.ExecuteNonQuery(batch, [GLOBAL].CONFIG.SystemConnectionString)
                Next
            End Using
        End Try
        Dim template As New CLS_Template With {.Description = "Contactos", .Version = "1.0", .Fields = New CLS_Template_Field_Collection()}
        For Each name In {"Nombre", "Telefono"}
            template.Fields.Add(New CLS_Template_Fields With {.FieldName = name, .Description = name, .FieldType = "txt", .SectionType = "E"c, .Length = 100})
        Next
        Dim bookId As Integer = New CLS_Book().VerifyBookStruct(New CLS_BookStructure("EBookHost", New CLS_BookInfo With {.Name = "Contactos", .Description = "Contactos"}, String.Empty, template))
        Call New CLS_eBookElement().ExecuteBook(bookId)
    End Sub
End Module
