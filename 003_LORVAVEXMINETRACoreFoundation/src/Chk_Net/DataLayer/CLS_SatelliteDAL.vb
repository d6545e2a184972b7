Imports System.Data.SqlClient
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects

Namespace Chk_Net.DataLayer
    ''' <summary>
    ''' The add-ons (satellites) installed in the project (table SATELLITES of the System/Estuder
    ''' database): program code, serial key, expiry, version, last verification (FIELD06) and
    ''' whether the licence service left the add-on enabled (FIELD07).
    ''' </summary>
    Public Class CLS_SatelliteDAL
        ''' <summary>
        ''' Empty until set; the property below supplies the default.
        ''' </summary>
        Private _ConnectionString As String

        ''' <summary>
        ''' An unset or empty value reads GLOBAL.CONFIG's Estuder connection string on every access,
        ''' and is Nothing while CONFIG is not loaded.
        ''' </summary>
        Public Property ConnectionString As String
            Get
                Return If(String.IsNullOrEmpty(_ConnectionString), DB.EstuderConnectionString(), _ConnectionString)
            End Get
            Set(ByVal value As String)
                _ConnectionString = value
            End Set
        End Property

        ''' <summary>
        ''' One column list shared by GetSatellite and GetSatellites, so ToInfo always receives the
        ''' same columns whichever query produced the row.
        ''' </summary>
        Private Const Columns As String = "ProgramCode, SerialKey, CreationDate, IsActive, ExpirationDate, Version, FIELD06, FIELD07"

        ''' <summary>
        ''' Null columns map to defaults through DB's readers. For example, the NULL FIELD06 that
        ''' RegisterSatellite inserts comes back as Date.MinValue.
        ''' </summary>
        Private Shared Function ToInfo(ByVal Row As DataRow) As CLS_SatelliteInfo
            Return New CLS_SatelliteInfo() With {
                .ProgramCode = DB.Str(Row, CLS_SatelliteInfo.FieldName.ProgramCode), .SerialKey = DB.Str(Row, CLS_SatelliteInfo.FieldName.SerialKey),
                .CreationDate = DB.Dat(Row, CLS_SatelliteInfo.FieldName.CreationDate), .IsActive = DB.Bool(Row, CLS_SatelliteInfo.FieldName.IsActive),
                .ExpirationDate = DB.Dat(Row, CLS_SatelliteInfo.FieldName.ExpirationDate), .Version = DB.Str(Row, CLS_SatelliteInfo.FieldName.Version),
                .VerificationDate = DB.Dat(Row, CLS_SatelliteInfo.FieldName.VerificationDate), .LicenseEnabled = DB.Bool(Row, CLS_SatelliteInfo.FieldName.LicenseEnabled)}
        End Function

        ''' <summary>
        ''' The code is passed as a parameter, not spliced into the SQL. It returns Nothing when the
        ''' add-on is not registered.
        ''' </summary>
        Public Function GetSatellite(ByVal ProgramCode As String) As CLS_SatelliteInfo
            Dim Row As DataRow = DB.FirstRow("SELECT " & Columns & " FROM SATELLITES WHERE ProgramCode = @Program", ConnectionString, DB.P("@Program", ProgramCode))
            Return If(Row Is Nothing, Nothing, ToInfo(Row))
        End Function

        ''' <summary>
        ''' Reads through the property, so it gets the Estuder fallback when no connection string is
        ''' set.
        ''' </summary>
        Public Function GetSatellites() As List(Of CLS_SatelliteInfo)
            Return GetSatellites(ConnectionString)
        End Function

        ''' <summary>
        ''' The parameter shadows the property, so this overload reads exactly the database given.
        ''' An empty string here is not replaced by the Estuder default. No rows give an empty list,
        ''' not Nothing.
        ''' </summary>
        Public Function GetSatellites(ByVal ConnectionString As String) As List(Of CLS_SatelliteInfo)
            Dim Result As New List(Of CLS_SatelliteInfo)
            For Each Row As DataRow In DB.Table("SELECT " & Columns & " FROM SATELLITES ORDER BY ProgramCode", ConnectionString).Rows
                Result.Add(ToInfo(Row))
            Next
            Return Result
        End Function

        ''' <summary>
        ''' Registers the add-on (or its new version). A new add-on has no key and expires the day it
        ''' is registered, so it runs only within the grace that VerifyProductExpiration allows until
        ''' a key is registered.
        ''' </summary>
        Public Function RegisterSatellite(ByVal ProgramCode As String, ByVal Version As String) As Boolean
            ' An already registered add-on only gets its version changed and is reactivated. Its
            ' key, expiry and verification fields are kept. The result is True when a row was
            ' updated.
            If GetSatellite(ProgramCode) IsNot Nothing Then
                Return DB.Exec("UPDATE SATELLITES SET Version = @Version, IsActive = 1 WHERE ProgramCode = @Program", ConnectionString,
                               DB.P("@Version", Version), DB.P("@Program", ProgramCode)) > 0
            End If
            ' A new row starts with an empty key, expiry set to today's date at midnight, no
            ' verification date (NULL) and FIELD07 = 1. Example: registered on a given day, it
            ' expires at the start of that same day.
            Return DB.Exec("INSERT INTO SATELLITES (ProgramCode, SerialKey, CreationDate, IsActive, ExpirationDate, Version, FIELD06, FIELD07) " &
                           "VALUES (@Program, '', @Now, 1, @Today, @Version, NULL, 1)", ConnectionString,
                           DB.P("@Program", ProgramCode), DB.P("@Now", Now), DB.P("@Today", Today), DB.P("@Version", Version)) > 0
        End Function

        ''' <summary>
        ''' Changes only the key and leaves the expiry as it was. It returns False when the code has
        ''' no row, because it never creates one, so RegisterSatellite must have run first.
        ''' </summary>
        Public Function RegisterSatelliteSerialKey(ByVal ProgramCode As String, ByVal SerialKey As String) As Boolean
            Return DB.Exec("UPDATE SATELLITES SET SerialKey = @Key WHERE ProgramCode = @Program", ConnectionString,
                           DB.P("@Key", SerialKey), DB.P("@Program", ProgramCode)) > 0
        End Function

        ''' <summary>
        ''' Like the two-argument overload, but also replaces the expiry date.
        ''' </summary>
        Public Function RegisterSatelliteSerialKey(ByVal ProgramCode As String, ByVal SerialKey As String, ByVal ExpirationDate As Date) As Boolean
            Return DB.Exec("UPDATE SATELLITES SET SerialKey = @Key, ExpirationDate = @Expiration WHERE ProgramCode = @Program", ConnectionString,
                           DB.P("@Key", SerialKey), DB.P("@Expiration", ExpirationDate), DB.P("@Program", ProgramCode)) > 0
        End Function

        ''' <summary>
        ''' True when a row was deleted; False when the code was not registered.
        ''' </summary>
        Public Function UnRegisterSatellite(ByVal ProgramCode As String) As Boolean
            Return DB.Exec("DELETE FROM SATELLITES WHERE ProgramCode = @Program", ConnectionString, DB.P("@Program", ProgramCode)) > 0
        End Function

        ''' <summary>
        ''' Returns the affected-row count, unlike the Boolean methods: 0 when the code is not
        ''' registered. The dates are sent as given, so Date.MinValue is not turned into null here.
        ''' </summary>
        Public Function UpdateSatellite(ByVal ProgramCode As String, ByVal ExpirationDate As Date, ByVal VerificationDate As Date, ByVal LicenseEnabled As Boolean) As Integer
            Return DB.Exec("UPDATE SATELLITES SET ExpirationDate = @Expiration, FIELD06 = @Verification, FIELD07 = @Enabled WHERE ProgramCode = @Program", ConnectionString,
                           DB.P("@Expiration", ExpirationDate), DB.P("@Verification", VerificationDate), DB.P("@Enabled", LicenseEnabled), DB.P("@Program", ProgramCode))
        End Function
    End Class
End Namespace
