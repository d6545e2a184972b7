Imports System.Data.SqlClient
Imports System.Net.Sockets

Namespace DataAccess
    ''' <summary>
    ''' Runs SQL on SQL Server through System.Data.SqlClient. Every call takes the SQL first and then
    ''' the connection string, opens its own connection and closes it before returning. Values that
    ''' new code passes go in as parameters.
    ''' </summary>
    Public NotInheritable Class SqlHelper

        Private Sub New()
        End Sub

        Private Shared Function NewCommand(ByVal SQL As String, ByVal Connection As SqlConnection, ByVal Parameters() As SqlParameter) As SqlCommand
            Dim Command As New SqlCommand(SQL, Connection)
            If Parameters IsNot Nothing Then
                For Each Parameter As SqlParameter In Parameters
                    If Parameter.Value Is Nothing Then Parameter.Value = DBNull.Value
                    Command.Parameters.Add(Parameter)
                Next
            End If
            Return Command
        End Function

        ''' <summary>A command inside the open transaction of SqlHelper.CHKConnections.</summary>
        Private Shared Function JoinedCommand(ByVal SQL As String, ByVal Joined As SqlTransaction, ByVal Parameters() As SqlParameter) As SqlCommand
            Dim Command As SqlCommand = NewCommand(SQL, Joined.Connection, Parameters)
            Command.Transaction = Joined
            Return Command
        End Function

        ''' <summary>Runs a statement and returns the number of rows it touched.</summary>
        Public Shared Function ExecuteNonQuery(ByVal SQL As String, ByVal ConnectionString As String, ByVal ParamArray Parameters() As SqlParameter) As Integer
            Dim Joined As SqlTransaction = JoinedTransaction(ConnectionString)
            If Joined IsNot Nothing Then Return JoinedCommand(SQL, Joined, Parameters).ExecuteNonQuery()
            Using Connection As New SqlConnection(ConnectionString)
                Connection.Open()
                Using Command As SqlCommand = NewCommand(SQL, Connection, Parameters)
                    Return Command.ExecuteNonQuery()
                End Using
            End Using
        End Function

        ''' <summary>Runs a query and returns its first result set as a table.</summary>
        Public Shared Function ExecuteDatatable(ByVal SQL As String, ByVal ConnectionString As String, ByVal ParamArray Parameters() As SqlParameter) As DataTable
            Dim Joined As SqlTransaction = JoinedTransaction(ConnectionString)
            If Joined IsNot Nothing Then
                Dim Result As New DataTable()
                Using Adapter As New SqlDataAdapter(JoinedCommand(SQL, Joined, Parameters))
                    Adapter.Fill(Result)
                End Using
                Return Result
            End If
            Using Connection As New SqlConnection(ConnectionString)
                Connection.Open()
                Using Command As SqlCommand = NewCommand(SQL, Connection, Parameters)
                    Dim Table As New DataTable()
                    Using Adapter As New SqlDataAdapter(Command)
                        Adapter.Fill(Table)
                    End Using
                    Return Table
                End Using
            End Using
        End Function

        ''' <summary>Runs a query and returns the first column of its first row, or Nothing.</summary>
        Public Shared Function ExecuteScalar(ByVal SQL As String, ByVal ConnectionString As String, ByVal ParamArray Parameters() As SqlParameter) As Object
            Dim Joined As SqlTransaction = JoinedTransaction(ConnectionString)
            If Joined IsNot Nothing Then Return JoinedCommand(SQL, Joined, Parameters).ExecuteScalar()
            Using Connection As New SqlConnection(ConnectionString)
                Connection.Open()
                Using Command As SqlCommand = NewCommand(SQL, Connection, Parameters)
                    Return Command.ExecuteScalar()
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Creates the database on the server (logging in to master with the login given, or with
        ''' Windows authentication when the user name is empty); True once it exists.
        ''' </summary>
        Public Shared Function CreateDatabase(ByVal Server As String, ByVal UserName As String, ByVal Password As String, ByVal Database As String) As Boolean
            Dim Builder As New SqlConnectionStringBuilder()
            Builder.DataSource = If(Server, String.Empty)
            Builder.InitialCatalog = "master"
            If String.IsNullOrEmpty(UserName) Then
                Builder.IntegratedSecurity = True
            Else
                Builder.UserID = UserName
                Builder.Password = If(Password, String.Empty)
            End If
            ExecuteNonQuery("CREATE DATABASE [" & Database.Replace("]", "]]") & "]", Builder.ConnectionString)
            Return True
        End Function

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

        ''' <summary>
        ''' Runs a stored procedure ("EXEC name" or the name alone) with Parameters as its
        ''' parameters (key: parameter name, with or without "@"); Timeout in seconds, 0 waits
        ''' without limit. Returns the rows the procedure reports as affected.
        ''' </summary>
        Public Shared Function ExecuteStoredProcedure(ByVal SQL As String, ByVal Parameters As Hashtable, ByVal ConnectionString As String, ByVal Timeout As Integer) As Integer
            Dim name As String = System.Text.RegularExpressions.Regex.Replace(SQL.Trim, "^EXEC(UTE)?\s+", String.Empty, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            Using Connection As New SqlConnection(ConnectionString)
                Connection.Open()
                Using Command As New SqlCommand(name, Connection) With {.CommandType = CommandType.StoredProcedure, .CommandTimeout = Timeout}
                    If Parameters IsNot Nothing Then
                        For Each key As Object In Parameters.Keys.Cast(Of Object)().OrderBy(Function(k) CStr(k))
                            Dim parameterName As String = CStr(key)
                            If Not parameterName.StartsWith("@") Then parameterName = "@" & parameterName
                            Command.Parameters.AddWithValue(parameterName, If(Parameters(key), DBNull.Value))
                        Next
                    End If
                    Return Command.ExecuteNonQuery()
                End Using
            End Using
        End Function

        ''' <summary>Runs a stored procedure with the named parameters of the table (name → value) and returns every result set it gives.</summary>
        Public Shared Function GetDataSetFromStoredProcedure(ByVal Procedure As String, ByVal Parameters As Hashtable, ByVal ConnectionString As String, ByVal TimeoutSeconds As Integer) As DataSet
            Using Connection As New SqlConnection(ConnectionString)
                Using Command As New SqlCommand(Procedure, Connection)
                    Command.CommandType = CommandType.StoredProcedure
                    Command.CommandTimeout = TimeoutSeconds
                    If Parameters IsNot Nothing Then
                        For Each Entry As DictionaryEntry In Parameters
                            Command.Parameters.AddWithValue(CStr(Entry.Key), If(Entry.Value, DBNull.Value))
                        Next
                    End If
                    Dim Result As New DataSet()
                    Using Adapter As New SqlDataAdapter(Command)
                        Adapter.Fill(Result)
                    End Using
                    Return Result
                End Using
            End Using
        End Function

        ''' <summary>When the database was last backed up (msdb's backup history), or Date.MinValue when never.</summary>
        Public Shared Function VerifyLastBackup(ByVal Database As String) As Date
            Dim Value As Object = ExecuteScalar("SELECT MAX(backup_finish_date) FROM msdb.dbo.backupset WHERE database_name = @Database", [GLOBAL].CONFIG.SystemConnectionString, New SqlParameter("@Database", Database))
            If Value Is Nothing OrElse IsDBNull(Value) Then Return Date.MinValue
            Return CDate(Value)
        End Function

        ''' <summary>
        ''' While set and started, every call of SqlHelper on the thread that set it runs inside its
        ''' transaction (one connection and transaction per connection string) until it is closed
        ''' with commit or rollback; Nothing: each call opens its own connection. Other threads (the
        ''' program's background work) keep their own connections.
        ''' </summary>
        Public Shared Property CHKConnections As CLS_CHKConnections
            Get
                Return ThreadCHKConnections
            End Get
            Set(value As CLS_CHKConnections)
                ThreadCHKConnections = value
            End Set
        End Property
        <ThreadStatic> Private Shared ThreadCHKConnections As CLS_CHKConnections

        ''' <summary>The open transaction that calls on this connection string join, or Nothing.</summary>
        Public Shared Function JoinedTransaction(ByVal ConnectionString As String) As SqlTransaction
            Dim scope As CLS_CHKConnections = CHKConnections
            If scope Is Nothing Then Return Nothing
            Return scope.TransactionFor(ConnectionString)
        End Function

        ''' <summary>True when a connection to the database of the connection string opens.</summary>
        Public Shared Function VerifyDatabaseConnection(ByVal ConnectionString As String) As Boolean
            Try
                Using Connection As New SqlConnection(ConnectionString)
                    Connection.Open()
                End Using
                Return True
            Catch ex As SqlException
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Opens the database on the server with the SQL login given: True when it answers; throws
        ''' the connection's error when it does not (no server, wrong login, no such database). The
        ''' check opens an unpooled connection, so that a refusal is not kept for the database
        ''' that is created next under the same name.
        ''' </summary>
        Public Shared Function VerifyDatabaseConnection(ByVal Server As String, ByVal UserName As String, ByVal Password As String, ByVal Database As String) As Boolean
            Dim Builder As New SqlConnectionStringBuilder With {.DataSource = Server, .InitialCatalog = Database, .UserID = UserName, .Password = Password, .Pooling = False}
            Return OpenVerifiedConnection(Builder.ConnectionString)
        End Function

        ''' <summary>As VerifyDatabaseConnection, with the user's Windows account instead of a SQL login.</summary>
        Public Shared Function VerifyDatabaseConnectionWithWindowsAuth(ByVal Server As String, ByVal Database As String) As Boolean
            Dim Builder As New SqlConnectionStringBuilder With {.DataSource = Server, .InitialCatalog = Database, .IntegratedSecurity = True, .Pooling = False}
            Return OpenVerifiedConnection(Builder.ConnectionString)
        End Function

        Private Shared Function OpenVerifiedConnection(ByVal ConnectionString As String) As Boolean
            Using Connection As New SqlConnection(ConnectionString)
                Connection.Open()
            End Using
            Return True
        End Function

    End Class
End Namespace
