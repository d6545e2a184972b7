' Holds one project's configuration. The Password, Estuder and Ebook backends each get a server,
' database, user and password string, and the Minetra backend gets a server, user and password.
' Identity, licensing, library and version data sit alongside them. Nearly every string starts as
' String.Empty, so readers seldom meet Nothing. The nested FieldName class supplies storage keys
' for only part of the properties, and it also holds keys that no property shares.
Option Strict On
Option Explicit On


Namespace CHK_NET.EntityObjects
Public Class CLS_ProjectInfo
    Public Property Id As Integer
    Public Property ClientId As Integer
    ''' <summary>
    ''' Each backend's connection strings default to String.Empty, so an unset value reads as an
    ''' empty string rather than Nothing.
    ''' </summary>
    Public Property PasswordServer As String = String.Empty
    Public Property EstuderServer As String = String.Empty
    Public Property EbookServer As String = String.Empty
    Public Property PasswordDatabase As String = String.Empty
    Public Property EstuderDatabase As String = String.Empty
    Public Property EbookDatabase As String = String.Empty
    Public Property PasswordUser As String = String.Empty
    Public Property EstuderUser As String = String.Empty
    Public Property EbookUser As String = String.Empty
    Public Property PasswordPassword As String = String.Empty
    Public Property EstuderPassword As String = String.Empty
    Public Property EbookPassword As String = String.Empty
    Public Property ConfigurationName As String = String.Empty
    ''' <summary>
    ''' Starts at a fixed early date instead of Date.MinValue, so an unset creation date can be
    ''' spotted by comparing it with New Date(1900, 1, 1).
    ''' </summary>
    Public Property CreationDate As New Date(1900, 1, 1)
    Public Property ImageName As String = String.Empty
    Public Property IdSerial As Integer
    Public Property Comment As String = String.Empty
    Public Property ProjectKey As String = String.Empty
    Public Property LibraryCategory As Integer
    Public Property LibraryPrice As Decimal
    Public Property LibraryName As String = String.Empty
    ''' <summary>
    ''' This is the only string property with no initializer, so it stays Nothing until assigned;
    ''' its key below is named ExeVersion.
    ''' </summary>
    Public Property Exe_Version As String
    Public Property LicenseObjectId As String = String.Empty
    Public Property LicenseSerial As String = String.Empty
    Public Property ProjectName As String = String.Empty
    Public Property ProjectCode As String = String.Empty

    ''' <summary>
    ''' The Minetra group has no database property, unlike the three groups above it.
    ''' </summary>
    Public Property MinetraServer As String = String.Empty
    Public Property MinetraUser As String = String.Empty
    Public Property MinetraPassword As String = String.Empty
    Public Property RalriRabase As String = String.Empty

    Public Property Consecutivo As Integer

    Public Class FieldName
        ''' <summary>
        ''' Id is stored under CVE_ENC and CreationDate under FHA_ALTA, not under names that match
        ''' the properties.
        ''' </summary>
        Public Const Id As String = "CVE_ENC"
        Public Const CreationDate As String = "FHA_ALTA"
        ''' <summary>
        ''' ProjectId and the four Config keys have no property of that name in this class, while
        ''' the Estuder fields, ImageName, Comment and the Library fields have no key here.
        ''' </summary>
        Public Const ProjectId As String = "PROJECTID"
        Public Const ProjectKey As String = "PROJECTKEY"
        Public Const ProjectCode As String = "PROJECTCODE"
        Public Const ProjectName As String = "PROJECTNAME"
        Public Const EbookDatabase As String = "EBOOKDATABASE"
        Public Const EbookPassword As String = "EBOOKPASSWORD"
        Public Const EbookServer As String = "EBOOKSERVER"
        Public Const EbookUser As String = "EBOOKUSER"
        Public Const ConfigDatabase As String = "CONFIGDATABASE"
        Public Const ConfigPassword As String = "CONFIGPASSWORD"
        Public Const ConfigServer As String = "CONFIGSERVER"
        Public Const ConfigUser As String = "CONFIGUSER"
        Public Const PasswordDatabase As String = "PASSWORDDATABASE"
        Public Const PasswordPassword As String = "PASSWORDPASSWORD"
        Public Const PasswordServer As String = "PASSWORDSERVER"
        Public Const PasswordUser As String = "PASSWORDUSER"
        Public Const RalriRabase As String = "RALRIRABASE"
        Public Const MinetraPassword As String = "MINETRAPASSWORD"
        Public Const MinetraServer As String = "MINETRASERVER"
        Public Const MinetraUser As String = "MINETRAUSER"
        Public Const LicenseObjectId As String = "LICENSEOBJECTID"
        Public Const LicenseSerial As String = "LICENSESERIAL"
        Public Const Consecutivo As String = "CONSECUTIVO"
        Public Const ExeVersion As String = "EXE_VERSION"
    End Class
End Class
End Namespace
