' Stand-in for the supervision server ("ServerZero") that EVRERA's CLS_ServerZeroClient talks to,
' which can't be had here. It speaks what the client speaks: one JSON MessageType a line (UTF-8)
' over TCP, whose Data is the JSON of a Client_Info, Request, Response or MonitoringStatus.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports LORVAVEX.EVRERA.TcpSocket
Imports Zero = LORVAVEX.EVRERA.BusinessLayer.CLS_ServerZeroClient

''' <summary>
''' Listens on 127.0.0.1, records each client's registration, answers the requests the clients send
''' (status, start/stop process, close, write to the log, process variable) with a Response carrying
''' the request's Id, and pushes requests and monitoring status to a registered client.
''' </summary>
Public Class ZeroServer
    ''' <summary>What ESTATUS answers in its Data.</summary>
    Public Class ServerStatus
        Property Clients As List(Of Zero.Client_Info)
        Property Processes As Dictionary(Of String, String)
        Property Variables As Dictionary(Of String, String)
    End Class

    Private Class Connection
        Public Client As TcpClient
        Public Writer As StreamWriter
        Public Info As Zero.Client_Info

        Public Sub Send(ByVal Type As Zero.eMessageType, ByVal Payload As Object)
            Dim Line As String = CLS_Json.SerializeObject(New Zero.MessageType() With {.Type = Type, .Data = CLS_Json.SerializeObject(Payload)})
            SyncLock Me
                Writer.WriteLine(Line)
                Writer.Flush()
            End SyncLock
        End Sub
    End Class

    Public Event ClientRegistered(ByVal Info As Zero.Client_Info)
    Public Event ResponseReceived(ByVal ClientId As String, ByVal Response As Zero.Response)

    Private ReadOnly Listener As TcpListener
    Private ReadOnly LogPath As String
    Private ReadOnly Connections As New List(Of Connection)
    ' Process name -> Id of the client that started it; "client Id/variable name" -> value.
    Private ReadOnly Processes As New Dictionary(Of String, String)
    Private ReadOnly Variables As New Dictionary(Of String, String)

    ''' <summary>Port 0 takes a free port (see Port). The log (bitácora) is appended to LogPath.</summary>
    Public Sub New(ByVal Port As Integer, ByVal LogPath As String)
        Listener = New TcpListener(IPAddress.Loopback, Port)
        Me.LogPath = LogPath
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(Listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Public ReadOnly Property RegisteredClients As List(Of Zero.Client_Info)
        Get
            SyncLock Connections
                Return Connections.Where(Function(c) c.Info IsNot Nothing).Select(Function(c) c.Info).ToList()
            End SyncLock
        End Get
    End Property

    Public Sub Start()
        Listener.Start()
        Dim Acceptor As New Thread(AddressOf AcceptLoop) With {.IsBackground = True}
        Acceptor.Start()
    End Sub

    Public Sub [Stop]()
        Listener.Stop()
        SyncLock Connections
            For Each c As Connection In Connections
                c.Client.Close()
            Next
            Connections.Clear()
        End SyncLock
    End Sub

    ''' <summary>Sends the request to the registered client; False when no such client is registered.</summary>
    Public Function PushRequest(ByVal ClientId As String, ByVal Request As Zero.Request) As Boolean
        Dim Target As Connection = Find(ClientId)
        If Target Is Nothing Then Return False
        Target.Send(Zero.eMessageType.REQUEST, Request)
        Return True
    End Function

    ''' <summary>Starts or ends the monitoring of a registered client; a client that is not Monitorable can't be monitored.</summary>
    Public Function SetMonitoring(ByVal ClientId As String, ByVal IsMonitoring As Boolean) As Boolean
        Dim Target As Connection = Find(ClientId)
        If Target Is Nothing OrElse (IsMonitoring AndAlso Not Target.Info.Monitorable) Then Return False
        Target.Send(Zero.eMessageType.MONITORING_STATUS, New Zero.MonitoringStatus() With {.IsMonitoring = IsMonitoring})
        Return True
    End Function

    Private Function Find(ByVal ClientId As String) As Connection
        SyncLock Connections
            ' The latest registration wins: a client registers again after each reconnection.
            Return Connections.LastOrDefault(Function(c) c.Info IsNot Nothing AndAlso c.Info.Id = ClientId)
        End SyncLock
    End Function

    Private Sub AcceptLoop()
        Try
            While True
                Dim Client As TcpClient = Listener.AcceptTcpClient()
                Dim Conn As New Connection() With {.Client = Client, .Writer = New StreamWriter(Client.GetStream(), New UTF8Encoding(False))}
                SyncLock Connections
                    Connections.Add(Conn)
                End SyncLock
                Dim Reader As New Thread(Sub() Serve(Conn)) With {.IsBackground = True}
                Reader.Start()
            End While
        Catch ex As SocketException
            ' The listener was stopped.
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Private Sub Serve(ByVal Conn As Connection)
        Try
            Using Reader As New StreamReader(Conn.Client.GetStream(), Encoding.UTF8)
                Dim Line As String = Reader.ReadLine()
                While Line IsNot Nothing
                    Try
                        Handle(Conn, Line)
                    Catch ex As Exception
                        Console.WriteLine("Mensaje no atendido: {0}", ex.Message)
                    End Try
                    Line = Reader.ReadLine()
                End While
            End Using
        Catch ex As Exception
            ' The connection dropped.
        End Try
        SyncLock Connections
            Connections.Remove(Conn)
        End SyncLock
        Conn.Client.Close()
    End Sub

    Private Sub Handle(ByVal Conn As Connection, ByVal Line As String)
        Dim mt As Zero.MessageType = TryCast(CLS_Json.DeserializeObject(Line, GetType(Zero.MessageType)), Zero.MessageType)
        If mt Is Nothing Then Return
        Select Case mt.Type
            Case Zero.eMessageType.REGISTER_APPLICATION
                Dim Info As Zero.Client_Info = TryCast(CLS_Json.DeserializeObject(mt.Data, GetType(Zero.Client_Info)), Zero.Client_Info)
                If Info Is Nothing OrElse String.IsNullOrEmpty(Info.Id) Then Return
                Conn.Info = Info
                Console.WriteLine("Registrado: {0} ({1} / {2})", Info.Id, Info.Module, Info.Name)
                RaiseEvent ClientRegistered(Info)
            Case Zero.eMessageType.REQUEST
                Dim Request As Zero.Request = TryCast(CLS_Json.DeserializeObject(mt.Data, GetType(Zero.Request)), Zero.Request)
                If Request Is Nothing Then Return
                Conn.Send(Zero.eMessageType.RESPONSE, Answer(Conn, Request))
            Case Zero.eMessageType.RESPONSE
                Dim Response As Zero.Response = TryCast(CLS_Json.DeserializeObject(mt.Data, GetType(Zero.Response)), Zero.Response)
                If Response Is Nothing Then Return
                Dim ClientId As String = If(Conn.Info Is Nothing, Nothing, Conn.Info.Id)
                Console.WriteLine("Respuesta de {0} a {1}: {2} {3}", ClientId, Response.RequestId, Response.OK, Response.Description)
                RaiseEvent ResponseReceived(ClientId, Response)
        End Select
    End Sub

    Private Function Answer(ByVal Conn As Connection, ByVal Request As Zero.Request) As Zero.Response
        Dim Response As New Zero.Response(Request.Id)
        Dim Info As Zero.Client_Info = Conn.Info
        If Info Is Nothing Then
            Response.Description = "El cliente no está registrado."
            Return Response
        End If
        Select Case Request.ResquestType
            Case Zero.eRequestType.ESTATUS
                Dim Status As New ServerStatus() With {.Clients = RegisteredClients}
                SyncLock Processes
                    Status.Processes = New Dictionary(Of String, String)(Processes)
                    Status.Variables = New Dictionary(Of String, String)(Variables)
                End SyncLock
                Response.OK = True
                Response.Data = CLS_Json.SerializeObject(Status)
                Response.Description = String.Format("{0} clientes registrados, {1} procesos en ejecución.", Status.Clients.Count, Status.Processes.Count)
            Case Zero.eRequestType.INICIAR_PROCESO
                SyncLock Processes
                    If String.IsNullOrEmpty(Request.Data) Then
                        Response.Description = "Falta el nombre del proceso."
                    ElseIf Processes.ContainsKey(Request.Data) Then
                        Response.Description = String.Format("El proceso '{0}' ya está en ejecución.", Request.Data)
                    Else
                        Processes(Request.Data) = Info.Id
                        Response.OK = True
                        Response.Description = String.Format("Proceso '{0}' iniciado.", Request.Data)
                    End If
                End SyncLock
            Case Zero.eRequestType.DETENER_PROCESO
                SyncLock Processes
                    Response.OK = Request.Data IsNot Nothing AndAlso Processes.Remove(Request.Data)
                End SyncLock
                Response.Description = String.Format(If(Response.OK, "Proceso '{0}' detenido.", "El proceso '{0}' no está en ejecución."), Request.Data)
            Case Zero.eRequestType.CERRARSE
                ' The client leaves: its registration ends, so nothing more is pushed to it.
                Conn.Info = Nothing
                Response.OK = True
                Response.Description = String.Format("Registro de '{0}' cerrado.", Info.Id)
            Case Zero.eRequestType.GUARDAR_EN_BITACORA
                SyncLock Processes
                    File.AppendAllText(LogPath, String.Format("{0:o}{1}{2}{1}{3}{1}{4}{5}", Request.RequestDate, vbTab, Info.Id, Request.Description, Request.Data, Environment.NewLine))
                End SyncLock
                Response.OK = True
                Response.Description = "Guardado en la bitácora."
            Case Zero.eRequestType.PROCESAR_VARIABLE
                If String.IsNullOrEmpty(Request.Description) Then
                    Response.Description = "Falta el nombre de la variable."
                Else
                    SyncLock Processes
                        Variables(Info.Id & "/" & Request.Description) = Request.Data
                    End SyncLock
                    Response.OK = True
                    Response.Data = Request.Data
                    Response.Description = String.Format("Variable '{0}' = {1}", Request.Description, Request.Data)
                End If
            Case Else
                Response.Description = "Solicitud no reconocida."
        End Select
        Return Response
    End Function
End Class
