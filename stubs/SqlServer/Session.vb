' Stand-in for SQL Server: one client connection. Answers PRELOGIN, LOGIN7, SQL batches, RPC
' sp_executesql and stored procedures by name, transaction-manager requests and attention, running
' the statements on the session's SQLite database file.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports Mono.Data.Sqlite

Namespace SqlServerStandIn

    ''' <summary>An error to be sent to the client as an ERROR token (a SqlException there).</summary>
    Public Class SqlError
        Inherits Exception
        Public ReadOnly Number As Integer
        Public Sub New(ByVal number As Integer, ByVal message As String)
            MyBase.New(message)
            Me.Number = number
        End Sub
    End Class

    Public Class Session
        Private ReadOnly _client As TcpClient
        Private ReadOnly _tds As TdsStream
        Private ReadOnly _dataDir As String
        Private _loginDatabase As String = "master"
        Private _database As String = "master"
        Private _conn As SqliteConnection
        Private _tranCount As Integer
        Private _tranId As Long
        Private Shared _nextTranId As Long = 1

        ' State of the batch being run.
        Private _vars As Dictionary(Of String, Object)
        Private _tableVars As Dictionary(Of String, String)
        Private _functions As Dictionary(Of String, TableFunction)
        Private _out As TokenWriter
        Private _inProc As Boolean
        Private _browse As Boolean

        Public Sub New(ByVal client As TcpClient, ByVal dataDir As String)
            _client = client
            _dataDir = dataDir
            _tds = New TdsStream(client.GetStream())
        End Sub

        Public Sub Run()
            Try
                Do
                    Dim message As TdsMessage = _tds.ReadMessage()
                    If message Is Nothing Then Exit Do
                    If (message.Status And &H18) <> 0 Then ResetSession()
                    Select Case message.PacketType
                        Case &H12 : PreLogin()
                        Case &H10 : If Not Login(message.Payload) Then Exit Do
                        Case &H1 : SqlBatch(message.Payload)
                        Case &H3 : Rpc(message.Payload)
                        Case &HE : TransactionRequest(message.Payload)
                        Case &H6
                            Dim w As New TokenWriter()
                            w.Done(&HFD, TokenWriter.DONE_ATTN, 0, 0)
                            _tds.WriteMessage(4, w.ToArray())
                    End Select
                Loop
            Catch ex As IOException
            Catch ex As ObjectDisposedException
            Finally
                Try
                    If _tranCount > 0 Then Exec("ROLLBACK")
                Catch
                End Try
                CloseConnection()
                _client.Close()
            End Try
        End Sub

#Region "Login"
        Private Sub PreLogin()
            ' VERSION, ENCRYPTION (NOT_SUP), INSTOPT, MARS, terminator.
            Dim options As Byte()() = {New Byte() {12, 0, 0, 0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0}}
            Dim ids As Byte() = {0, 1, 2, 4}
            Dim ms As New MemoryStream()
            Dim offset As Integer = ids.Length * 5 + 1
            For k As Integer = 0 To ids.Length - 1
                ms.WriteByte(ids(k))
                ms.WriteByte(CByte(offset >> 8)) : ms.WriteByte(CByte(offset And &HFF))
                ms.WriteByte(0) : ms.WriteByte(CByte(options(k).Length))
                offset += options(k).Length
            Next
            ms.WriteByte(&HFF)
            For Each o As Byte() In options
                ms.Write(o, 0, o.Length)
            Next
            _tds.WriteMessage(4, ms.ToArray())
        End Sub

        Private Shared Function ReadLoginString(ByVal p As Byte(), ByVal at As Integer) As String
            Dim offset As Integer = BitConverter.ToUInt16(p, at)
            Dim count As Integer = BitConverter.ToUInt16(p, at + 2)
            If count = 0 Then Return ""
            Return Encoding.Unicode.GetString(p, offset, count * 2)
        End Function

        ''' <summary>LOGIN7: any SQL login is accepted; the initial catalog must exist.</summary>
        Private Function Login(ByVal p As Byte()) As Boolean
            Dim tdsVersion As UInteger = BitConverter.ToUInt32(p, 4)
            Dim packetSize As Integer = BitConverter.ToInt32(p, 8)
            Dim database As String = ReadLoginString(p, 68)
            If String.IsNullOrEmpty(database) Then database = "master"
            Dim w As New TokenWriter()
            Dim found As String = FindDatabase(database)
            If found Is Nothing Then
                w.Error(4060, 11, String.Format("Cannot open database ""{0}"" requested by the login. The login failed.", database), database)
                w.Error(18456, 14, String.Format("Login failed for user '{0}'.", ReadLoginString(p, 40)), database)
                w.Done(&HFD, TokenWriter.DONE_ERROR, 0, 0)
                _tds.WriteMessage(4, w.ToArray())
                Return False
            End If
            _loginDatabase = found
            _database = found
            w.EnvChange(1, found, "master")
            w.EnvChangeBinary(7, TokenWriter.Collation, Nothing)
            w.EnvChange(2, "us_english", "")
            ' The version the client speaks (7.4 = 0x74000004), sent back high byte first.
            w.LoginAck(tdsVersion)
            If packetSize < 512 OrElse packetSize > 32767 Then packetSize = 4096
            w.EnvChange(4, packetSize.ToString(), "4096")
            w.Done(&HFD, 0, 0, 0)
            _tds.WriteMessage(4, w.ToArray())
            _tds.PacketSize = packetSize
            Return True
        End Function

        ''' <summary>The reset flag of a pooled connection: back to the login database, no open transaction.</summary>
        Private Sub ResetSession()
            If _tranCount > 0 Then
                Try
                    Exec("ROLLBACK")
                Catch
                End Try
                _tranCount = 0
            End If
            CloseConnection()
            _database = _loginDatabase
        End Sub
#End Region

#Region "Databases"
        Private Function DatabaseFile(ByVal name As String) As String
            Return Path.Combine(_dataDir, name & ".sqlite")
        End Function

        ''' <summary>The stored name of a database (names compare without case), or Nothing.</summary>
        Private Function FindDatabase(ByVal name As String) As String
            For Each f As String In Directory.GetFiles(_dataDir, "*.sqlite")
                Dim stored As String = Path.GetFileNameWithoutExtension(f)
                If String.Equals(stored, name, StringComparison.OrdinalIgnoreCase) Then Return stored
            Next
            Return Nothing
        End Function

        Private Function Connection() As SqliteConnection
            If _conn Is Nothing Then
                If FindDatabase(_database) Is Nothing Then Throw New SqlError(911, String.Format("Database '{0}' does not exist. Make sure that the name is entered correctly.", _database))
                _conn = New SqliteConnection("Data Source=" & DatabaseFile(_database) & ";Version=3;")
                _conn.Open()
                Exec("PRAGMA foreign_keys = ON")
            End If
            Return _conn
        End Function

        Private Sub CloseConnection()
            If _conn IsNot Nothing Then
                _conn.Close()
                _conn.Dispose()
                _conn = Nothing
            End If
        End Sub

        Private Sub Exec(ByVal sql As String)
            Using cmd As New SqliteCommand(sql, Connection())
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Public Shared Sub CreateDatabaseFile(ByVal file As String)
            Using c As New SqliteConnection("Data Source=" & file & ";Version=3;")
                c.Open()
                Using cmd As New SqliteCommand("CREATE TABLE IF NOT EXISTS __functions (name TEXT PRIMARY KEY, params TEXT, body TEXT)", c)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        Private Sub UseDatabase(ByVal name As String)
            Dim found As String = FindDatabase(name)
            If found Is Nothing Then Throw New SqlError(911, String.Format("Database '{0}' does not exist. Make sure that the name is entered correctly.", name))
            If _tranCount > 0 Then Throw New SqlError(226, "USE statement not allowed within multi-statement transaction.")
            CloseConnection()
            Dim old As String = _database
            _database = found
            _out.EnvChange(1, found, old)
        End Sub

        Private Sub CreateDatabase(ByVal name As String)
            If FindDatabase(name) IsNot Nothing Then Throw New SqlError(1801, String.Format("Database '{0}' already exists. Choose a different database name.", name))
            CreateDatabaseFile(DatabaseFile(name))
        End Sub

        Private Sub DropDatabase(ByVal name As String)
            Dim found As String = FindDatabase(name)
            If found Is Nothing OrElse found.Equals("master", StringComparison.OrdinalIgnoreCase) Then
                Throw New SqlError(3701, String.Format("Cannot drop the database '{0}', because it does not exist or you do not have permission.", name))
            End If
            ' Only this session's current database counts as in use here, while SQL Server refuses
            ' the drop when any session is using the database.
            If found.Equals(_database, StringComparison.OrdinalIgnoreCase) Then
                Throw New SqlError(3702, String.Format("Cannot drop database ""{0}"" because it is currently in use.", name))
            End If
            File.Delete(DatabaseFile(found))
            If File.Exists(DatabaseFile(found) & "-journal") Then File.Delete(DatabaseFile(found) & "-journal")
        End Sub

        ''' <summary>A name or path token: a bare or bracketed word, a string literal, or a variable of the batch.</summary>
        Private Function NameOrValue(ByVal tok As Token) As String
            Select Case tok.Kind
                Case TokenKind.Var
                    Dim value As Object = Nothing
                    If Not _vars.TryGetValue(tok.Text.ToLowerInvariant(), value) Then Throw New SqlError(137, String.Format("Must declare the scalar variable ""{0}"".", tok.Text))
                    Return Convert.ToString(value)
                Case TokenKind.Str
                    Return tok.Text.Substring(1, tok.Text.Length - 2).Replace("''", "'")
                Case Else
                    Return tok.Bare
            End Select
        End Function

        ''' <summary>The database and the file of BACKUP DATABASE db TO DISK = path / RESTORE DATABASE db FROM DISK = path [WITH ...].</summary>
        Private Function DiskOf(ByVal w As List(Of Token), ByVal direction As String) As KeyValuePair(Of String, String)
            If w.Count < 7 OrElse Not w(3).Is_(direction) OrElse Not w(4).Is_("DISK") OrElse Not w(5).IsSym("=") Then
                Throw New SqlError(102, String.Format("Incorrect syntax near '{0}'.", If(w.Count > 3, w(3).Text, w(w.Count - 1).Text)))
            End If
            Return New KeyValuePair(Of String, String)(NameOrValue(w(2)), NameOrValue(w(6)))
        End Function

        ''' <summary>BACKUP DATABASE db TO DISK = path: copies the database's file to the path.</summary>
        Private Sub BackupDatabase(ByVal w As List(Of Token))
            Dim target As KeyValuePair(Of String, String) = DiskOf(w, "TO")
            Dim found As String = FindDatabase(target.Key)
            If found Is Nothing Then Throw New SqlError(911, String.Format("Database '{0}' does not exist. Make sure that the name is entered correctly.", target.Key))
            Try
                Dim folder As String = Path.GetDirectoryName(Path.GetFullPath(target.Value))
                If Not Directory.Exists(folder) Then Throw New DirectoryNotFoundException(folder)
                ' An existing file at the path is overwritten here, unlike SQL Server, whose
                ' BACKUP by default appends a new backup set to the media unless INIT or FORMAT is
                ' given.
                File.Copy(DatabaseFile(found), target.Value, True)
            Catch ex As Exception When TypeOf ex IsNot SqlError
                Throw New SqlError(3201, String.Format("Cannot open backup device '{0}'. Operating system error: {1}", target.Value, ex.Message))
            End Try
        End Sub

        ''' <summary>RESTORE DATABASE db FROM DISK = path [WITH REPLACE]: copies the backup file back as the database.</summary>
        Private Sub RestoreDatabase(ByVal w As List(Of Token))
            Dim source As KeyValuePair(Of String, String) = DiskOf(w, "FROM")
            If Not File.Exists(source.Value) Then
                Throw New SqlError(3201, String.Format("Cannot open backup device '{0}'. Operating system error 2(The system cannot find the file specified.).", source.Value))
            End If
            Dim found As String = FindDatabase(source.Key)
            Dim replace As Boolean = w.Skip(7).Any(Function(t) t.Is_("REPLACE"))
            If found IsNot Nothing AndAlso Not replace Then
                Throw New SqlError(3159, String.Format("The tail of the log for the database ""{0}"" has not been backed up. Use WITH REPLACE to overwrite it.", found))
            End If
            If found IsNot Nothing AndAlso found.Equals(_database, StringComparison.OrdinalIgnoreCase) Then
                Throw New SqlError(3102, String.Format("RESTORE cannot process database '{0}' because it is in use by this session.", found))
            End If
            File.Copy(source.Value, DatabaseFile(If(found, source.Key)), True)
        End Sub

        Private Sub LoadFunctions()
            _functions = New Dictionary(Of String, TableFunction)(StringComparer.OrdinalIgnoreCase)
            If FindDatabase(_database) Is Nothing Then Return
            Exec("CREATE TABLE IF NOT EXISTS __functions (name TEXT PRIMARY KEY, params TEXT, body TEXT)")
            Using cmd As New SqliteCommand("SELECT name, params, body FROM __functions", Connection())
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        Dim f As New TableFunction() With {.Name = r.GetString(0), .Body = r.GetString(2)}
                        f.Parameters.AddRange(r.GetString(1).Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries))
                        _functions(f.Name.ToUpperInvariant()) = f
                    End While
                End Using
            End Using
        End Sub
