Imports System.Data.SqlClient
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.DORVOVIK.EntityObjects

Namespace DORVOVIK.DataLayer
    ''' <summary>
    ''' Internal messages and flags (table MENSAJES77 of the Passwords database). A message's text
    ''' is kept in five lines (MLINEA177-MLINEA577); MSTATUS77 is New until the addressee opens it;
    ''' a sender's deletion only hides it from the sent list (SenderDeleted).
    ''' </summary>
    Public Class CLS_Message
        ''' <summary>
        ''' This is the number of MLINEA columns. ToInfo and SplitLines loop on it, but Parameters
        ''' indexes Lines(0) to Lines(4) and the SQL names five columns. Changing this value
        ''' therefore also means changing both of those.
        ''' </summary>
        Public Const MessageLines As Integer = 5

        Private _ConnectionString As String

        ''' <summary>
        ''' An unset or empty connection string falls back to the Passwords connection and is
        ''' re-read on each access. Setting the property to an empty string restores that default.
        ''' </summary>
        Public Property ConnectionString As String
            Get
                Return If(String.IsNullOrEmpty(_ConnectionString), DB.PassConnectionString(), _ConnectionString)
            End Get
            Set(ByVal value As String)
                _ConnectionString = value
            End Set
        End Property

        ''' <summary>
        ''' This is the column list shared by every SELECT here. ToInfo reads columns by name, so
        ''' order is free, but each column it reads must appear. SenderDeleted is not selected, so
        ''' it never reaches the info object.
        ''' </summary>
        Private Const Columns As String = "ID, MTIPO__77, MSTATUS77, MCVEDES77, MNOMORI77, MFHACAP77, MHRACAP77, MFHAINI77, MFHAFIN77, MLINEA177, MLINEA277, MLINEA377, MLINEA477, " &
                                          "MLINEA577, MSENDER77, MCONFIRM77, mAsunto, mUbicacion, ScheduleCode, ActivityId, HTMLField, MCIDCONFIRM77, DestinoMails, IdHelp1, " &
                                          "IdHelp2, IdHelp3, Ayuda1, Ayuda2, Ayuda3, MHORAINI"

        Private Shared Function ToInfo(ByVal Row As DataRow) As CLS_MessageInfo
            If Row Is Nothing Then Return Nothing
            ' The five stored lines are read in order before the trailing empty ones are trimmed.
            Dim Lines As New List(Of String)
            For Line As Integer = 1 To MessageLines
                Lines.Add(DB.Str(Row, String.Format("MLINEA{0}77", Line)))
            Next
            ' Only trailing empty lines are removed; blank lines inside the text survive. For
            ' example, the lines a, "", b, "", "" become a, "", b, which join to "a" CRLF CRLF
            ' "b".
            While Lines.Count > 0 AndAlso Lines(Lines.Count - 1) = String.Empty
                Lines.RemoveAt(Lines.Count - 1)
            End While
            ' Type and status are cast from integers without a range check, so an unknown stored
            ' value produces an enum value that has no name.
            Return New CLS_MessageInfo() With {
                .Id = DB.Int(Row, CLS_MessageInfo.FieldName.Id), .MessageType = CType(DB.Int(Row, CLS_MessageInfo.FieldName.Type), CLS_MessageInfo.eMessageType),
                .Status = CType(DB.Int(Row, CLS_MessageInfo.FieldName.Status), CLS_MessageInfo.eStatus), .DestinationId = DB.Int(Row, CLS_MessageInfo.FieldName.DestinationId),
                .SenderName = DB.Str(Row, CLS_MessageInfo.FieldName.SenderName), .CreationDate = DB.Dat(Row, CLS_MessageInfo.FieldName.CreationDate),
                .CreationHour = DB.Str(Row, CLS_MessageInfo.FieldName.CreationHour), .InitialDate = DB.Dat(Row, CLS_MessageInfo.FieldName.InitialDate),
                .FinalDate = DB.Dat(Row, CLS_MessageInfo.FieldName.FinalDate), .Message = String.Join(vbCrLf, Lines),
                .SenderId = DB.Int(Row, CLS_MessageInfo.FieldName.SenderId), .NeedReadConfirmation = DB.Bool(Row, CLS_MessageInfo.FieldName.RequireConfirmation),
                .Asunto = DB.Str(Row, CLS_MessageInfo.FieldName.Asunto), .Ubicacion = DB.Str(Row, CLS_MessageInfo.FieldName.Ubicacion),
                .ScheduleCode = DB.Str(Row, CLS_MessageInfo.FieldName.ScheduleCode), .ActivityId = DB.Int(Row, CLS_MessageInfo.FieldName.ActivityId),
                .HTMLField = DB.Str(Row, CLS_MessageInfo.FieldName.HTMLField), .IdConfirmationMessage = DB.Int(Row, CLS_MessageInfo.FieldName.IdConfirmationMessage),
                .DestinoMails = DB.Str(Row, CLS_MessageInfo.FieldName.DestinoMails), .IdHelp1 = DB.Int(Row, CLS_MessageInfo.FieldName.IdHelp1),
                .IdHelp2 = DB.Int(Row, CLS_MessageInfo.FieldName.IdHelp2), .IdHelp3 = DB.Int(Row, CLS_MessageInfo.FieldName.IdHelp3),
                .Ayuda1 = DB.Str(Row, CLS_MessageInfo.FieldName.Ayuda1), .Ayuda2 = DB.Str(Row, CLS_MessageInfo.FieldName.Ayuda2),
                .Ayuda3 = DB.Str(Row, CLS_MessageInfo.FieldName.Ayuda3), .InitialHour = DB.Str(Row, CLS_MessageInfo.FieldName.InitialHour)}
        End Function

        ''' <summary>
        ''' The list has one info per row in table order; an empty table gives an empty list.
        ''' </summary>
        Private Shared Function ToList(ByVal Rows As DataTable) As List(Of CLS_MessageInfo)
            Dim Result As New List(Of CLS_MessageInfo)
            For Each Row As DataRow In Rows.Rows
                Result.Add(ToInfo(Row))
            Next
            Return Result
        End Function

        ''' <summary>The text in MessageLines lines; lines past the last one go into the last.</summary>
        Private Shared Function SplitLines(ByVal Message As String) As String()
            ' This allocates five slots. Slots beyond the text's line count stay Nothing, so a
            ' one-line message sends Nothing for @L2 to @L5.
            Dim Lines(MessageLines - 1) As String
            ' CRLF is first folded to LF so both break styles split alike. A Nothing message is
            ' treated as empty and yields a single empty first line.
            Dim Parts As String() = If(Message, String.Empty).Replace(vbCrLf, vbLf).Split(CChar(vbLf))
            For Index As Integer = 0 To Parts.Length - 1
                If Index < MessageLines - 1 Then
                    Lines(Index) = Parts(Index)
                Else
                    Lines(MessageLines - 1) = String.Join(vbCrLf, Parts, Index, Parts.Length - Index)
                    Exit For
                End If
            Next
            Return Lines
        End Function

        Private Shared Function Parameters(ByVal Info As CLS_MessageInfo) As SqlParameter()
            Dim Lines As String() = SplitLines(Info.Message)
            ' An unset creation date means now. Only the date part is stored in MFHACAP77, and the
            ' time goes to @Hour as HH:mm:ss unless CreationHour is given. For example, a message
            ' created at 14:05:09 stores that day at midnight plus "14:05:09".
            Dim Created As Date = If(Info.CreationDate = Date.MinValue, Now, Info.CreationDate)
            ' CObj makes both branches of If typed Object, so Nothing reaches the parameter as a
            ' null. Without it, If would type as Date and Nothing would turn back into
            ' Date.MinValue. The same parameter set serves Insert and Update, and each statement
            ' uses only the names it references.
            Return {DB.P("@Type", CInt(Info.MessageType)), DB.P("@Status", CInt(Info.Status)), DB.P("@Dest", Info.DestinationId), DB.P("@SenderName", Info.SenderName),
                    DB.P("@Created", Created.Date), DB.P("@Hour", If(String.IsNullOrEmpty(Info.CreationHour), Created.ToString("HH:mm:ss"), Info.CreationHour)),
                    DB.P("@Initial", If(Info.InitialDate = Date.MinValue, Nothing, CObj(Info.InitialDate))), DB.P("@Final", If(Info.FinalDate = Date.MinValue, Nothing, CObj(Info.FinalDate))),
                    DB.P("@L1", Lines(0)), DB.P("@L2", Lines(1)), DB.P("@L3", Lines(2)), DB.P("@L4", Lines(3)), DB.P("@L5", Lines(4)), DB.P("@Sender", Info.SenderId),
                    DB.P("@Confirm", Info.NeedReadConfirmation), DB.P("@Asunto", Info.Asunto), DB.P("@Ubicacion", Info.Ubicacion), DB.P("@Schedule", Info.ScheduleCode),
                    DB.P("@Activity", Info.ActivityId), DB.P("@Html", Info.HTMLField), DB.P("@ConfirmId", Info.IdConfirmationMessage), DB.P("@Mails", Info.DestinoMails),
                    DB.P("@H1", Info.IdHelp1), DB.P("@H2", Info.IdHelp2), DB.P("@H3", Info.IdHelp3), DB.P("@A1", Info.Ayuda1), DB.P("@A2", Info.Ayuda2), DB.P("@A3", Info.Ayuda3),
                    DB.P("@InitialHour", Info.InitialHour), DB.P("@Id", Info.Id)}
        End Function

        ''' <summary>Writes a new message (New, unread); returns its id.</summary>
        Public Function Insert(ByVal Info As CLS_MessageInfo) As Integer
            ' Insert works on a copy whose Status is forced to New, so the caller's Status is
            ' ignored and the caller's object is left untouched. Its Id is not filled in either;
            ' use the return value. SenderDeleted always starts at 0.
            Return DB.InsertIdentity("INSERT INTO MENSAJES77 (MTIPO__77, MSTATUS77, MCVEDES77, MNOMORI77, MFHACAP77, MHRACAP77, MFHAINI77, MFHAFIN77, MLINEA177, MLINEA277, " &
                                     "MLINEA377, MLINEA477, MLINEA577, MSENDER77, MCONFIRM77, mAsunto, mUbicacion, ScheduleCode, ActivityId, HTMLField, MCIDCONFIRM77, DestinoMails, " &
                                     "IdHelp1, IdHelp2, IdHelp3, Ayuda1, Ayuda2, Ayuda3, MHORAINI, SenderDeleted) VALUES (@Type, @Status, @Dest, @SenderName, @Created, @Hour, " &
                                     "@Initial, @Final, @L1, @L2, @L3, @L4, @L5, @Sender, @Confirm, @Asunto, @Ubicacion, @Schedule, @Activity, @Html, @ConfirmId, @Mails, @H1, @H2, " &
                                     "@H3, @A1, @A2, @A3, @InitialHour, 0)", ConnectionString, Parameters(New CLS_MessageInfo() With {
                                         .MessageType = Info.MessageType, .Status = CLS_MessageInfo.eStatus.New, .DestinationId = Info.DestinationId, .SenderName = Info.SenderName,
                                         .CreationDate = Info.CreationDate, .CreationHour = Info.CreationHour, .InitialDate = Info.InitialDate, .FinalDate = Info.FinalDate,
                                         .Message = Info.Message, .SenderId = Info.SenderId, .NeedReadConfirmation = Info.NeedReadConfirmation, .Asunto = Info.Asunto,
                                         .Ubicacion = Info.Ubicacion, .ScheduleCode = Info.ScheduleCode, .ActivityId = Info.ActivityId, .HTMLField = Info.HTMLField,
                                         .IdConfirmationMessage = Info.IdConfirmationMessage, .DestinoMails = Info.DestinoMails, .IdHelp1 = Info.IdHelp1, .IdHelp2 = Info.IdHelp2,
                                         .IdHelp3 = Info.IdHelp3, .Ayuda1 = Info.Ayuda1, .Ayuda2 = Info.Ayuda2, .Ayuda3 = Info.Ayuda3, .InitialHour = Info.InitialHour}))
        End Function

        ''' <summary>Rewrites the message; its read state is left as it is (GetMessage and SetNotReaded change it).</summary>
        Public Function Update(ByVal Info As CLS_MessageInfo) As Integer
            ' Update returns the affected row count (0 when the id is absent), not the id.
            ' SenderDeleted is not touched. An info with an unset CreationDate replaces the stored
            ' creation date and hour with the current time.
            Return DB.Exec("UPDATE MENSAJES77 SET MTIPO__77 = @Type, MCVEDES77 = @Dest, MNOMORI77 = @SenderName, MFHACAP77 = @Created, MHRACAP77 = @Hour, " &
                           "MFHAINI77 = @Initial, MFHAFIN77 = @Final, MLINEA177 = @L1, MLINEA277 = @L2, MLINEA377 = @L3, MLINEA477 = @L4, MLINEA577 = @L5, MSENDER77 = @Sender, " &
                           "MCONFIRM77 = @Confirm, mAsunto = @Asunto, mUbicacion = @Ubicacion, ScheduleCode = @Schedule, ActivityId = @Activity, HTMLField = @Html, " &
                           "MCIDCONFIRM77 = @ConfirmId, DestinoMails = @Mails, IdHelp1 = @H1, IdHelp2 = @H2, IdHelp3 = @H3, Ayuda1 = @A1, Ayuda2 = @A2, Ayuda3 = @A3, " &
                           "MHORAINI = @InitialHour WHERE ID = @Id", ConnectionString, Parameters(Info))
        End Function

        ''' <summary>
        ''' This counts only the addressee's items of one type whose status is still New. Messages
        ''' reset by SetNotReaded count again.
        ''' </summary>
        Private Function CountNew(ByVal UserId As Integer, ByVal Type As CLS_MessageInfo.eMessageType) As Integer
            Return CInt(DB.Scalar("SELECT COUNT(*) FROM MENSAJES77 WHERE MCVEDES77 = @User AND MTIPO__77 = @Type AND MSTATUS77 = @New", ConnectionString,
                                  DB.P("@User", UserId), DB.P("@Type", CInt(Type)), DB.P("@New", CInt(CLS_MessageInfo.eStatus.New))))
        End Function

        Public Function GetNewMessageCount(ByVal UserId As Integer) As Integer
            Return CountNew(UserId, CLS_MessageInfo.eMessageType.Message)
        End Function

        Public Function GetNewFlagsCount(ByVal UserId As Integer) As Integer
            Return CountNew(UserId, CLS_MessageInfo.eMessageType.Flag)
        End Function

        ''' <summary>
        ''' Flags are listed in start-date order, then by id, which is unlike messages, which list
        ''' newest first.
        ''' </summary>
        Public Function GetNewFlags(ByVal UserId As Integer) As List(Of CLS_MessageInfo)
            Return ToList(DB.Table("SELECT " & Columns & " FROM MENSAJES77 WHERE MCVEDES77 = @User AND MTIPO__77 = @Type AND MSTATUS77 = @New ORDER BY MFHAINI77, ID", ConnectionString,
                                   DB.P("@User", UserId), DB.P("@Type", CInt(CLS_MessageInfo.eMessageType.Flag)), DB.P("@New", CInt(CLS_MessageInfo.eStatus.New))))
        End Function

        ''' <summary>
        ''' This returns the same rows as GetAllFlagsByUser, read or not, converted to objects.
        ''' </summary>
        Public Function GetFlagsByUser(ByVal UserId As Integer) As List(Of CLS_MessageInfo)
            Return ToList(GetAllFlagsByUser(UserId))
        End Function

        ''' <summary>Opens the message: returns it and, when it was new, marks it read.</summary>
        Public Function GetMessage(ByVal Id As Integer) As CLS_MessageInfo
            ' The row is read before it is marked, so the returned info still shows status New.
            ' That tells the caller this open was the first. The read and the update are two
            ' separate statements.
            Dim Info As CLS_MessageInfo = ToInfo(DB.FirstRow("SELECT " & Columns & " FROM MENSAJES77 WHERE ID = @Id", ConnectionString, DB.P("@Id", Id)))
            If Info IsNot Nothing AndAlso Info.Status = CLS_MessageInfo.eStatus.New Then
                DB.Exec("UPDATE MENSAJES77 SET MSTATUS77 = @Read WHERE ID = @Id", ConnectionString, DB.P("@Read", CInt(CLS_MessageInfo.eStatus.Read)), DB.P("@Id", Id))
            End If
            Return Info
        End Function

        ''' <summary>
        ''' MFHACAP77 holds only a date, so ID DESC is what orders the messages created on the same
        ''' day.
        ''' </summary>
        Public Function GetAllMessageByUser(ByVal UserId As Integer) As DataTable
            Return DB.Table("SELECT " & Columns & " FROM MENSAJES77 WHERE MCVEDES77 = @User AND MTIPO__77 = @Type ORDER BY MFHACAP77 DESC, ID DESC", ConnectionString,
                            DB.P("@User", UserId), DB.P("@Type", CInt(CLS_MessageInfo.eMessageType.Message)))
        End Function

        Public Function GetAllFlagsByUser(ByVal UserId As Integer) As DataTable
            Return DB.Table("SELECT " & Columns & " FROM MENSAJES77 WHERE MCVEDES77 = @User AND MTIPO__77 = @Type ORDER BY MFHAINI77, ID", ConnectionString,
                            DB.P("@User", UserId), DB.P("@Type", CInt(CLS_MessageInfo.eMessageType.Flag)))
        End Function

        ''' <summary>
        ''' The sender's view hides rows with SenderDeleted set, but it has no type filter, so sent
        ''' flags appear alongside messages.
        ''' </summary>
        Public Function GetAllSendedMessageByUser(ByVal SenderId As Integer) As DataTable
            Return DB.Table("SELECT " & Columns & " FROM MENSAJES77 WHERE MSENDER77 = @Sender AND SenderDeleted = 0 ORDER BY MFHACAP77 DESC, ID DESC", ConnectionString,
                            DB.P("@Sender", SenderId))
        End Function

        ''' <summary>The messages matching the id, type, addressee and sender given (0 matches all).</summary>
        Public Function FindBy(ByVal Info As CLS_MessageInfo) As List(Of CLS_MessageInfo)
            ' The type is always filtered. Id, addressee and sender are added only when greater
            ' than 0, and the schedule only when non-empty. For example, Flag with DestinationId 7
            ' gives "WHERE MTIPO__77 = @Type AND MCVEDES77 = @Dest ORDER BY ID". The local
            ' Parameters list hides the shared Parameters function inside this method.
            Dim SQL As String = "SELECT " & Columns & " FROM MENSAJES77 WHERE MTIPO__77 = @Type"
            Dim Parameters As New List(Of SqlParameter) From {DB.P("@Type", CInt(Info.MessageType))}
            If Info.Id > 0 Then SQL &= " AND ID = @Id" : Parameters.Add(DB.P("@Id", Info.Id))
            If Info.DestinationId > 0 Then SQL &= " AND MCVEDES77 = @Dest" : Parameters.Add(DB.P("@Dest", Info.DestinationId))
            If Info.SenderId > 0 Then SQL &= " AND MSENDER77 = @Sender" : Parameters.Add(DB.P("@Sender", Info.SenderId))
            If Not String.IsNullOrEmpty(Info.ScheduleCode) Then SQL &= " AND ScheduleCode = @Schedule" : Parameters.Add(DB.P("@Schedule", Info.ScheduleCode))
            Return ToList(DB.Table(SQL & " ORDER BY ID", ConnectionString, Parameters.ToArray()))
        End Function

        Public Function Delete(ByVal MessageId As Integer) As Integer
            ' This is a hard delete: the row disappears for both the addressee and the sender,
            ' unlike DeleteSendedMail.
            Return DB.Exec("DELETE FROM MENSAJES77 WHERE ID = @Id", ConnectionString, DB.P("@Id", MessageId))
        End Function

        ''' <summary>
        ''' The message returns to New, so CountNew counts it again and the next GetMessage marks it
        ''' read again.
        ''' </summary>
        Public Function SetNotReaded(ByVal Id As Integer) As Integer
            Return DB.Exec("UPDATE MENSAJES77 SET MSTATUS77 = @New WHERE ID = @Id", ConnectionString, DB.P("@New", CInt(CLS_MessageInfo.eStatus.New)), DB.P("@Id", Id))
        End Function

        Public Sub DeleteAllMessage()
            ' With no WHERE clause, this removes every message and flag of every user.
            DB.Exec("DELETE FROM MENSAJES77", ConnectionString)
        End Sub

        ''' <summary>Removes the message from its sender's sent list; the addressee keeps it.</summary>
        Public Function DeleteSendedMail(ByVal Id As Integer) As Integer
            ' This returns the affected row count. The addressee queries never test SenderDeleted,
            ' so they still list the row.
            Return DB.Exec("UPDATE MENSAJES77 SET SenderDeleted = 1 WHERE ID = @Id", ConnectionString, DB.P("@Id", Id))
        End Function
    End Class
End Namespace
