' Stand-in for SQL Server, which can't be had here: a TDS server on 127.0.0.1 that keeps each
' database as one SQLite file (Mono.Data.Sqlite over libsqlite3) in a data folder.
' Usage: mono SqlServer.StandIn.exe [port, default 14330] [data folder, default ./sqldata]
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Namespace SqlServerStandIn
    Public Module Program
        Public Function Main(ByVal args As String()) As Integer
            Dim port As Integer = If(args.Length > 0, CInt(args(0)), 14330)
            Dim dataDir As String = Path.GetFullPath(If(args.Length > 1, args(1), "sqldata"))
            Directory.CreateDirectory(dataDir)
            Dim master As String = Path.Combine(dataDir, "master.sqlite")
            If Not File.Exists(master) Then Session.CreateDatabaseFile(master)
            Dim listener As New TcpListener(IPAddress.Loopback, port)
            listener.Start()
            Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:{0}, data in {1}", port, dataDir)
            Do
                Dim client As TcpClient = listener.AcceptTcpClient()
                client.NoDelay = True
                Dim worker As New Thread(AddressOf New Session(client, dataDir).Run)
                worker.IsBackground = True
                worker.Start()
            Loop
        End Function
    End Module
End Namespace