#End Region

#Region "Transactions"
        Private Function Descriptor(ByVal id As Long) As Byte()
            Return BitConverter.GetBytes(id)
        End Function

        Private Sub BeginTransaction()
            If _tranCount = 0 Then
                Exec("BEGIN")
                _tranId = Threading.Interlocked.Increment(_nextTranId)
                _out.EnvChangeBinary(8, Descriptor(_tranId), Nothing)
            End If
            _tranCount += 1
        End Sub

        Private Sub CommitTransaction()
            If _tranCount = 0 Then Throw New SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
            _tranCount -= 1
            If _tranCount = 0 Then
                Exec("COMMIT")
                _out.EnvChangeBinary(9, Nothing, Descriptor(_tranId))
            End If
        End Sub

        Private Sub RollbackTransaction()
            If _tranCount = 0 Then Throw New SqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.")
            _tranCount = 0
            Exec("ROLLBACK")
            _out.EnvChangeBinary(10, Nothing, Descriptor(_tranId))
        End Sub

        ''' <summary>Transaction-manager request (SqlTransaction): begin, commit, rollback, save.</summary>
        Private Sub TransactionRequest(ByVal p As Byte())
            Dim at As Integer = BitConverter.ToInt32(p, 0)
            Dim request As Integer = BitConverter.ToUInt16(p, at)
            _out = New TokenWriter()
            Try
                Select Case request
                    Case 5 : BeginTransaction()
                    Case 7
                        CommitTransaction()
                        Dim nameLength As Integer = p(at + 2)
                        Dim flags As Byte = p(at + 3 + nameLength * 2)
                        If (flags And 1) = 1 Then BeginTransaction()
                    Case 8
                        Dim nameLength As Integer = p(at + 2)
                        If nameLength = 0 Then RollbackTransaction()
                    Case 9
                        ' Save points are taken as written: a later partial rollback keeps the work.
                End Select
                If _tranCount = 0 Then CloseConnection()
                _out.Done(&HFD, 0, 0, 0)
            Catch ex As Exception
                WriteError(ex)
                _out.Done(&HFD, TokenWriter.DONE_ERROR, 0, 0)
            End Try
            _tds.WriteMessage(4, _out.ToArray())
        End Sub
#End Region

#Region "Requests"
        Private Sub SqlBatch(ByVal p As Byte())
            Dim at As Integer = BitConverter.ToInt32(p, 0)
            Dim sql As String = Encoding.Unicode.GetString(p, at, p.Length - at)
            _out = New TokenWriter()
            _inProc = False
            RunBatch(sql, New Dictionary(Of String, Object)())
            _out.Done(&HFD, 0, 0, 0)
            _tds.WriteMessage(4, _out.ToArray())
        End Sub

        ''' <summary>RPC: sp_executesql (procedure id 10 or by name) or a stored procedure by name, with its parameters.</summary>
        Private Sub Rpc(ByVal p As Byte())
            Dim r As New BinaryReader(New MemoryStream(p))
            r.BaseStream.Position = r.ReadInt32()
            Dim nameLength As Integer = r.ReadUInt16()
            Dim procName As String
            If nameLength = &HFFFF Then
                procName = If(r.ReadUInt16() = 10, "sp_executesql", "?")
            Else
                procName = Encoding.Unicode.GetString(r.ReadBytes(nameLength * 2))
            End If
            r.ReadUInt16()
            Dim values As New List(Of KeyValuePair(Of String, Object))()
            While r.BaseStream.Position < r.BaseStream.Length
                If p(CInt(r.BaseStream.Position)) = &H80 OrElse p(CInt(r.BaseStream.Position)) = &HFF Then Exit While
                values.Add(RpcParameters.Read(r))
            End While
            _out = New TokenWriter()
            _inProc = True
            Dim procBody As String = If(procName.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase), Nothing, ProcedureBody(procName))
            If procBody IsNot Nothing Then
                Dim vars As New Dictionary(Of String, Object)()
                For Each v As KeyValuePair(Of String, Object) In values
                    vars(v.Key.ToLowerInvariant()) = v.Value
                Next
                RunBatch(procBody, vars)
            ElseIf Not procName.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) OrElse values.Count = 0 Then
                WriteError(New SqlError(2812, String.Format("Could not find stored procedure '{0}'.", procName)))
            Else
                Dim vars As New Dictionary(Of String, Object)()
                For k As Integer = 2 To values.Count - 1
                    vars(values(k).Key.ToLowerInvariant()) = values(k).Value
                Next
                RunBatch(CStr(values(0).Value), vars)
            End If
            ' Every call gets return status 0 and no RETURNVALUE tokens, so a stored procedure's
            ' RETURN value and its output parameters never reach the client in this stub, unlike
            ' SQL Server, which sends both.
            _out.ReturnStatus(0)
            _out.Done(&HFE, 0, 0, 0)
            _tds.WriteMessage(4, _out.ToArray())
        End Sub

        Private Sub WriteError(ByVal ex As Exception)
            Dim number As Integer = 50000
            Dim message As String = ex.Message.Replace("SQLite error" & vbCrLf, "").Replace("SQLite error" & vbLf, "").Trim()
            If TypeOf ex Is SqlError Then
                number = DirectCast(ex, SqlError).Number
            Else
                If message.Contains("no such table") Then
                    number = 208
                    message = "Invalid object name '" & message.Substring(message.IndexOf("no such table") + 14).Trim().Trim(":"c).Trim() & "'."
                ElseIf message.Contains("no such column") Then
                    ' The number becomes 207, but the SQLite message text is kept, unlike SQL
                    ' Server, whose message for 207 reads "Invalid column name '...'.".
                    number = 207
                ElseIf message.Contains("UNIQUE constraint") OrElse message.Contains("PRIMARY KEY") Then
                    number = 2627
                ElseIf message.Contains("NOT NULL constraint") Then
                    number = 515
                ElseIf message.Contains("FOREIGN KEY") Then
                    number = 547
                ElseIf message.Contains("syntax error") Then
                    number = 102
                End If
            End If
            ' Every error goes out at severity 16 here, while SQL Server gives some of these
            ' numbers other severities, such as 15 for syntax error 102 and for 137.
            _out.Error(number, 16, message, _database)
        End Sub

        ''' <summary>Runs the statements of a batch one by one; an error stops the batch.</summary>
        Private Sub RunBatch(ByVal sql As String, ByVal vars As Dictionary(Of String, Object))
            _vars = vars
            _tableVars = New Dictionary(Of String, String)()
            Dim doneToken As Byte = If(_inProc, CByte(&HFF), CByte(&HFD))
            Try
                LoadFunctions()
                Dim tokens As List(Of Token) = Tokenize(sql)
                Dim lead As List(Of Token) = Words(tokens).Take(2).ToList()
                If lead.Count = 2 AndAlso lead(0).Is_("CREATE") AndAlso (lead(1).Is_("PROCEDURE") OrElse lead(1).Is_("PROC")) Then
                    CreateProcedure(tokens)
                    _out.Done(doneToken, TokenWriter.DONE_MORE, 0, 0)
                    Return
                End If
                For Each statement As List(Of Token) In SplitStatements(tokens)
                    RunStatement(statement, doneToken)
                Next
            Catch ex As Exception
                ' Any error ends the rest of the batch in this stub, whereas SQL Server ends only
                ' the failing statement for many errors, such as a constraint violation, and goes
                ' on to the next one.
                WriteError(ex)
                _out.Done(doneToken, TokenWriter.DONE_ERROR Or TokenWriter.DONE_MORE, 0, 0)
            Finally
                For Each name As String In _tableVars.Values
                    Try
                        Exec("DROP TABLE IF EXISTS temp." & name)
                    Catch
                    End Try
                Next
                If _tranCount = 0 Then CloseConnection()
            End Try
        End Sub

        Private Sub RunStatement(ByVal statement As List(Of Token), ByVal doneToken As Byte)
            ColumnsOf = AddressOf TableColumns
            DatabasePages = AddressOf Pages
            Dim w As List(Of Token) = StripSchema(Words(statement))
            Dim first As String = w(0).Text.ToUpperInvariant()
            Dim second As String = If(w.Count > 1, w(1).Text.ToUpperInvariant(), "")
            Select Case first
                ' PRINT sends nothing here, while SQL Server returns its text to the client as an
                ' informational message.
                Case "GO", "PRINT"
                    Return
                Case "BEGIN"
                    ' A bare BEGIN is a syntax error in this stub, unlike SQL Server, where BEGIN
                    ' ... END groups statements.
                    If second.StartsWith("TRAN") Then BeginTransaction() Else Throw New SqlError(102, "Incorrect syntax near 'BEGIN'.")
                Case "COMMIT"
                    CommitTransaction()
                Case "ROLLBACK"
                    ' Any ROLLBACK, even one naming a save point, undoes the whole transaction
                    ' here, while SQL Server undoes only the work after that save point.
                    RollbackTransaction()
                Case "USE"
                    UseDatabase(w(1).Bare)
                ' Any other SET option, such as NOCOUNT or XACT_ABORT, is accepted and ignored
                ' here, unlike SQL Server, which applies it, so row counts still follow each
                ' statement after SET NOCOUNT ON.
                Case "SET"
                    If w(1).Kind = TokenKind.Var Then
                        _vars(w(1).Text.ToLowerInvariant()) = Evaluate(w.Skip(3).ToList())
                    ElseIf second = "NO_BROWSETABLE" Then
                        _browse = w(2).Is_("ON")
                    End If
                Case "DECLARE"
                    DeclareVariables(w)
                Case Else
                    If first = "CREATE" AndAlso second = "DATABASE" Then
                        CreateDatabase(w(2).Bare)
                    ElseIf first = "DROP" AndAlso second = "DATABASE" Then
                        DropDatabase(w(2).Bare)
                    ElseIf first = "BACKUP" AndAlso second = "DATABASE" Then
                        BackupDatabase(w)
                    ElseIf first = "RESTORE" AndAlso second = "DATABASE" Then
                        RestoreDatabase(w)
                    ElseIf first = "CREATE" AndAlso second = "FUNCTION" Then
                        CreateFunction(w)
                    ElseIf first = "SELECT" AndAlso w.Count > 2 AndAlso w(1).Kind = TokenKind.Var AndAlso w(2).IsSym("=") Then
                        AssignSelect(w)
                    Else
                        Dim translated As List(Of Token) = If(first = "CREATE" AndAlso second = "TABLE", TranslateCreateTable(w), Translate(w, _tableVars, _functions))
                        RunQuery(Join(translated), first, doneToken)
                        Return
                    End If
            End Select
            _out.Done(doneToken, TokenWriter.DONE_MORE, 0, 0)
        End Sub

        Private Function Pages(ByVal database As String) As Long
            Dim found As String = FindDatabase(If(database, _database))
            If found Is Nothing Then Throw New SqlError(911, String.Format("Database '{0}' does not exist. Make sure that the name is entered correctly.", database))
            Return (New FileInfo(DatabaseFile(found)).Length + 8191) \ 8192
        End Function

        Private Function TableColumns(ByVal table As String) As ICollection(Of String)
            Dim names As New List(Of String)()
            Using cmd As New SqliteCommand("SELECT name FROM pragma_table_info(@t)", Connection())
                cmd.Parameters.Add(New SqliteParameter("@t", table))
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        names.Add(r.GetString(0))
                    End While
                End Using
            End Using
            Return names
        End Function

        Private Function NewCommand(ByVal sql As String) As SqliteCommand
            Dim cmd As New SqliteCommand(sql, Connection())
            For Each t As Token In Tokenize(sql)
                If t.Kind = TokenKind.Var AndAlso Not cmd.Parameters.Contains(t.Text) Then
                    Dim value As Object = Nothing
                    If Not _vars.TryGetValue(t.Text.ToLowerInvariant(), value) Then
                        Throw New SqlError(137, String.Format("Must declare the scalar variable ""{0}"".", t.Text))
                    End If
                    If TypeOf value Is Guid Then value = value.ToString()
                    cmd.Parameters.Add(New SqliteParameter(t.Text, If(value, DBNull.Value)))
                End If
            Next
            Return cmd
        End Function

        ''' <summary>Runs one statement: a result set when it gives columns, else the rows it touched.</summary>
        Private Sub RunQuery(ByVal sql As String, ByVal first As String, ByVal doneToken As Byte)
            Using cmd As SqliteCommand = NewCommand(sql)
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    If r.FieldCount > 0 Then
                        ' Browse mode (SqlCommandBuilder's KeyInfo): each column's base table, base column and key.
                        Dim schema As DataTable = If(_browse AndAlso first = "SELECT", r.GetSchemaTable(), Nothing)
                        Dim rows As New List(Of Object())()
                        Dim declared(r.FieldCount - 1) As String
                        Dim haveTypes As Boolean = False
                        While r.Read()
                            If Not haveTypes Then
                                For k As Integer = 0 To r.FieldCount - 1
                                    declared(k) = SafeDeclType(r, k)
                                Next
                                haveTypes = True
                            End If
                            Dim values(r.FieldCount - 1) As Object
                            For k As Integer = 0 To r.FieldCount - 1
                                Try
                                    values(k) = r.GetValue(k)
                                Catch
                                    values(k) = If(r.IsDBNull(k), DBNull.Value, CObj(r.GetString(k)))
                                End Try
                            Next
                            rows.Add(values)
                        End While
                        If Not haveTypes Then
                            For k As Integer = 0 To r.FieldCount - 1
                                declared(k) = SafeDeclType(r, k)
                            Next
                        End If
                        Dim columns As New List(Of ResultColumn)()
                        For k As Integer = 0 To r.FieldCount - 1
                            columns.Add(ResultTypes.Column(r.GetName(k), declared(k), rows, k))
                        Next
                        Dim tables As New List(Of String)()
                        For k As Integer = 0 To If(schema Is Nothing, -1, r.FieldCount - 1)
                            Dim table As String = TryCast(schema.Rows(k)("BaseTableName"), String)
                            If Not String.IsNullOrEmpty(table) AndAlso Not tables.Contains(table) Then tables.Add(table)
                            columns(k).TableNum = If(String.IsNullOrEmpty(table), 0, tables.IndexOf(table) + 1)
                            columns(k).BaseColumn = TryCast(schema.Rows(k)("BaseColumnName"), String)
                            columns(k).IsKey = Equals(schema.Rows(k)("IsKey"), True)
                            columns(k).Identity = Equals(schema.Rows(k)("IsAutoIncrement"), True)
                        Next
                        _out.ColumnMetadata(columns)
                        If schema IsNot Nothing Then _out.BrowseInfo(columns, tables)
                        For Each values As Object() In rows
                            _out.Row(columns, values)
                        Next
                        _out.Done(doneToken, TokenWriter.DONE_MORE Or TokenWriter.DONE_COUNT, &HC1, rows.Count)
                    Else
                        Dim cmdCode As UShort = 0
                        Select Case first
                            Case "INSERT" : cmdCode = &HC3
                            Case "DELETE" : cmdCode = &HC4
                            Case "UPDATE" : cmdCode = &HC5
                        End Select
                        If cmdCode <> 0 Then
                            _out.Done(doneToken, TokenWriter.DONE_MORE Or TokenWriter.DONE_COUNT, cmdCode, Math.Max(0, r.RecordsAffected))
                        Else
                            _out.Done(doneToken, TokenWriter.DONE_MORE, 0, 0)
                        End If
                    End If
                End Using
            End Using
        End Sub

        Private Shared Function SafeDeclType(ByVal r As SqliteDataReader, ByVal k As Integer) As String
            Try
                Return r.GetDataTypeName(k)
            Catch
                Return ""
            End Try
        End Function

        ''' <summary>The value of an expression, computed by SQLite with the batch's variables.</summary>
        Private Function Evaluate(ByVal expression As List(Of Token)) As Object
            If expression.Count = 0 Then Return DBNull.Value
            Using cmd As SqliteCommand = NewCommand("SELECT " & Join(Translate(expression, _tableVars, _functions)))
                Return cmd.ExecuteScalar()
            End Using
        End Function

        ''' <summary>DECLARE @x TYPE [= value], ... and DECLARE @t TABLE (...).</summary>
        Private Sub DeclareVariables(ByVal w As List(Of Token))
            Dim i As Integer = 1
            While i < w.Count
                Dim name As String = w(i).Text.ToLowerInvariant()
                i += 1
                If i < w.Count AndAlso w(i).Is_("AS") Then i += 1
                If i < w.Count AndAlso w(i).Is_("TABLE") Then
                    Dim table As String = "__tv_" & name.TrimStart("@"c) & "_" & Threading.Thread.CurrentThread.ManagedThreadId
                    Dim create As New List(Of Token) From {New Token(TokenKind.Word, "CREATE"), New Token(TokenKind.Word, "TEMP"),
                                                           New Token(TokenKind.Word, "TABLE"), New Token(TokenKind.Word, table)}
                    create.AddRange(w.Skip(i + 1))
                    Exec("DROP TABLE IF EXISTS temp." & table)
                    Exec(Join(TranslateCreateTable(create)))
                    _tableVars(name) = table
                    Return
                End If
                Dim typeName As String = If(i < w.Count, w(i).Text.ToUpperInvariant(), "")
                Dim length As Integer = 0
                i += 1
                If i < w.Count AndAlso w(i).IsSym("(") Then
                    If w(i + 1).Kind = TokenKind.Num Then length = CInt(w(i + 1).Text)
                    While i < w.Count AndAlso Not w(i).IsSym(")") : i += 1 : End While
                    i += 1
                End If
                Dim value As Object = DBNull.Value
                If i < w.Count AndAlso w(i).IsSym("=") Then
                    Dim j As Integer = i + 1
                    Dim d As Integer = 0
                    While j < w.Count AndAlso Not (d = 0 AndAlso w(j).IsSym(","))
                        If w(j).IsSym("(") Then d += 1
                        If w(j).IsSym(")") Then d -= 1
                        j += 1
                    End While
                    value = Evaluate(w.Skip(i + 1).Take(j - i - 1).ToList())
                    i = j
                End If
                ' A type declared without a length, such as varchar, keeps the whole string here,
                ' while SQL Server's DECLARE takes it as length 1 and cuts the value to one
                ' character.
                If TypeOf value Is String AndAlso length > 0 AndAlso DirectCast(value, String).Length > length Then
                    value = DirectCast(value, String).Substring(0, length)
                ElseIf Not TypeOf value Is DBNull AndAlso (typeName = "INT" OrElse typeName = "BIGINT" OrElse typeName = "SMALLINT" OrElse typeName = "TINYINT" OrElse typeName = "BIT") Then
                    value = Convert.ToInt64(value, Globalization.CultureInfo.InvariantCulture)
                End If
                _vars(name) = value
                If i < w.Count AndAlso w(i).IsSym(",") Then i += 1
            End While
        End Sub

        ''' <summary>SELECT @a = expr, @b = expr FROM ...: the variables take the values of the last row.</summary>
        Private Sub AssignSelect(ByVal w As List(Of Token))
            Dim names As New List(Of String)()
            Dim query As New List(Of Token) From {w(0)}
            Dim i As Integer = 1
            Dim d As Integer = 0
            While i < w.Count
                If d = 0 AndAlso w(i).Kind = TokenKind.Var AndAlso i + 1 < w.Count AndAlso w(i + 1).IsSym("=") AndAlso
                   (query.Count = 1 OrElse query(query.Count - 1).IsSym(",")) Then
                    names.Add(w(i).Text.ToLowerInvariant())
                    i += 2
                    Continue While
                End If
                If w(i).IsSym("(") Then d += 1
                If w(i).IsSym(")") Then d -= 1
                query.Add(w(i))
                i += 1
            End While
            Using cmd As SqliteCommand = NewCommand(Join(Translate(query, _tableVars, _functions)))
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        For k As Integer = 0 To names.Count - 1
                            _vars(names(k)) = r.GetValue(k)
                        Next
                    End While
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' CREATE PROCEDURE p @a TYPE, ... AS statements: the whole batch (as in SQL Server); the
        ''' statements after AS are kept in the database and run, with the call's parameters, when
        ''' the procedure is called by name.
        ''' </summary>
        Private Sub CreateProcedure(ByVal tokens As List(Of Token))
            Dim w As List(Of Token) = StripSchema(Words(tokens))
            Dim name As String = w(2).Bare
            Dim asIndex As Integer = tokens.FindIndex(Function(t) t.Is_("AS"))
            If asIndex < 0 Then Throw New SqlError(102, "Incorrect syntax near the procedure body: AS is missing.")
            Dim body As String = String.Concat(tokens.Skip(asIndex + 1).Select(Function(t) t.Text)).Trim()
            Exec("CREATE TABLE IF NOT EXISTS __procedures (name TEXT PRIMARY KEY, body TEXT)")
            ' INSERT OR REPLACE overwrites a procedure of the same name, while SQL Server refuses
            ' a CREATE PROCEDURE on an existing object name with error 2714.
            Using cmd As New SqliteCommand("INSERT OR REPLACE INTO __procedures (name, body) VALUES (@n, @b)", Connection())
                cmd.Parameters.Add(New SqliteParameter("@n", name.ToUpperInvariant()))
                cmd.Parameters.Add(New SqliteParameter("@b", body))
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>The statements of a stored procedure of the current database (dbo. or not), Nothing when there is none.</summary>
        Private Function ProcedureBody(ByVal procName As String) As String
            If FindDatabase(_database) Is Nothing Then Return Nothing
            Dim name As String = procName.Trim("["c, "]"c)
            If name.StartsWith("dbo.", StringComparison.OrdinalIgnoreCase) Then name = name.Substring(4)
            Try
                Exec("CREATE TABLE IF NOT EXISTS __procedures (name TEXT PRIMARY KEY, body TEXT)")
                Using cmd As New SqliteCommand("SELECT body FROM __procedures WHERE name = @n", Connection())
                    cmd.Parameters.Add(New SqliteParameter("@n", name.Trim("["c, "]"c).ToUpperInvariant()))
                    Dim body As Object = cmd.ExecuteScalar()
                    Return If(body Is Nothing OrElse IsDBNull(body), Nothing, CStr(body))
                End Using
            Finally
                If _tranCount = 0 Then CloseConnection()
            End Try
        End Function

        ''' <summary>CREATE FUNCTION f (@p TYPE, ...) RETURNS TABLE AS RETURN (SELECT ...), kept in the database.</summary>
        Private Sub CreateFunction(ByVal w As List(Of Token))
            Dim name As String = w(2).Bare
            Dim parameters As New List(Of String)()
            Dim i As Integer = 3
            While i < w.Count AndAlso Not w(i).Is_("RETURNS")
                If w(i).Kind = TokenKind.Var Then parameters.Add(w(i).Text)
                i += 1
            End While
            While i < w.Count AndAlso Not w(i).Is_("RETURN") : i += 1 : End While
            If i >= w.Count OrElse Not w(i - 1).Is_("AS") Then Throw New SqlError(102, "Only inline table-valued functions (RETURNS TABLE AS RETURN) are supported.")
            Dim body As List(Of Token) = w.Skip(i + 1).ToList()
            If body.Count > 1 AndAlso body(0).IsSym("(") AndAlso body(body.Count - 1).IsSym(")") Then body = body.Skip(1).Take(body.Count - 2).ToList()
            Dim text As String = String.Join(" ", body.Select(Function(t) t.Text))
            ' An existing function of that name is silently replaced here, unlike SQL Server,
            ' which refuses the CREATE FUNCTION with error 2714.
            Using cmd As New SqliteCommand("INSERT OR REPLACE INTO __functions (name, params, body) VALUES (@n, @p, @b)", Connection())
                cmd.Parameters.Add(New SqliteParameter("@n", name))
                cmd.Parameters.Add(New SqliteParameter("@p", String.Join(",", parameters)))
                cmd.Parameters.Add(New SqliteParameter("@b", text))
                cmd.ExecuteNonQuery()
            End Using
            LoadFunctions()
        End Sub
#End Region
    End Class
End Namespace
