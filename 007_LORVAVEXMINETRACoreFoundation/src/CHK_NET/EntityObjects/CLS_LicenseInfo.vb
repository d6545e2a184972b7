' Holds one license record: its keys, the owning ClientId, limits on projects and users, dates,
' status, type and recovery details. String properties start as String.Empty. Unlike the client
' and user records, it has no FieldName constants.
Option Strict Off
Option Explicit On

Namespace CHK_NET.EntityObjects

    Public Class CLS_LicenseInfo

#Region "Properties"

        Public Property Id As Integer
        Public Property SerialKey As String = String.Empty
        Public Property ClientId As Integer
        Public Property CreationDate As Date
        Public Property ExpirationDate As Date
        Public Property MaximumProjects As Integer
        Public Property MaximumUsers As Integer
        ''' <summary>
        ''' Status is a stored value and nothing here derives it from ExpirationDate; a new instance
        ''' reads Active because Active is 0.
        ''' </summary>
        Public Property Status As eStatus
        Public Property VerificationDate As Date
        ''' <summary>
        ''' Defaults to Demo, the zero value of eType.
        ''' </summary>
        Public Property LicenseType As eType
        Public Property LicenseKey As String = String.Empty
        Public Property Initial As Boolean
        Public Property SecurityCode As String = String.Empty
        Public Property Email As String = String.Empty
        Public Property SecretQuestion As String = String.Empty
        Public Property SecretAnswer As String = String.Empty
        Public Property IsLibrary As Boolean
        Public Property LibraryName As String = String.Empty
        Public Property Comment As String = String.Empty
        Public Property IsMaster As Boolean
        ''' <summary>
        ''' Reuses the enum nested in CLS_ClientInfo, so both classes share the same Normal and
        ''' Reseller values.
        ''' </summary>
        Public Property ClientType As CLS_ClientInfo.eClientType

#End Region

#Region "Enums"
        Public Enum eStatus
            Active = 0
            Expired = 1
        End Enum

        Public Enum eType
            Demo = 0
            Definitive = 1
        End Enum
#End Region

    End Class

End Namespace
