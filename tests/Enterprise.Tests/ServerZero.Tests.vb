Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports LORVAVEX.EVRERA.BusinessLayer
Imports ServerZero

''' <summary>
''' The supervision client (010 CLS_ServerZeroClient) against the ServerZero stand-in, started in
''' this process on a free loopback port.
''' </summary>
Public Class ServerZeroTests
    ''' <summary>
    ''' Upper bound in milliseconds for every wait on an event or condition.
    ''' </summary>
    Private Const Wait As Integer = 10000

    ''' <summary>
    ''' Each call gets a new GUID Id, so registration checks match only this test's client.
    ''' </summary>
    Private Shared Function NewInfo() As CLS_ServerZeroClient.Client_Info
        Return New CLS_ServerZeroClient.Client_Info() With {.Id = Guid.NewGuid().ToString(), .Module = "EVRERA", .Name = "Pruebas"}
    End Function

    <Fact>
    Public Sub Client_Registers_GetsTheMatchingResponse_AndRaisesPushedRequestAndMonitoring()
        ' Port 0 lets the operating system pick a free port, read back through server.Port.
        ' GetTempFileName creates an empty file for the server's second argument.
        Dim server As New ZeroServer(0, Path.GetTempFileName())
        server.Start()
        Dim info As CLS_ServerZeroClient.Client_Info = NewInfo()
        Dim client As New CLS_ServerZeroClient(info)
        ' Events are raised on other threads, so each list is touched only through SyncAdd and
        ' SyncRead.
        Dim registered As New ManualResetEventSlim()
        Dim statuses As New List(Of CLS_ServerZeroClient.eStatus)
        Dim responses As New List(Of CLS_ServerZeroClient.Response)
        Dim requests As New List(Of CLS_ServerZeroClient.Request)
        Dim serverGot As New List(Of CLS_ServerZeroClient.Response)
        ' Handlers are attached before Connect so no early event is missed.
        AddHandler server.ClientRegistered, Sub(i) If i.Id = info.Id Then registered.Set()
        AddHandler server.ResponseReceived, Sub(id, r) SyncAdd(serverGot, r)
        AddHandler client.OnStatusChange, Sub(s) SyncAdd(statuses, s)
        AddHandler client.OnResponse, Sub(sender, r) SyncAdd(responses, r)
        AddHandler client.OnResquest, Sub(sender, r) SyncAdd(requests, r)
        Try
            client.Connect(New CLS_ServerZeroClient.ConnectionInfo().HostName, server.Port)
            ' Registration is confirmed on the server side before its client list is read.
            Assert.True(registered.Wait(Wait))
            Assert.True(client.Connecting)
            Dim entry As CLS_ServerZeroClient.Client_Info = Assert.Single(server.RegisteredClients)
            Assert.Equal(info.Id, entry.Id)
            Assert.Equal("EVRERA", entry.Module)
            Assert.Equal("Pruebas", entry.Name)

            ' A request from the client comes back answered under its own Id.
            Dim request As New CLS_ServerZeroClient.Request() With {.ResquestType = CLS_ServerZeroClient.eRequestType.INICIAR_PROCESO, .Data = "Respaldo"}
            client.SendRequest(request)
            ' SpinUntil polls a locked copy of the list until the answer arrives or Wait runs out.
            Assert.True(SpinWait.SpinUntil(Function() SyncRead(responses).Count > 0, Wait))
            Dim response As CLS_ServerZeroClient.Response = Assert.Single(SyncRead(responses))
            ' The response is matched to its request through RequestId.
            Assert.Equal(request.Id, response.RequestId)
            Assert.True(response.OK)

            ' A request pushed by the server is raised by the client, and its response reaches the server.
            Dim pushed As New CLS_ServerZeroClient.Request() With {.ResquestType = CLS_ServerZeroClient.eRequestType.DETENER_PROCESO, .Data = "Respaldo"}
            Assert.True(server.PushRequest(info.Id, pushed))
            Assert.True(SpinWait.SpinUntil(Function() SyncRead(requests).Count > 0, Wait))
            Dim raised As CLS_ServerZeroClient.Request = Assert.Single(SyncRead(requests))
            Assert.Equal(pushed.Id, raised.Id)
            Assert.Equal(CLS_ServerZeroClient.eRequestType.DETENER_PROCESO, raised.ResquestType)
            ' The answer to a pushed request is built from the raised request's Id, which the
            ' server then reports back unchanged.
            client.SendResponse(New CLS_ServerZeroClient.Response(raised.Id) With {.OK = True})
            Assert.True(SpinWait.SpinUntil(Function() SyncRead(serverGot).Count > 0, Wait))
            Assert.Equal(pushed.Id, SyncRead(serverGot)(0).RequestId)

            ' Monitoring moves the client to MONITOREANDO and back to CONECTADO.
            Assert.True(server.SetMonitoring(info.Id, True))
            Assert.True(server.SetMonitoring(info.Id, False))
            ' Four changes are expected in exactly this order, starting from the initial
            ' DESCONECTADO.
            Assert.True(SpinWait.SpinUntil(Function() SyncRead(statuses).Count >= 4, Wait))
            Assert.Equal("DESCONECTADO CONECTADO MONITOREANDO CONECTADO", String.Join(" ", SyncRead(statuses)))
        Finally
            ' Runs even after a failed assertion, so the client's connection and the server's port
            ' are released.
            client.Disconnect()
            server.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub Client_WithNoServer_ReportsConnectionErrorAndCannotSend()
        ' A port that was free a moment ago: nothing listens on it.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim client As New CLS_ServerZeroClient(NewInfo())
        Dim statuses As New List(Of CLS_ServerZeroClient.eStatus)
        ' Written by the handler thread and read only after reported.Wait returns.
        Dim connection As CLS_ServerZeroClient.ConnectionStatus = Nothing
        Dim reported As New ManualResetEventSlim()
        AddHandler client.OnStatusChange, Sub(s) SyncAdd(statuses, s)
        AddHandler client.OnServerZeroConnection, Sub(e)
                                                       connection = e
                                                       reported.Set()
                                                   End Sub
        Try
            client.Connect(New CLS_ServerZeroClient.ConnectionInfo().HostName, port, 100)
            Assert.True(reported.Wait(Wait))
            Assert.False(connection.IsConnected)
            Assert.False(String.IsNullOrEmpty(connection.MessageResult))
            ' Only the first two statuses are compared, since more may follow.
            Assert.Equal("DESCONECTADO ERROR_DE_CONEXION", String.Join(" ", SyncRead(statuses).Take(2)))
            Assert.False(client.Connecting)
            ' Sending without a connection throws IOException.
            Assert.Throws(Of IOException)(Sub() client.SendRequest(New CLS_ServerZeroClient.Request()))
        Finally
            client.Disconnect()
        End Try
    End Sub

    ''' <summary>
    ''' Both helpers lock the list object itself, so an add and a copy never overlap.
    ''' </summary>
    Private Shared Sub SyncAdd(Of T)(ByVal items As List(Of T), ByVal item As T)
        SyncLock items
            items.Add(item)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Returns a copy so callers can count and enumerate it outside the lock while handlers keep
    ''' adding.
    ''' </summary>
    Private Shared Function SyncRead(Of T)(ByVal items As List(Of T)) As List(Of T)
        SyncLock items
            Return items.ToList()
        End SyncLock
    End Function
End Class
