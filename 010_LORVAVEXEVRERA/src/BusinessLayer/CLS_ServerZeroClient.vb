' Wraps a CLS_Client TCP connection as a request/response client for a central server, exchanging
' JSON messages. Every outgoing message is a MessageType envelope whose Data holds a second,
' separate JSON serialization of the payload. CLI_OnReceive unwraps incoming text the same way and
' routes it by Type to OnResquest, OnResponse or OnMonitoring. The constructor checks the client
' identity and subscribes to CLI's events. Once CLI reports a connection, the client registers
' itself by sending its Client_Info, and each status transition is reported through
' OnStatusChange.
Imports LORVAVEX.EVRERA.TcpSocket

Namespace BusinessLayer
Public Class CLS_ServerZeroClient
#Region "Tipos"
    ''' <summary>
    ''' Envelope for every message on the wire; Data carries the payload as a JSON string, and the
    ''' senders in this class never set Key.
    ''' </summary>
    Public Class MessageType
        Property Type As eMessageType
        Property Key As String
        Property Data As String
    End Class
    ''' <summary>
    ''' Identity sent to the server in REGISTER_APPLICATION; the constructor requires Id, Module and
    ''' Name, while Description and Alias may be empty.
    ''' </summary>
    Public Class Client_Info
        Property Id As String
        Property [Module] As String
        Property Name As String
        Property Description As String
        Property [Alias] As String
        Property Monitorable As Boolean = True
    End Class
    ''' <summary>
    ''' Defaults describe a disabled connection to localhost on port 3578.
    ''' </summary>
    Public Class ConnectionInfo
        Property Enabled As Boolean = False
        Property HostName As String = "localhost"
        Property Port As Integer = 3578
    End Class
    Public Class ConnectionStatus
        Property IsConnected As Boolean
        Property MessageResult As String
    End Class
    Public Class MonitoringStatus
        Property IsMonitoring As Boolean
    End Class
    Public Class Request
        Property Id As String = Guid.NewGuid.ToString()
        Property ResquestType As eRequestType
        Property Description As String
        Property Data As String
        ''' <summary>
        ''' Starts at the instance's creation time. Both accessors relabel the value as UTC without
        ''' converting it, so a local 10:00 assigned here reads back as 10:00 UTC.
        ''' </summary>
        Private _RequestDate As Date = Date.UtcNow
        Property RequestDate As Date
            Get
                Return Date.SpecifyKind(_RequestDate, DateTimeKind.Utc)
            End Get
            Set(value As Date)
                _RequestDate = Date.SpecifyKind(value, DateTimeKind.Utc)
            End Set
        End Property
    End Class
    Public Class Response
        Sub New()

        End Sub
        ''' <summary>
        ''' Copies the Id of the Request being answered so the receiver can match the reply to it.
        ''' </summary>
        Sub New(ByVal RequestId As String)
            Me.RequestId = RequestId
        End Sub

        Property Id As String = Guid.NewGuid.ToString()
        Property RequestId As String
        Property OK As Boolean
        Property Description As String
        Property Data As String
        Private _ResponseDate As Date = Date.UtcNow
        Property ResponseDate As Date
            Get
                Return Date.SpecifyKind(_ResponseDate, DateTimeKind.Utc)
            End Get
            Set(value As Date)
                _ResponseDate = Date.SpecifyKind(value, DateTimeKind.Utc)
            End Set
        End Property
    End Class

    Public Enum eMessageType
        REQUEST
        RESPONSE
        REGISTER_APPLICATION
        MONITORING_STATUS
    End Enum
    Public Enum eRequestType
        ESTATUS
        INICIAR_PROCESO
        DETENER_PROCESO
        CERRARSE
        GUARDAR_EN_BITACORA
        PROCESAR_VARIABLE
    End Enum
    Public Enum eStatus
        DESCONECTADO = 0
        CONECTADO = 1
        MONITOREANDO = 3
        ERROR_DE_CONEXION = 4
    End Enum
#End Region

