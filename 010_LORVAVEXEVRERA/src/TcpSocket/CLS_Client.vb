Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Namespace TcpSocket
    ''' <summary>
    ''' A TCP client that exchanges text messages, one a line (UTF-8), with a server. It connects on
    ''' a background thread and, while connected, raises OnReceive for every line that arrives. When
    ''' the server can't be reached or the connection drops it raises OnServerConnection with
    ''' IsConnected False and tries again after the reconnection time, until Disconnect.
    ''' </summary>
    Public Class CLS_Client

        ''' <summary>
        ''' Carries the connection state to OnServerConnection handlers. Run sends IsConnected True
        ''' with an empty Message once a connection opens. Before each retry wait it sends False,
        ''' with the exception text or the closed-by-server text.
        ''' </summary>
        Public Class ServerConnectionEventArgs
            Inherits EventArgs
            Public Property IsConnected As Boolean
            Public Property Message As String
        End Class

        ''' <summary>
        ''' Both events are raised on the background worker thread, not on the caller's thread, so
        ''' handlers that touch windows must hand the work back to their own thread.
        ''' </summary>
        Public Event OnServerConnection(ByVal sender As CLS_Client, ByVal e As ServerConnectionEventArgs)
        Public Event OnReceive(ByVal sender As CLS_Client, ByVal msg As String)

        ''' <summary>
        ''' Client and Writer are set together under SendLock by Run and cleared together by Close,
        ''' so Send sees either a usable Writer or Nothing.
        ''' </summary>
        Private Client As TcpClient
        Private Writer As StreamWriter
        Private Worker As Thread
        Private Running As Boolean
        Private ReadOnly SendLock As New Object()

        Public ReadOnly Property Connecting As Boolean
            Get
                ' False between Close and the next successful connection, including during the
                ' reconnection wait.
                Return Client IsNot Nothing AndAlso Client.Connected
            End Get
        End Property

        Public Sub Connect(ByVal HostName As String, ByVal Port As Integer, ByVal ReconnectionTime As Integer)
            ' Drops any current connection first; closing the client ends the previous reader loop
            ' through an exception.
            Disconnect()
            Running = True
            Worker = New Thread(Sub() Run(HostName, Port, ReconnectionTime)) With {.IsBackground = True}
            Worker.Start()
        End Sub

        Public Sub Disconnect()
            Running = False
            Close()
        End Sub

        Public Sub Send(ByVal Message As String)
            SyncLock SendLock
                ' Throws while no connection is open, for example before the first connection
                ' succeeds or during the wait between attempts.
                If Writer Is Nothing Then Throw New IOException("No hay conexión con el servidor.")
                Writer.WriteLine(Message)
                Writer.Flush()
            End SyncLock
        End Sub

        Private Sub Close()
            SyncLock SendLock
                Writer = Nothing
                ' Closing the TcpClient also closes its NetworkStream, which the Writer and the
                ' Reader both use.
                If Client IsNot Nothing Then Client.Close()
                Client = Nothing
            End SyncLock
        End Sub

        Private Sub Run(ByVal HostName As String, ByVal Port As Integer, ByVal ReconnectionTime As Integer)
            While Running
                Dim Message As String = String.Empty
                Try
                    Dim NewClient As New TcpClient()
                    NewClient.Connect(HostName, Port)
                    Dim Stream As NetworkStream = NewClient.GetStream()
                    SyncLock SendLock
                        Client = NewClient
                        Writer = New StreamWriter(Stream, New UTF8Encoding(False))
                    End SyncLock
                    RaiseEvent OnServerConnection(Me, New ServerConnectionEventArgs() With {.IsConnected = True, .Message = String.Empty})
                    Using Reader As New StreamReader(Stream, Encoding.UTF8)
                        ' ReadLine returns Nothing only when the server ends the stream, which
                        ' leaves the loop without an exception.
                        Dim Line As String = Reader.ReadLine()
                        While Line IsNot Nothing
                            RaiseEvent OnReceive(Me, Line)
                            Line = Reader.ReadLine()
                        End While
                    End Using
                    Message = "El servidor cerró la conexión."
                Catch ex As Exception
                    Message = ex.Message
                End Try
                ' Runs after every attempt, whether it failed or ended, so Send fails straight
                ' away until the next connection.
                Close()
                ' After Disconnect the loop stops here, with no disconnected event and no wait.
                If Not Running Then Exit While
                RaiseEvent OnServerConnection(Me, New ServerConnectionEventArgs() With {.IsConnected = False, .Message = Message})
                ' Waits at least 100 ms: a ReconnectionTime of 0 or -5 waits 100 ms, and 3000
                ' waits 3000 ms.
                Thread.Sleep(Math.Max(ReconnectionTime, 100))
            End While
        End Sub
    End Class
End Namespace
