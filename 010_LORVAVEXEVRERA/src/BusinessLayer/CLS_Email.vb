Imports System.Net
Imports System.Net.Mail
Imports System.Text

Namespace BusinessLayer
    ''' <summary>
    ''' Sends mail through an SMTP server given by the caller.
    ''' </summary>
    Public NotInheritable Class CLS_Email
        Private Sub New()
        End Sub

        Public Shared Function IsValidEmailAddress(ByVal Address As String) As Boolean
            If String.IsNullOrWhiteSpace(Address) Then Return False
            Try
                Dim Parsed As New MailAddress(Address.Trim())
                Return Parsed.Address = Address.Trim() AndAlso Parsed.Host.Contains(".")
            Catch ex As FormatException
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Both senders build their client here. Credentials are attached only for a non-empty
        ''' Login, so an empty one sends without authenticating; the caller disposes the client.
        ''' </summary>
        Private Shared Function NewClient(ByVal Server As String, ByVal Port As Integer, ByVal Login As String, ByVal Password As String, ByVal EnableSSL As Boolean) As SmtpClient
            Dim Client As New SmtpClient(Server, Port)
            Client.EnableSsl = EnableSSL
            If Not String.IsNullOrEmpty(Login) Then Client.Credentials = New NetworkCredential(Login, Password)
            Return Client
        End Function

        ''' <summary>
        ''' Sends a notice of a scheduled activity (flag) to one address: the text, its dates and
        ''' place, with the activity as an iCalendar event the mail reader can add to its calendar.
        ''' </summary>
        Public Shared Function SendNotificationEmail(ByVal Server As String, ByVal Port As Integer, ByVal Login As String, ByVal Password As String, ByVal EnableSSL As Boolean,
                                                     ByVal StrFrom As String, ByVal StrTo As String, ByVal ScheduleCode As String, ByVal Subject As String, ByVal Message As String,
                                                     ByVal InitialDate As Date, ByVal FinalDate As Date, ByVal Place As String) As Boolean
            ' The from and to addresses are parsed here, so a malformed one throws before anything
            ' is built; nothing in this method turns an error into False.
            Using Mail As New MailMessage(StrFrom, StrTo)
                Mail.Subject = If(Subject, String.Empty)
                ' The body reads: the message, a blank line, the start and end in the current
                ' culture's short date-time form joined by " - ", a line break, then the place.
                Mail.Body = String.Format("{0}{1}{1}{2:g} - {3:g}{1}{4}", Message, vbCrLf, InitialDate, FinalDate, Place)
                Dim Calendar As New StringBuilder()
                Calendar.AppendLine("BEGIN:VCALENDAR").AppendLine("VERSION:2.0").AppendLine("METHOD:REQUEST").AppendLine("BEGIN:VEVENT")
                ' Under iCalendar the UID names the event, so passing the same ScheduleCode again
                ' lets a calendar update the earlier invite. Without one, a new GUID makes each
                ' mail a separate event.
                Calendar.AppendLine("UID:" & If(String.IsNullOrEmpty(ScheduleCode), Guid.NewGuid().ToString(), ScheduleCode))
                ' Times go out in UTC with the Z suffix, and the escaped T and Z are literal
                ' characters. A local 09:30 on a UTC+2 machine becomes 073000Z.
                Calendar.AppendLine("DTSTART:" & InitialDate.ToUniversalTime().ToString("yyyyMMdd\THHmmss\Z"))
                Calendar.AppendLine("DTEND:" & FinalDate.ToUniversalTime().ToString("yyyyMMdd\THHmmss\Z"))
                Calendar.AppendLine("SUMMARY:" & Mail.Subject).AppendLine("LOCATION:" & If(Place, String.Empty))
                ' Line breaks in the description are written as the literal \n escape, so the text
                ' stays on one iCalendar content line.
                Calendar.AppendLine("DESCRIPTION:" & If(Message, String.Empty).Replace(vbCrLf, "\n"))
                Calendar.AppendLine("END:VEVENT").AppendLine("END:VCALENDAR")
                ' Plain text goes in first and the calendar last, since readers take the last
                ' alternate view they can show as the preferred one.
                Mail.AlternateViews.Add(AlternateView.CreateAlternateViewFromString(Mail.Body, Nothing, "text/plain"))
                Mail.AlternateViews.Add(AlternateView.CreateAlternateViewFromString(Calendar.ToString(), New System.Net.Mime.ContentType("text/calendar; method=REQUEST")))
                Using Client As SmtpClient = NewClient(Server, Port, Login, Password, EnableSSL)
                    Client.Send(Mail)
                End Using
            End Using
            ' This is reached only when Send returned; SMTP failures propagate as exceptions.
            Return True
        End Function

        Public Shared Function SendEmailMessage(ByVal Server As String, ByVal Port As Integer, ByVal Login As String, ByVal Password As String, ByVal StrFrom As String, ByVal DisplayNameFrom As String,
                                                ByVal StrTo As List(Of String), ByVal Subject As String, ByVal Message As String, ByVal HighPriority As Boolean, ByVal UseHTML As Boolean,
                                                ByVal AttachFileList As List(Of String), ByVal EnableSSL As Boolean) As Boolean
            Using Mail As New MailMessage()
                Mail.From = New MailAddress(StrFrom, DisplayNameFrom)
                If StrTo IsNot Nothing Then
                    For Each Address As String In StrTo
                        ' MailAddressCollection.Add also splits a comma-separated string, so one
                        ' entry may carry several recipients; a malformed entry throws.
                        Mail.To.Add(Address)
                    Next
                End If
                Mail.Subject = If(Subject, String.Empty)
                Mail.Body = If(Message, String.Empty)
                Mail.IsBodyHtml = UseHTML
                Mail.Priority = If(HighPriority, MailPriority.High, MailPriority.Normal)
                If AttachFileList IsNot Nothing Then
                    For Each FileName As String In AttachFileList
                        ' Each Attachment opens its file now, so a missing path throws here; the
                        ' outer Using disposes the attachments with the message.
                        Mail.Attachments.Add(New Attachment(FileName))
                    Next
                End If
                Using Client As SmtpClient = NewClient(Server, Port, Login, Password, EnableSSL)
                    Client.Send(Mail)
                End Using
            End Using
            Return True
        End Function
    End Class
End Namespace