#Region "Atributos"
    Public Event OnResquest As ServerZeroRequestHandler
    Public Event OnResponse As ServerZeroResponseHandler
    Public Event OnServerZeroConnection As ServerConnectionHandler
    Public Event OnMonitoring As ServerMonitoringHandler
    Public Event OnStatusChange As StatusChangeHandler
    ''' <summary>
    ''' Created once with the object and never reassigned here, so the handlers attached in the
    ''' constructor stay bound for the instance's lifetime.
    ''' </summary>
    Private CLI As CLS_Client = New CLS_Client()

    Public ReadOnly Property ClientInfo As Client_Info
        Get
            Return ClientData
        End Get
    End Property
    ''' <summary>
    ''' Reads CLI live on each access, unlike the IsConnected snapshot below.
    ''' </summary>
    Public ReadOnly Property Connecting As Boolean
        Get
            Return CLI.Connecting
        End Get
    End Property
    Private ClientData As Client_Info
    ''' <summary>
    ''' Field initializers run in declaration order, so CLI must stay declared above this line or
    ''' this read hits Nothing. It holds the state at construction only; Connecting reads CLI.
    ''' </summary>
    Private IsConnected As Boolean = CLI.Connecting
#End Region

#Region "Constructores"
    ''' <summary>
    ''' Rejects a null ClientInfo or an empty Id, Module or Name before anything is stored. Because
    ''' the handlers are attached only here, each instance subscribes exactly once.
    ''' </summary>
    Sub New(ByVal ClientInfo As Client_Info)
        If ClientInfo Is Nothing Then
            Throw New Exception("El objeto 'ClientInfo' no puede ser nulo.")
        End If
        If String.IsNullOrEmpty(ClientInfo.Id) Then
            Throw New Exception("La propiedad 'Id' del objeto 'ClientInfo' no puede estar vacía.")
        End If
        If String.IsNullOrEmpty(ClientInfo.Module) Then
            Throw New Exception("La propiedad 'Module' del objeto 'ClientInfo' no puede estar vacía.")
        End If
        If String.IsNullOrEmpty(ClientInfo.Name) Then
            Throw New Exception("La propiedad 'Name' del objeto 'ClientInfo' no puede estar vacía.")
        End If
        Me.ClientData = ClientInfo
        AddHandler Me.CLI.OnServerConnection, AddressOf CLI_OnServerConnection
        AddHandler Me.CLI.OnReceive, AddressOf CLI_OnReceive
    End Sub
#End Region

#Region "Delegates"
    Delegate Sub ServerZeroRequestHandler(ByVal sender As CLS_ServerZeroClient, ByVal e As Request)
    Delegate Sub ServerZeroResponseHandler(ByVal sender As CLS_ServerZeroClient, ByVal e As Response)
    Delegate Sub StatusChangeHandler(ByVal Status As eStatus)
    Delegate Sub ServerConnectionHandler(ByVal e As ConnectionStatus)
    Delegate Sub ServerMonitoringHandler(ByVal e As MonitoringStatus)
#End Region

#Region "Métodos publicos"
    ''' <summary>
    ''' Reports DESCONECTADO first so listeners reset before CLI's connection callback reports
    ''' CONECTADO or ERROR_DE_CONEXION. ReconnectionTime is passed through to CLI unchanged.
    ''' </summary>
    Public Sub Connect(ByVal HostName As String, ByVal Port As Integer, Optional ByVal ReconnectionTime As Integer = 1000)
        Call ChangeStatus(eStatus.DESCONECTADO)
        If Me.CLI IsNot Nothing Then
            Me.CLI.Connect(HostName, Port, ReconnectionTime)
        End If
    End Sub
    ''' <summary>
    ''' Raises DESCONECTADO after asking CLI to disconnect, even if no connection was open.
    ''' </summary>
    Public Sub Disconnect()
        If Me.CLI IsNot Nothing Then
            Me.CLI.Disconnect()
        End If
        Call ChangeStatus(eStatus.DESCONECTADO)
    End Sub
    Public Sub SendRequest(ByVal request As Request)
        If request Is Nothing Then
            Throw New Exception("El objeto 'request' no puede ser nulo.")
        End If
        ' The payload is serialized first and then embedded as a string, so its JSON appears
        ' escaped inside the outer envelope; the receiver must deserialize twice.
        Dim Msg As String = CLS_Json.SerializeObject(New MessageType() With {
                                                     .Type = eMessageType.REQUEST,
                                                     .Data = CLS_Json.SerializeObject(request)
                                                  })
        Me.CLI.Send(Msg)
    End Sub
    Public Sub SendResponse(ByVal response As Response)
        If response Is Nothing Then
            Throw New Exception("El objeto 'response' no puede ser nulo.")
        End If
        Dim Msg As String = CLS_Json.SerializeObject(New MessageType() With {
                                                     .Type = eMessageType.RESPONSE,
                                                     .Data = CLS_Json.SerializeObject(response)
                                                  })
        ' Same envelope scheme as SendRequest, tagged RESPONSE.
        Me.CLI.Send(Msg)
    End Sub
