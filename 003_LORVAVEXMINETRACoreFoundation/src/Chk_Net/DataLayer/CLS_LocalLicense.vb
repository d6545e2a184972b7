Imports System.Data.SqlClient
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects

Namespace Chk_Net.DataLayer
    ''' <summary>
    ''' The project's copy of its licence (table LOCALLICENSE of the System/Estuder database, one
    ''' row, columns FIELD01-FIELD16), kept to check the licence without the licence service; the
    ''' setup wizard keeps one in DbMinetra (SaveDbMinetraLocal).
    ''' </summary>
    Public Class CLS_LocalLicense
        ''' <summary>
        ''' Empty until the property is set. SaveDbMinetraLocal fills it with the corporate
        ''' connection string when it is empty, and later calls on the same instance keep using that
        ''' database.
        ''' </summary>
        Private _ConnectionString As String

        ''' <summary>
        ''' An unset or empty value falls back to GLOBAL.CONFIG's Estuder connection string on every
        ''' read, so it follows CONFIG. It is Nothing while CONFIG itself is Nothing.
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
        ''' Takes the row with the lowest FIELD01 and maps it column by column. DB's readers turn a
        ''' null or absent column into 0, an empty string, False or Date.MinValue, so a null status
        ''' or type casts to enum value 0.
        ''' </summary>
        Public Function GetEntityObject() As CLS_LocalLicenseInfo
            Dim Row As DataRow = DB.FirstRow("SELECT FIELD01, FIELD02, FIELD03, FIELD04, FIELD05, FIELD06, FIELD07, FIELD08, FIELD09, FIELD10, FIELD11, FIELD12, FIELD13, FIELD14, FIELD16 " &
                                             "FROM LOCALLICENSE ORDER BY FIELD01", ConnectionString)
            ' An empty table gives Nothing, which SaveDbMinetraLocal treats as no stored licence.
            If Row Is Nothing Then Return Nothing
            Return New CLS_LocalLicenseInfo() With {
                .LicenseId = DB.Int(Row, CLS_LocalLicenseInfo.FieldName.LicenseId), .ClientId = DB.Int(Row, CLS_LocalLicenseInfo.FieldName.ClientId),
                .ClientType = CType(DB.Int(Row, CLS_LocalLicenseInfo.FieldName.ClientType), CLS_ClientInfo.eClientType),
                .ProjectId = DB.Int(Row, CLS_LocalLicenseInfo.FieldName.ProjectId), .ProjectName = DB.Str(Row, CLS_LocalLicenseInfo.FieldName.ProjectName),
                .ExpirationDate = DB.Dat(Row, CLS_LocalLicenseInfo.FieldName.ExpirationDate), .MaxProjects = DB.Int(Row, CLS_LocalLicenseInfo.FieldName.MaxProjects),
                .MaxUsers = DB.Int(Row, CLS_LocalLicenseInfo.FieldName.MaxUsers),
                .LicenseStatus = CType(DB.Int(Row, CLS_LocalLicenseInfo.FieldName.LicenseStatus), CLS_LicenseInfo.eStatus),
                .LastVerification = DB.Dat(Row, CLS_LocalLicenseInfo.FieldName.LastVerification),
                .LicenseType = CType(DB.Int(Row, CLS_LocalLicenseInfo.FieldName.LicenseType), CLS_LicenseInfo.eType),
                .LicenseCode = DB.Str(Row, CLS_LocalLicenseInfo.FieldName.LicenseCode), .IsLibrary = DB.Bool(Row, CLS_LocalLicenseInfo.FieldName.IsLibrary),
                .ProductVersion = DB.Str(Row, CLS_LocalLicenseInfo.FieldName.ProductVersion), .Enabled = DB.Bool(Row, CLS_LocalLicenseInfo.FieldName.Enabled)}
        End Function

        ''' <summary>
        ''' Builds one parameter set for both Save and Update, so they always write the same columns
        ''' from the same properties. Date.MinValue, which DB.Dat returns for a null date, is sent
        ''' as Nothing and becomes DBNull through DB.P. A null date therefore goes back to the
        ''' database as null, not as year 1. Enums are stored as their integer values.
        ''' </summary>
        Private Shared Function Parameters(ByVal Info As CLS_LocalLicenseInfo) As SqlParameter()
            Return {DB.P("@F01", Info.LicenseId), DB.P("@F02", Info.ClientId), DB.P("@F03", CInt(Info.ClientType)), DB.P("@F04", Info.ProjectId), DB.P("@F05", Info.ProjectName),
                    DB.P("@F06", If(Info.ExpirationDate = Date.MinValue, Nothing, CObj(Info.ExpirationDate))), DB.P("@F07", Info.MaxProjects), DB.P("@F08", Info.MaxUsers),
                    DB.P("@F09", CInt(Info.LicenseStatus)), DB.P("@F10", If(Info.LastVerification = Date.MinValue, Nothing, CObj(Info.LastVerification))),
                    DB.P("@F11", CInt(Info.LicenseType)), DB.P("@F12", Info.LicenseCode), DB.P("@F13", Info.IsLibrary), DB.P("@F14", Info.ProductVersion), DB.P("@F16", Info.Enabled)}
        End Function

        ''' <summary>
        ''' Inserts a new row, key FIELD01 included, and returns the affected-row count. It never
        ''' removes an existing row; SaveDbMinetraLocal deletes first to keep a single row.
        ''' </summary>
        Public Function Save(ByVal Info As CLS_LocalLicenseInfo) As Integer
            Return DB.Exec("INSERT INTO LOCALLICENSE (FIELD01, FIELD02, FIELD03, FIELD04, FIELD05, FIELD06, FIELD07, FIELD08, FIELD09, FIELD10, FIELD11, FIELD12, FIELD13, FIELD14, FIELD16) " &
                           "VALUES (@F01, @F02, @F03, @F04, @F05, @F06, @F07, @F08, @F09, @F10, @F11, @F12, @F13, @F14, @F16)", ConnectionString, Parameters(Info))
        End Function

        ''' <summary>
        ''' Overwrites every column but the key on the row whose FIELD01 equals LicenseId. It
        ''' returns 0 when no row has that id and inserts nothing.
        ''' </summary>
        Public Function Update(ByVal Info As CLS_LocalLicenseInfo) As Integer
            Return DB.Exec("UPDATE LOCALLICENSE SET FIELD02 = @F02, FIELD03 = @F03, FIELD04 = @F04, FIELD05 = @F05, FIELD06 = @F06, FIELD07 = @F07, FIELD08 = @F08, FIELD09 = @F09, " &
                           "FIELD10 = @F10, FIELD11 = @F11, FIELD12 = @F12, FIELD13 = @F13, FIELD14 = @F14, FIELD16 = @F16 WHERE FIELD01 = @F01", ConnectionString, Parameters(Info))
        End Function

        ''' <summary>
        ''' Keeps the licence the service gave as the local licence: it replaces the stored one,
        ''' keeping its project and last verification. With no connection string set, it is kept in
        ''' the corporate DbMinetra (GLOBAL.CONFIG_CORP), as the setup wizard makes it.
        ''' </summary>
        Public Function SaveDbMinetraLocal(ByVal LicenseInfo As CLS_LicenseInfo) As Integer
            ' Sets the backing field rather than a local, so the read, the DELETE and the Save
            ' below all use the same DbMinetra, and so does the instance afterwards.
            If String.IsNullOrEmpty(_ConnectionString) Then _ConnectionString = DB.CorpConnectionString()
            ' Read before the delete so that the project fields can be carried over into the new
            ' row.
            Dim Current As CLS_LocalLicenseInfo = GetEntityObject()
            ' Enabled is True only for an Active status. ProjectId, ProjectName and ProductVersion
            ' stay at their defaults unless a stored row provides them.
            Dim Info As New CLS_LocalLicenseInfo() With {
                .LicenseId = LicenseInfo.Id, .ClientId = LicenseInfo.ClientId, .ClientType = LicenseInfo.ClientType, .ExpirationDate = LicenseInfo.ExpirationDate,
                .MaxProjects = LicenseInfo.MaximumProjects, .MaxUsers = LicenseInfo.MaximumUsers, .LicenseStatus = LicenseInfo.Status,
                .LastVerification = LicenseInfo.VerificationDate, .LicenseType = LicenseInfo.LicenseType, .LicenseCode = LicenseInfo.SerialKey,
                .IsLibrary = LicenseInfo.IsLibrary, .Enabled = LicenseInfo.Status = CLS_LicenseInfo.eStatus.Active}
            If Current IsNot Nothing Then
                Info.ProjectId = Current.ProjectId
                Info.ProjectName = Current.ProjectName
                Info.ProductVersion = Current.ProductVersion
                ' Example: the service returns no verification date (Date.MinValue) and the stored
                ' row was verified two days ago, so the stored date is kept instead of being
                ' written as null.
                If Info.LastVerification = Date.MinValue Then Info.LastVerification = Current.LastVerification
                ' Clears every row so that the table holds only the new licence. The DELETE and
                ' the INSERT are separate commands, so if Save fails after it, the table is left
                ' empty.
                DB.Exec("DELETE FROM LOCALLICENSE", ConnectionString)
            End If
            Return Save(Info)
        End Function
    End Class
End Namespace
