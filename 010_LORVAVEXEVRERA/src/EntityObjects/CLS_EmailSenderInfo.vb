' Carries everything for one e-mail send as settable properties: the SMTP server and credentials,
' the recipients and sender, the message content, and the attachments.
Imports System
Imports System.Collections.Specialized
Namespace EntityObjects
Public Class CLS_EmailSenderInfo

    Public Property SmtpServer As String
    Public Property SmtpPort As Integer
    Public Property SmtpLogin As String
    Public Property SmtpPassword As String

    ''' <summary>
    ''' StringCollection is a reference type, so this and AttachmentList stay Nothing until a caller
    ''' assigns them, because this class never creates them.
    ''' </summary>
    Public Property ReceiverList As StringCollection
    Public Property Sender As String
    Public Property DisplayName As String

    Public Property Subject As String
    Public Property Body As String
    Public Property HighPriority As Boolean
    Public Property UseHtml As Boolean

    Public Property AttachmentList As StringCollection

    Public Property EnableSSL As Boolean

End Class
End Namespace