#End Region

#Region "Métodos privados"
    ''' <summary>
    ''' Raises the event synchronously, so listeners run on the caller's thread, which is CLI's
    ''' thread for calls made from its callbacks.
    ''' </summary>
    Private Sub ChangeStatus(ByVal Status As eStatus)
        RaiseEvent OnStatusChange(Status)
    End Sub
    ''' <summary>
    ''' On success the order is CONECTADO status, then registration, then OnServerZeroConnection. If
    ''' the registration Send throws, the catch logs the error and OnServerZeroConnection is not
    ''' raised.
    ''' </summary>
    Private Sub CLI_OnServerConnection(sender As CLS_Client, e As CLS_Client.ServerConnectionEventArgs)
        Try
            If e.IsConnected Then
                ChangeStatus(eStatus.CONECTADO)
                ' ClientInfo returns ClientData, which the constructor has already checked.
                Dim msg As New MessageType() With {.Type = eMessageType.REGISTER_APPLICATION, .Data = CLS_Json.SerializeObject(ClientInfo)}
                Me.CLI.Send(CLS_Json.SerializeObject(msg))
            Else
                ChangeStatus(eStatus.ERROR_DE_CONEXION)
            End If
            RaiseEvent OnServerZeroConnection(New ConnectionStatus() With {
                                              .IsConnected = e.IsConnected,
                                              .MessageResult = e.Message
                                              })
        Catch ex As Exception

            Console.WriteLine(String.Format("El sistema no pudo atender la respuesta del servidor a consecuencia del siguiente error:" & vbNewLine & vbNewLine & "{0}",
                                ex.Message))
        End Try

    End Sub
    ''' <summary>
    ''' If the envelope fails to deserialize, mt is Nothing and reading mt.Type throws; the catch
    ''' logs that. Envelopes of type REGISTER_APPLICATION, or of any other type without a case, are
    ''' ignored.
    ''' </summary>
    Private Sub CLI_OnReceive(sender As CLS_Client, msg As String)
        Try
            Dim mt As MessageType = TryCast(TcpSocket.CLS_Json.DeserializeObject(msg, GetType(MessageType)), MessageType)
            Select Case mt.Type
                Case eMessageType.REQUEST
                    Dim request As Request = TryCast(TcpSocket.CLS_Json.DeserializeObject(mt.Data, GetType(Request)), Request)
                    ' A payload that fails to deserialize is dropped without raising any event.
                    If request Is Nothing Then Exit Sub
                    RaiseEvent OnResquest(Me, request)
                Case eMessageType.RESPONSE
                    Dim response As Response = TryCast(TcpSocket.CLS_Json.DeserializeObject(mt.Data, GetType(Response)), Response)
                    If response Is Nothing Then Exit Sub
                    RaiseEvent OnResponse(Me, response)
                Case eMessageType.MONITORING_STATUS
                    Dim MntStatus As MonitoringStatus = TryCast(TcpSocket.CLS_Json.DeserializeObject(mt.Data, GetType(MonitoringStatus)), MonitoringStatus)
                    If MntStatus Is Nothing Then Exit Sub
                    ' IsMonitoring True maps to MONITOREANDO and False maps back to CONECTADO. The
                    ' status event fires before OnMonitoring.
                    ChangeStatus(If(MntStatus.IsMonitoring, eStatus.MONITOREANDO, eStatus.CONECTADO))
                    RaiseEvent OnMonitoring(MntStatus)
            End Select
        Catch ex As Exception
            ' Exceptions thrown by subscribers of the raised events also land here, because the
            ' RaiseEvent calls run inside the Try.
            Console.WriteLine(String.Format("El sistema no pudo atender la solicitud recibida del servidor, debido al siguiente error:" & vbCrLf & vbCrLf & "{0}",
                                ex.Message))

        End Try
    End Sub
#End Region

End Class
End Namespace
