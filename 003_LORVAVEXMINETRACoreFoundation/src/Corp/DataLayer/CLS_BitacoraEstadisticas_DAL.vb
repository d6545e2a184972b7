Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.Classes
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Corp.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects

Namespace Corp.DataLayer
    ''' <summary>
    ''' The queue of usage statistics waiting for upload (table BitacoraEstadisticas of the
    ''' System/Estuder database). SentAttempt is 0 while an entry waits and 1 once the service took
    ''' it; CleanSent removes the sent ones.
    ''' </summary>
    Public Class CLS_BitacoraEstadisticas_DAL
        ''' <summary>Entries read per upload.</summary>
        Public Const BatchSize As Integer = 100
        Private _ConnectionString As String

        ''' <summary>
        ''' An unset or empty value falls back to GLOBAL.CONFIG's Estuder connection string on every
        ''' read.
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
        ''' Queues one entry with SentAttempt 0, which is what GetTopBitacora selects, and returns
        ''' its new Id (0 if none comes back). With no user, it stores UserId 0 and a null user
        ''' name. CreationDate is the local time of the insert.
        ''' </summary>
        Public Function PushBitacora(ByVal User As CLS_USUARIO, ByVal LogType As CLS_BitacoraInfo.eType, ByVal LogMessage As String, ByVal StationName As String,
                                     ByVal SatelliteProduct As String, ByVal FormName As String, ByVal Element As CLS_OptionTypeInfo.eMinetraElement, ByVal ProjectId As Integer,
                                     ByVal SatelliteVersion As String, ByVal License As String) As Integer
            Return DB.InsertIdentity("INSERT INTO BitacoraEstadisticas (UserId, CreationDate, LogType, Message, Station, ModuBita, FormBita, ElmtBita, Version, UsrNameBita, " &
                                     "ProjectId, License, SentAttempt) VALUES (@User, @Date, @Type, @Message, @Station, @Module, @Form, @Element, @Version, @UserName, " &
                                     "@Project, @License, 0)", ConnectionString,
                                     DB.P("@User", If(User Is Nothing, 0, User.Id)), DB.P("@Date", Now), DB.P("@Type", CInt(LogType)), DB.P("@Message", LogMessage),
                                     DB.P("@Station", StationName), DB.P("@Module", SatelliteProduct), DB.P("@Form", FormName), DB.P("@Element", CInt(Element)),
                                     DB.P("@Version", SatelliteVersion), DB.P("@UserName", If(User Is Nothing, Nothing, User.Login)), DB.P("@Project", ProjectId),
                                     DB.P("@License", License))
        End Function

        ''' <summary>The oldest entries not yet sent, at most BatchSize.</summary>
        Public Function GetTopBitacora() As DataTable
            ' TOP with ORDER BY Id returns the lowest-Id pending entries, at most 100 per call.
            ' BatchSize is an integer constant formatted into the SQL. Id and SentAttempt are
            ' included so the same table can go back to UpdateSentAttempt.
            Return DB.Table(String.Format("SELECT TOP {0} Id, UserId, CreationDate, LogType, Message, Station, ModuBita, FormBita, ElmtBita, Version, UsrNameBita, ProjectId, License, " &
                                          "SentAttempt FROM BitacoraEstadisticas WHERE SentAttempt = 0 ORDER BY Id", BatchSize), ConnectionString)
        End Function

        ''' <summary>
        ''' Maps one row from GetTopBitacora. SentAttempt is not carried into the info object. Null
        ''' or absent columns take DB's defaults.
        ''' </summary>
        Public Function GetBitacora(ByVal Row As DataRow) As CLS_BitacoraEstadisticas_Info
            Return New CLS_BitacoraEstadisticas_Info() With {
                .Id = DB.Int(Row, "Id"), .UserId = DB.Int(Row, "UserId"), .CreationDate = DB.Dat(Row, "CreationDate"), .LogType = DB.Int(Row, "LogType"),
                .Message = DB.Str(Row, "Message"), .Station = DB.Str(Row, "Station"), .ModuBita = DB.Str(Row, "ModuBita"), .FormBita = DB.Str(Row, "FormBita"),
                .ElmtBita = DB.Int(Row, "ElmtBita"), .Version = DB.Str(Row, "Version"), .UsrNameBita = DB.Str(Row, "UsrNameBita"), .ProjectId = DB.Int(Row, "ProjectId"),
                .License = DB.Str(Row, "License")}
        End Function

        ''' <summary>Stores the SentAttempt of each row read by GetTopBitacora (1 for the ones sent).</summary>
        Public Sub UpdateSentAttempt(ByVal dt As DataTable)
            ' Writes each row's SentAttempt, whatever its value, with one UPDATE per row, so rows
            ' left at 0 stay queued for the next batch. Each row needs non-null Id and
            ' SentAttempt, or CInt throws.
            For Each Row As DataRow In dt.Rows
                DB.Exec("UPDATE BitacoraEstadisticas SET SentAttempt = @Attempt WHERE Id = @Id", ConnectionString,
                        DB.P("@Attempt", CInt(Row("SentAttempt"))), DB.P("@Id", CInt(Row("Id"))))
            Next
            ' Marks the rows unchanged only after every UPDATE has run. If one fails midway, the
            ' earlier rows are already stored and this line is not reached.
            dt.AcceptChanges()
        End Sub

        ''' <summary>Removes the entries already sent.</summary>
        Public Sub CleanSent()
            ' Deletes only rows with SentAttempt = 1. Pending rows (0) and any other value stay in
            ' the table.
            DB.Exec("DELETE FROM BitacoraEstadisticas WHERE SentAttempt = 1", ConnectionString)
        End Sub
    End Class
End Namespace
