' Holds one directory user account's identity, naming and timestamp fields as plain settable
' properties, with no logic or validation.
Imports System
Namespace EntityObjects
Public Class CLS_ADUser_Info

    Public Property Enabled As Boolean
    Public Property Guid As Guid
    Public Property SamAccountName As String
    Public Property UserPrincipalName As String
    Public Property Name As String
    Public Property GivenName As String
    Public Property Surname As String
    Public Property DisplayName As String
    Public Property Description As String
    ''' <summary>
    ''' DateTime is a value type, so each of these three reads as DateTime.MinValue until it is set.
    ''' </summary>
    Public Property WhenCreated As DateTime
    Public Property WhenChanged As DateTime
    Public Property LastLogon As DateTime

End Class
End Namespace
