Imports System.Diagnostics

Namespace BusinessLayer
    ''' <summary>Writes entries to the system event log.</summary>
    Public NotInheritable Class CLS_EventLog
        Private Sub New()
        End Sub

        ''' <summary>Writes Message under Source to the log named LogName (made with the source when missing); returns False when the log can't be written.</summary>
        Public Shared Function WriteToEventLog(ByVal Message As String, ByVal Source As String, ByVal EntryType As EventLogEntryType, ByVal LogName As String) As Boolean
            Try
                If Not EventLog.SourceExists(Source) Then EventLog.CreateEventSource(Source, LogName)
                Using Log As New EventLog(LogName) With {.Source = Source}
                    Log.WriteEntry(Message, EntryType)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Namespace
