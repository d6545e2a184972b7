Imports System.Data.SqlClient
Imports System.Net.Sockets

Namespace DataAccess
    Partial Public Class SqlHelper
        ''' <summary>
        ''' Whether the SQL server answers on its TCP port within the given seconds. The server is
        ''' written as SqlClient takes it: "host", "host,port" or "host\instance" (port 1433 unless
        ''' given); "(local)" and "." are this machine.
        ''' </summary>
        Public Shared Function IsHostAvailable(ByVal Server As String, ByVal Seconds As Integer) As Boolean
            If String.IsNullOrWhiteSpace(Server) Then Return False
            Dim Host As String = Server.Trim()
            If Host.StartsWith("tcp:", StringComparison.OrdinalIgnoreCase) Then Host = Host.Substring(4)
            Dim Port As Integer = 1433
            Dim Comma As Integer = Host.IndexOf(","c)
            If Comma >= 0 Then
                Integer.TryParse(Host.Substring(Comma + 1).Trim(), Port)
                Host = Host.Substring(0, Comma)
            End If
            Dim Slash As Integer = Host.IndexOf("\"c)
            If Slash >= 0 Then Host = Host.Substring(0, Slash)
            If Host = "." OrElse Host.Equals("(local)", StringComparison.OrdinalIgnoreCase) Then Host = "localhost"
            Try
                Using Client As New TcpClient()
                    Dim Attempt As IAsyncResult = Client.BeginConnect(Host, Port, Nothing, Nothing)
                    If Not Attempt.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(Math.Max(1, Seconds))) Then Return False
                    Client.EndConnect(Attempt)
                    Return Client.Connected
                End Using
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>A SQL login connection string (Windows authentication when the user is empty).</summary>
        Public Shared Function BuildSQLConnectionString(ByVal Server As String, ByVal UserName As String, ByVal Password As String, ByVal Database As String) As String
            Dim Builder As New SqlConnectionStringBuilder()
            Builder.DataSource = If(Server, String.Empty)
            Builder.InitialCatalog = If(Database, String.Empty)
            If String.IsNullOrEmpty(UserName) Then
                Builder.IntegratedSecurity = True
            Else
                Builder.UserID = UserName
                Builder.Password = If(Password, String.Empty)
            End If
            Return Builder.ConnectionString
        End Function
    End Class
End Namespace
