' Holds the license state of one satellite program: its code, serial key, creation, expiration and
' verification dates, version and two on/off flags. FieldName gives each property its storage key.
Option Strict On
Option Explicit On


Namespace CHK_NET.EntityObjects
Public Class CLS_SatelliteInfo
    Public Property ProgramCode As String
    Public Property SerialKey As String
    Public Property CreationDate As Date
    Public Property IsActive As Boolean
    Public Property ExpirationDate As Date
    Public Property Version As String
    Public Property VerificationDate As Date
    Public Property LicenseEnabled As Boolean

    Public Class FieldName
        Public Const ProgramCode As String = "ProgramCode"
        Public Const SerialKey As String = "SerialKey"
        Public Const CreationDate As String = "CreationDate"
        Public Const IsActive As String = "IsActive"
        Public Const ExpirationDate As String = "ExpirationDate"
        Public Const Version As String = "Version"
        ''' <summary>
        ''' Most keys equal their property names, but VerificationDate and LicenseEnabled use
        ''' FIELD06 and FIELD07, so look them up here, not by name.
        ''' </summary>
        Public Const VerificationDate As String = "FIELD06"
        Public Const LicenseEnabled As String = "FIELD07"
    End Class
End Class
End Namespace
