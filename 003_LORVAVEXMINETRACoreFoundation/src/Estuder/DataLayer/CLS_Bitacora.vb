Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.Classes
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects

Namespace Estuder.DataLayer
    ''' <summary>
    ''' The audit log (table Bitacora of the System/Estuder database).
    ''' </summary>
    Public Class CLS_Bitacora
        Private _ConnectionString As String

        Public Property ConnectionString As String
            Get
                ' An empty or unset value falls back to the Estuder connection on each access.
                Return If(String.IsNullOrEmpty(_ConnectionString), DB.EstuderConnectionString(), _ConnectionString)
            End Get
            Set(ByVal value As String)
                _ConnectionString = value
            End Set
        End Property

        ''' <summary>
        ''' Both PushBitacora overloads share this statement, so each must supply all eleven
        ''' parameters even when it has no value for some of them.
        ''' </summary>
        Private Const InsertSQL As String = "INSERT INTO Bitacora (UserBita, FhaBita, TipoBita, DescBita, NetBita, ModuBita, FormBita, UsriniBita, ElmtBita, Version, UsrNameBita) " &
                                            "VALUES (@UserBita, @FhaBita, @TipoBita, @DescBita, @NetBita, @ModuBita, @FormBita, @UsriniBita, @ElmtBita, @Version, @UsrNameBita)"

        Public Function PushBitacora(ByVal UserId As Integer, ByVal LogType As CLS_BitacoraInfo.eType, ByVal LogMessage As String, ByVal StationName As String) As Integer
            ' The timestamp comes from Now on the machine running this code, not from the database
            ' server. Module, form, initials, version and user name go in as Nothing, and the
            ' element as 0.
            Return DB.InsertIdentity(InsertSQL, ConnectionString,
                                     DB.P("@UserBita", UserId), DB.P("@FhaBita", Now), DB.P("@TipoBita", CInt(LogType)), DB.P("@DescBita", LogMessage),
                                     DB.P("@NetBita", StationName), DB.P("@ModuBita", Nothing), DB.P("@FormBita", Nothing), DB.P("@UsriniBita", Nothing),
                                     DB.P("@ElmtBita", 0), DB.P("@Version", Nothing), DB.P("@UsrNameBita", Nothing))
        End Function

        Public Function PushBitacora(ByVal User As CLS_USUARIO, ByVal LogType As CLS_BitacoraInfo.eType, ByVal LogMessage As String, ByVal StationName As String,
                                     ByVal SatelliteProduct As String, ByVal FormName As String, ByVal Element As CLS_OptionTypeInfo.eMinetraElement, ByVal Version As String) As Integer
            ' A Nothing user is logged as id 0 with null initials and login, so anonymous events
            ' can still be written.
            Return DB.InsertIdentity(InsertSQL, ConnectionString,
                                     DB.P("@UserBita", If(User Is Nothing, 0, User.Id)), DB.P("@FhaBita", Now), DB.P("@TipoBita", CInt(LogType)), DB.P("@DescBita", LogMessage),
                                     DB.P("@NetBita", StationName), DB.P("@ModuBita", SatelliteProduct), DB.P("@FormBita", FormName),
                                     DB.P("@UsriniBita", If(User Is Nothing, Nothing, User.Iniciales)), DB.P("@ElmtBita", CInt(Element)), DB.P("@Version", Version),
                                     DB.P("@UsrNameBita", If(User Is Nothing, Nothing, User.Login)))
        End Function

        ''' <summary>
        ''' Both date bounds are inclusive and compared with their time parts. A FinalDate at
        ''' midnight therefore excludes everything logged later that day; for example, an entry at
        ''' 09:00 on that date is not returned.
        ''' </summary>
        Private Const ReportSQL As String = "SELECT Id, FhaBita, UserBita, UsriniBita, UsrNameBita, TipoBita, DescBita, NetBita, ModuBita, FormBita, ElmtBita, Version FROM Bitacora " &
                                            "WHERE FhaBita >= @InitialDate AND FhaBita <= @FinalDate"

        Public Function GetSimpleReport(ByVal InitialDate As Date, ByVal FinalDate As Date) As DataTable
            Return DB.Table(ReportSQL & " ORDER BY FhaBita, Id", ConnectionString, DB.P("@InitialDate", InitialDate), DB.P("@FinalDate", FinalDate))
        End Function

        ''' <summary>The entries of one user, given by id or by initials.</summary>
        Public Function GetSimpleReport(ByVal InitialDate As Date, ByVal FinalDate As Date, ByVal UserId As String) As DataTable
            Dim Number As Integer
            ' A text that parses as an integer is treated as a user id, and anything else as
            ' initials. For example, "12" filters UserBita = 12 and "ABC" filters UsriniBita =
            ' 'ABC'. Initials made only of digits would therefore be searched as an id.
            If Integer.TryParse(UserId, Number) Then
                Return DB.Table(ReportSQL & " AND UserBita = @User ORDER BY FhaBita, Id", ConnectionString, DB.P("@InitialDate", InitialDate), DB.P("@FinalDate", FinalDate), DB.P("@User", Number))
            End If
            Return DB.Table(ReportSQL & " AND UsriniBita = @User ORDER BY FhaBita, Id", ConnectionString, DB.P("@InitialDate", InitialDate), DB.P("@FinalDate", FinalDate), DB.P("@User", UserId))
        End Function

        Public Function ExisteEnBitacora(ByVal InitialDate As Date, ByVal FinalDate As Date, ByVal TipoBitacora As CLS_BitacoraInfo.eType) As Boolean
            Dim Count As Object = DB.Scalar("SELECT COUNT(*) FROM Bitacora WHERE FhaBita >= @InitialDate AND FhaBita <= @FinalDate AND TipoBita = @TipoBita", ConnectionString,
                                            DB.P("@InitialDate", InitialDate), DB.P("@FinalDate", FinalDate), DB.P("@TipoBita", CInt(TipoBitacora)))
            ' A missing scalar is treated as no entries.
            Return Count IsNot Nothing AndAlso CInt(Count) > 0
        End Function

        Public Function GetBitacora(ByVal InitialDate As Date, ByVal FinalDate As Date, ByVal TipoBitacora As CLS_BitacoraInfo.eType, ByVal Mensaje As String) As List(Of CLS_BitacoraInfo)
            ' DescBita must equal the message exactly; no pattern matching is applied.
            Dim Rows As DataTable = DB.Table(ReportSQL & " AND TipoBita = @TipoBita AND DescBita = @DescBita ORDER BY FhaBita, Id", ConnectionString,
                                             DB.P("@InitialDate", InitialDate), DB.P("@FinalDate", FinalDate), DB.P("@TipoBita", CInt(TipoBitacora)), DB.P("@DescBita", Mensaje))
            Dim Result As New List(Of CLS_BitacoraInfo)
            For Each Row As DataRow In Rows.Rows
                Result.Add(New CLS_BitacoraInfo() With {
                    .Id = DB.Int(Row, CLS_BitacoraInfo.FieldName.Id), .UserId = DB.Int(Row, CLS_BitacoraInfo.FieldName.UserId),
                    .CreationDate = DB.Dat(Row, CLS_BitacoraInfo.FieldName.CreationDate), .LogType = CType(DB.Int(Row, CLS_BitacoraInfo.FieldName.LogType), CLS_BitacoraInfo.eType),
                    .Message = DB.Str(Row, CLS_BitacoraInfo.FieldName.Message), .Station = DB.Str(Row, CLS_BitacoraInfo.FieldName.Station),
                    .ModuBita = DB.Str(Row, CLS_BitacoraInfo.FieldName.ModuBita), .FormBita = DB.Str(Row, CLS_BitacoraInfo.FieldName.FormBita),
                    .UsriniBita = DB.Str(Row, CLS_BitacoraInfo.FieldName.UsriniBita), .ElmtBita = DB.Int(Row, CLS_BitacoraInfo.FieldName.ElmtBita),
                    .Version = DB.Str(Row, CLS_BitacoraInfo.FieldName.Version), .UsrNameBita = DB.Str(Row, CLS_BitacoraInfo.FieldName.UsrNameBita)})
            Next
            Return Result
        End Function

        ''' <summary>
        ''' The space, in megabytes, taken by the entries older than Dias days: what CleanBitacora
        ''' with the same number of days frees.
        ''' </summary>
        Public Function SpaceUsed(ByVal Dias As Integer) As Single
            ' Every older entry's text columns are loaded into memory to compute the estimate, so
            ' a large backlog makes this call heavy.
            Dim Rows As DataTable = DB.Table("SELECT DescBita, NetBita, ModuBita, FormBita, UsriniBita, Version, UsrNameBita FROM Bitacora WHERE FhaBita < @Limit",
                                             ConnectionString, DB.P("@Limit", Now.AddDays(-Dias)))
            ' A fixed 24 bytes is added per row for the columns not selected.
            Const FixedBytes As Integer = 4 + 4 + 8 + 4 + 4
            Dim Total As Long = 0
            For Each Row As DataRow In Rows.Rows
                Total += FixedBytes
                For Each Column As DataColumn In Rows.Columns
                    ' Each character counts as 2 bytes.
                    Total += 2 * DB.Str(Row, Column.ColumnName).Length
                Next
            Next
            ' For example, 1,000 rows averaging 100 characters give 1,000 × (24 + 200) = 224,000
            ' bytes, divided by 1,048,576, which is about 0.21 MB.
            Return CSng(Total / (1024.0 * 1024.0))
        End Function

        ''' <summary>Deletes the entries older than Dias days.</summary>
        Public Function CleanBitacora(ByVal Dias As Integer) As Boolean
            ' The cutoff is recomputed from Now here, so entries crossing the limit between a
            ' SpaceUsed call and this call can differ slightly. True is returned whatever number
            ' of rows were deleted.
            DB.Exec("DELETE FROM Bitacora WHERE FhaBita < @Limit", ConnectionString, DB.P("@Limit", Now.AddDays(-Dias)))
            Return True
        End Function
    End Class
End Namespace
