' Holds one locally stored license record as plain auto-properties, with no logic of its own. The
' nested FieldName class gives each property a generic storage key, so code that moves a record in
' or out can pair each property with the constant of the same name.
Option Strict On
Option Explicit On


Namespace CHK_NET.EntityObjects
Public Class CLS_LocalLicenseInfo
    Public Property LicenseId As Integer
    Public Property ClientId As Integer
    ''' <summary>
    ''' Status, type and client type are enums declared on CLS_ClientInfo and CLS_LicenseInfo, so a
    ''' stored value has to map onto one of their members.
    ''' </summary>
    Public Property ClientType As CLS_ClientInfo.eClientType
    Public Property ProjectId As Integer
    Public Property ProjectName As String
    Public Property ExpirationDate As Date
    Public Property MaxProjects As Integer
    Public Property MaxUsers As Integer
    Public Property LicenseStatus As CLS_LicenseInfo.eStatus
    Public Property LastVerification As Date
    Public Property LicenseType As CLS_LicenseInfo.eType
    Public Property LicenseCode As String
    Public Property IsLibrary As Boolean
    Public Property ProductVersion As String
    Public Property Enabled As Boolean

    ''' <summary>
    ''' The keys carry no meaning of their own, so these constants are the only link between a
    ''' stored field and its property; Enabled uses FIELD16, and no member here uses FIELD15.
    ''' </summary>
    Public Class FieldName
        Public Const LicenseId As String = "FIELD01"
        Public Const ClientId As String = "FIELD02"
        Public Const ClientType As String = "FIELD03"
        Public Const ProjectId As String = "FIELD04"
        Public Const ProjectName As String = "FIELD05"
        Public Const ExpirationDate As String = "FIELD06"
        Public Const MaxProjects As String = "FIELD07"
        Public Const MaxUsers As String = "FIELD08"
        Public Const LicenseStatus As String = "FIELD09"
        Public Const LastVerification As String = "FIELD10"
        Public Const LicenseType As String = "FIELD11"
        Public Const LicenseCode As String = "FIELD12"
        Public Const IsLibrary As String = "FIELD13"
        Public Const ProductVersion As String = "FIELD14"
        Public Const Enabled As String = "FIELD16"
    End Class
End Class
End Namespace
