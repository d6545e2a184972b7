' Stand-in for the supervision server ("ServerZero") that EVRERA's CLS_ServerZeroClient talks to:
' the console program. Arguments: [port (3578)] [log file (ServerZero.log)].
Imports System.Threading
Imports Zero = LORVAVEX.EVRERA.BusinessLayer.CLS_ServerZeroClient

Module Program
    Sub Main(ByVal args As String())
        Dim Port As Integer = If(args.Length > 0, Integer.Parse(args(0)), 3578)
        Dim LogPath As String = If(args.Length > 1, args(1), "ServerZero.log")
        Dim Server As New ZeroServer(Port, LogPath)
        Server.Start()
        Console.WriteLine("ServerZero en 127.0.0.1:{0}. Órdenes: clientes | solicitud <id> <tipo> [datos] | monitorear <id> si|no | salir", Server.Port)
        Dim Line As String = Console.ReadLine()
        While Line IsNot Nothing
            Dim Parts As String() = Line.Trim().Split(New Char() {" "c}, 4, StringSplitOptions.RemoveEmptyEntries)
            If Parts.Length = 0 Then
            ElseIf Parts(0) = "salir" Then
                Exit While
            ElseIf Parts(0) = "clientes" Then
                For Each c As Zero.Client_Info In Server.RegisteredClients
                    Console.WriteLine("{0}{1}{2}{1}{3}{1}{4}", c.Id, vbTab, c.Module, c.Name, c.Alias)
                Next
            ElseIf Parts(0) = "solicitud" AndAlso Parts.Length >= 3 Then
                Dim Request As New Zero.Request() With {
                    .ResquestType = CType([Enum].Parse(GetType(Zero.eRequestType), Parts(2), True), Zero.eRequestType),
                    .Data = If(Parts.Length > 3, Parts(3), Nothing)}
                Console.WriteLine(If(Server.PushRequest(Parts(1), Request), "Solicitud " & Request.Id & " enviada.", "Cliente no registrado."))
            ElseIf Parts(0) = "monitorear" AndAlso Parts.Length >= 3 Then
                Console.WriteLine(If(Server.SetMonitoring(Parts(1), Parts(2) = "si"), "Hecho.", "Cliente no registrado o no monitoreable."))
            Else
                Console.WriteLine("Orden no reconocida.")
            End If
            Line = Console.ReadLine()
        End While
        ' Without a console (input closed) it serves until it is stopped.
        If Line IsNot Nothing Then Server.Stop() Else Thread.Sleep(Timeout.Infinite)
    End Sub
End Module
