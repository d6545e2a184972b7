' Stand-in for SQL Server: splits a T-SQL batch into statements and rewrites the T-SQL forms that
' the suite's own SQL sends into what SQLite reads. Only those forms; no general T-SQL engine.
Imports System.Text

Namespace SqlServerStandIn

    Public Enum TokenKind
        Space
        Word
        Str
        Ident
        Num
        Var
        Sym
    End Enum

    Public Class Token
        Public Kind As TokenKind
        Public Text As String
        Public Sub New(ByVal kind As TokenKind, ByVal text As String)
            Me.Kind = kind
            Me.Text = text
        End Sub
        ''' <summary>True for a word (bare or in brackets) equal to name, ignoring case.</summary>
        Public Function Is_(ByVal name As String) As Boolean
            Return (Kind = TokenKind.Word OrElse Kind = TokenKind.Ident) AndAlso String.Equals(Bare, name, StringComparison.OrdinalIgnoreCase)
        End Function
        Public Function IsSym(ByVal s As String) As Boolean
            Return Kind = TokenKind.Sym AndAlso Text = s
        End Function
        ''' <summary>The name without brackets or quotes.</summary>
        Public ReadOnly Property Bare As String
            Get
                If Kind = TokenKind.Ident Then Return Text.Substring(1, Text.Length - 2)
                Return Text
            End Get
        End Property
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Module Tsql

        Public Function Tokenize(ByVal sql As String) As List(Of Token)
            Dim tokens As New List(Of Token)()
            Dim i As Integer = 0
            Dim n As Integer = sql.Length
            While i < n
                Dim c As Char = sql(i)
                If Char.IsWhiteSpace(c) Then
                    Dim j As Integer = i
                    While j < n AndAlso Char.IsWhiteSpace(sql(j)) : j += 1 : End While
                    tokens.Add(New Token(TokenKind.Space, sql.Substring(i, j - i)))
                    i = j
                ElseIf c = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                    Dim j As Integer = sql.IndexOf(ControlChars.Lf, i)
                    If j < 0 Then j = n
                    tokens.Add(New Token(TokenKind.Space, " "))
                    i = j
                ElseIf c = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                    Dim j As Integer = sql.IndexOf("*/", i + 2, StringComparison.Ordinal)
                    j = If(j < 0, n, j + 2)
                    tokens.Add(New Token(TokenKind.Space, " "))
                    i = j
                ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso sql(i + 1) = "'"c) Then
                    Dim j As Integer = If(c = "'"c, i + 1, i + 2)
                    While j < n
                        If sql(j) = "'"c Then
                            If j + 1 < n AndAlso sql(j + 1) = "'"c Then
                                j += 2
                                Continue While
                            End If
                            Exit While
                        End If
                        j += 1
                    End While
                    Dim start As Integer = If(c = "'"c, i, i + 1)
                    tokens.Add(New Token(TokenKind.Str, sql.Substring(start, Math.Min(n, j + 1) - start)))
                    i = j + 1
                ElseIf c = "["c Then
                    Dim j As Integer = sql.IndexOf("]"c, i)
                    If j < 0 Then j = n - 1
                    tokens.Add(New Token(TokenKind.Ident, sql.Substring(i, j - i + 1)))
                    i = j + 1
                ElseIf c = """"c Then
                    Dim j As Integer = sql.IndexOf(""""c, i + 1)
                    If j < 0 Then j = n - 1
                    tokens.Add(New Token(TokenKind.Ident, "[" & sql.Substring(i + 1, j - i - 1) & "]"))
                    i = j + 1
                ElseIf c = "@"c Then
                    Dim j As Integer = i + 1
                    While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse sql(j) = "@"c OrElse sql(j) = "#"c OrElse sql(j) = "$"c) : j += 1 : End While
                    tokens.Add(New Token(TokenKind.Var, sql.Substring(i, j - i)))
                    i = j
                ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                    Dim j As Integer = i + 1
                    While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse sql(j) = "#"c OrElse sql(j) = "$"c) : j += 1 : End While
                    tokens.Add(New Token(TokenKind.Word, sql.Substring(i, j - i)))
                    i = j
                ElseIf Char.IsDigit(c) Then
                    Dim j As Integer = i + 1
                    While j < n AndAlso (Char.IsDigit(sql(j)) OrElse sql(j) = "."c) : j += 1 : End While
                    tokens.Add(New Token(TokenKind.Num, sql.Substring(i, j - i)))
                    i = j
                ElseIf i + 1 < n AndAlso {"<>", ">=", "<=", "!=", "||"}.Contains(sql.Substring(i, 2)) Then
                    tokens.Add(New Token(TokenKind.Sym, sql.Substring(i, 2)))
                    i += 2
                Else
                    tokens.Add(New Token(TokenKind.Sym, c.ToString()))
                    i += 1
                End If
            End While
            Return tokens
        End Function

        Private ReadOnly StatementStarts As String() = {"DECLARE", "INSERT", "UPDATE", "DELETE", "CREATE", "DROP", "ALTER", "USE",
                                                         "BEGIN", "COMMIT", "ROLLBACK", "PRINT", "GO", "TRUNCATE", "EXEC", "EXECUTE"}

        ''' <summary>
        ''' Splits a batch into statements: at ';' and, since T-SQL needs no separator, where a
        ''' statement keyword starts at parenthesis depth 0 and cannot belong to the statement before.
        ''' </summary>
        Public Function SplitStatements(ByVal tokens As List(Of Token)) As List(Of List(Of Token))
            Dim result As New List(Of List(Of Token))()
            Dim current As New List(Of Token)()
            Dim depth As Integer = 0
            Dim firstWord As String = Nothing
            Dim sawMainSelect As Boolean = False
            Dim prev As Token = Nothing
            Dim flush = Sub()
                            Trim(current)
                            If current.Count > 0 Then result.Add(current)
                            current = New List(Of Token)()
                            firstWord = Nothing
                            sawMainSelect = False
                            prev = Nothing
                        End Sub
            For idx As Integer = 0 To tokens.Count - 1
                Dim t As Token = tokens(idx)
                If t.Kind = TokenKind.Space Then
                    If current.Count > 0 Then current.Add(t)
                    Continue For
                End If
                If t.IsSym(";") AndAlso depth = 0 Then
                    flush()
                    Continue For
                End If
                If depth = 0 AndAlso t.Kind = TokenKind.Word AndAlso firstWord IsNot Nothing Then
                    Dim starts As Boolean = False
                    Dim w As String = t.Text.ToUpperInvariant()
                    Dim prevWord As String = If(prev Is Nothing, "", prev.Text.ToUpperInvariant())
                    If StatementStarts.Contains(w) Then
                        starts = True
                        ' UPDATE ... / DELETE ... inside MERGE or "ON DELETE" clauses are not used here.
                        If (w = "DELETE" OrElse w = "UPDATE") AndAlso prevWord = "ON" Then starts = False
                        If w = "BEGIN" AndAlso firstWord = "BEGIN" AndAlso prevWord = "BEGIN" Then starts = False
                        If w = "DROP" AndAlso firstWord = "ALTER" Then starts = False
                    ElseIf w = "SELECT" Then
                        starts = True
                        If prevWord = "UNION" OrElse prevWord = "ALL" OrElse prevWord = "EXCEPT" OrElse prevWord = "INTERSECT" Then starts = False
                        If (firstWord = "WITH" OrElse firstWord = "INSERT") AndAlso Not sawMainSelect Then starts = False
                        If firstWord = "CREATE" AndAlso Not sawMainSelect Then starts = False
                    ElseIf w = "WITH" Then
                        Dim nxt As Token = NextWord(tokens, idx + 1)
                        starts = nxt IsNot Nothing AndAlso Not nxt.IsSym("(")
                    ElseIf w = "SET" Then
                        starts = firstWord <> "UPDATE"
                    ElseIf w = "IF" Then
                        starts = True
                    End If
                    If starts Then flush()
                End If
                If t.IsSym("(") Then depth += 1
                If t.IsSym(")") Then depth -= 1
                If firstWord Is Nothing Then
                    firstWord = t.Text.ToUpperInvariant()
                ElseIf depth = 0 AndAlso t.Is_("SELECT") Then
                    sawMainSelect = True
                ElseIf depth = 0 AndAlso firstWord = "CREATE" AndAlso t.Is_("AS") Then
                    sawMainSelect = True
                End If
                current.Add(t)
                prev = t
            Next
            flush()
            Return result
        End Function

        Private Function NextWord(ByVal tokens As List(Of Token), ByVal start As Integer) As Token
            For i As Integer = start To tokens.Count - 1
                If tokens(i).Kind <> TokenKind.Space Then Return tokens(i)
            Next
            Return Nothing
        End Function

        Public Sub Trim(ByVal list As List(Of Token))
            While list.Count > 0 AndAlso list(list.Count - 1).Kind = TokenKind.Space
                list.RemoveAt(list.Count - 1)
            End While
            While list.Count > 0 AndAlso list(0).Kind = TokenKind.Space
                list.RemoveAt(0)
            End While
        End Sub

        ''' <summary>The statement without its spaces, for looking at its words.</summary>
        Public Function Words(ByVal statement As List(Of Token)) As List(Of Token)
            Return statement.Where(Function(t) t.Kind <> TokenKind.Space).ToList()
        End Function

        Public Function Join(ByVal tokens As IEnumerable(Of Token)) As String
            Dim sb As New StringBuilder()
            For Each t As Token In tokens
                sb.Append(t.Text)
            Next
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' Rewrites one statement for SQLite: INSERT without INTO, TOP n, GETDATE(), ISNULL, LEN,
        ''' SCOPE_IDENTITY()/@@IDENTITY, @@SERVERNAME, schema prefixes (dbo., master..), N'..', [alias]=expr
        ''' select items, table variables and inline table-valued functions.
        ''' Variables become SQLite parameters with lower-case names.
        ''' </summary>
        Public Function Translate(ByVal statement As List(Of Token), ByVal tableVariables As IDictionary(Of String, String),
                                  ByVal functions As IDictionary(Of String, TableFunction)) As List(Of Token)
            Dim t As List(Of Token) = Words(statement)
            Dim out As New List(Of Token)()
            Dim i As Integer = 0
            ' Pending LIMITs: depth at which the TOP's SELECT sits, and its count.
            Dim limits As New List(Of KeyValuePair(Of Integer, String))()
            Dim depth As Integer = 0
            Dim selectItemStart As Boolean = False
            Dim addSpace = Sub(tok As Token)
                               If out.Count > 0 Then out.Add(New Token(TokenKind.Space, " "))
                               out.Add(tok)
                           End Sub
            While i < t.Count
                Dim tok As Token = t(i)
                Dim nxt As Token = If(i + 1 < t.Count, t(i + 1), Nothing)
                Dim nxt2 As Token = If(i + 2 < t.Count, t(i + 2), Nothing)
                ' Catalogue view sys.database_files, of this database or of [db].sys.database_files.
                If tok.Is_("sys") AndAlso nxt IsNot Nothing AndAlso nxt.IsSym(".") AndAlso nxt2 IsNot Nothing AndAlso nxt2.Is_("database_files") Then
                    addSpace(New Token(TokenKind.Word, DatabaseFiles(Nothing)))
                    i += 3
                    Continue While
                End If
                If (tok.Kind = TokenKind.Word OrElse tok.Kind = TokenKind.Ident) AndAlso nxt IsNot Nothing AndAlso nxt.IsSym(".") AndAlso nxt2 IsNot Nothing AndAlso nxt2.Is_("sys") AndAlso
                   i + 4 < t.Count AndAlso t(i + 3).IsSym(".") AndAlso t(i + 4).Is_("database_files") Then
                    addSpace(New Token(TokenKind.Word, DatabaseFiles(tok.Bare)))
                    i += 5
                    Continue While
                End If
                ' Schema prefixes: dbo.X, [dbo].X, master.dbo.X, master..X
                If (tok.Kind = TokenKind.Word OrElse tok.Kind = TokenKind.Ident) AndAlso nxt IsNot Nothing AndAlso nxt.IsSym(".") Then
                    If tok.Is_("dbo") Then
                        i += 2
                        Continue While
                    End If
                    If tok.Is_("master") AndAlso nxt2 IsNot Nothing AndAlso (nxt2.IsSym(".") OrElse nxt2.Is_("dbo")) Then
                        i += 2
                        Continue While
                    End If
                End If
                If (tok.Is_("OUTER") OrElse tok.Is_("CROSS")) AndAlso nxt IsNot Nothing AndAlso nxt.Is_("APPLY") Then
                    i = ApplyAsJoin(t, i, out, tableVariables, functions)
                    Continue While
                End If
                If tok.IsSym("(") Then
                    depth += 1
                    addSpace(tok)
                    selectItemStart = False
                    i += 1
                    Continue While
                End If
                If tok.IsSym(")") Then
                    For k As Integer = limits.Count - 1 To 0 Step -1
                        If limits(k).Key = depth Then
                            addSpace(New Token(TokenKind.Word, "LIMIT " & limits(k).Value))
                            limits.RemoveAt(k)
                        End If
                    Next
                    depth -= 1
                    addSpace(tok)
                    i += 1
                    Continue While
                End If
                If tok.Is_("INSERT") AndAlso nxt IsNot Nothing AndAlso Not nxt.Is_("INTO") Then
                    addSpace(tok)
                    addSpace(New Token(TokenKind.Word, "INTO"))
                    i += 1
                    Continue While
                End If
                If tok.Is_("TOP") AndAlso nxt IsNot Nothing Then
                    Dim count As String
                    If nxt.IsSym("(") Then
                        count = t(i + 2).Text
                        i += 4
                    Else
                        count = nxt.Text
                        i += 2
                    End If
                    limits.Add(New KeyValuePair(Of Integer, String)(depth, count))
                    selectItemStart = True
                    Continue While
                End If
                If tok.Kind = TokenKind.Word AndAlso nxt IsNot Nothing AndAlso nxt.IsSym("(") Then
                    Dim name As String = tok.Text.ToUpperInvariant()
                    If (name = "GETDATE" OrElse name = "SCOPE_IDENTITY" OrElse name = "GETUTCDATE") AndAlso nxt2 IsNot Nothing AndAlso nxt2.IsSym(")") Then
                        Select Case name
                            Case "GETDATE" : addSpace(New Token(TokenKind.Word, "(strftime('%Y-%m-%d %H:%M:%f','now','localtime'))"))
                            Case "GETUTCDATE" : addSpace(New Token(TokenKind.Word, "(strftime('%Y-%m-%d %H:%M:%f','now'))"))
                            Case Else : addSpace(New Token(TokenKind.Word, "last_insert_rowid()"))
                        End Select
                        i += 3
                        Continue While
                    End If
                    If name = "ISNULL" Then tok = New Token(TokenKind.Word, "IFNULL")
                    If name = "LEN" Then tok = New Token(TokenKind.Word, "LENGTH")
                    If functions IsNot Nothing AndAlso functions.ContainsKey(name) Then
                        ' Inline table-valued function: its body in place, the arguments for its parameters.
                        Dim fn As TableFunction = functions(name)
                        Dim args As New List(Of List(Of Token))()
                        Dim j As Integer = i + 2
                        Dim d As Integer = 0
                        Dim arg As New List(Of Token)()
                        While j < t.Count
                            If t(j).IsSym("(") Then d += 1
                            If t(j).IsSym(")") Then
                                If d = 0 Then Exit While
                                d -= 1
                            End If
                            If t(j).IsSym(",") AndAlso d = 0 Then
                                args.Add(arg)
                                arg = New List(Of Token)()
                            Else
                                arg.Add(t(j))
                            End If
                            j += 1
                        End While
                        If arg.Count > 0 Then args.Add(arg)
                        Dim body As New List(Of Token)()
                        For Each b As Token In Tokenize(fn.Body)
                            Dim p As Integer = fn.Parameters.FindIndex(Function(x) String.Equals(x, b.Text, StringComparison.OrdinalIgnoreCase))
                            If b.Kind = TokenKind.Var AndAlso p >= 0 AndAlso p < args.Count Then
                                body.Add(New Token(TokenKind.Sym, "("))
                                body.AddRange(args(p))
                                body.Add(New Token(TokenKind.Sym, ")"))
                            Else
                                body.Add(b)
                            End If
                        Next
                        addSpace(New Token(TokenKind.Sym, "("))
                        out.AddRange(Translate(body, tableVariables, functions).Select(Function(x) x))
                        out.Add(New Token(TokenKind.Sym, ")"))
                        i = j + 1
                        Continue While
                    End If
                End If
                If tok.Kind = TokenKind.Var Then
                    If tok.Text.Equals("@@IDENTITY", StringComparison.OrdinalIgnoreCase) Then
                        addSpace(New Token(TokenKind.Word, "last_insert_rowid()"))
                    ElseIf tok.Text.Equals("@@SERVERNAME", StringComparison.OrdinalIgnoreCase) Then
                        ' The stand-in runs on this machine, so the server's name is the machine's.
                        addSpace(New Token(TokenKind.Word, "'" & Environment.MachineName.Replace("'", "''") & "'"))
                    ElseIf tableVariables IsNot Nothing AndAlso tableVariables.ContainsKey(tok.Text.ToLowerInvariant()) Then
                        addSpace(New Token(TokenKind.Word, tableVariables(tok.Text.ToLowerInvariant())))
                    Else
                        addSpace(New Token(TokenKind.Var, tok.Text.ToLowerInvariant()))
                    End If
                    i += 1
                    selectItemStart = False
                    Continue While
                End If
                ' Select items written as [alias]=expr become expr AS [alias].
                If selectItemStart AndAlso (tok.Kind = TokenKind.Ident OrElse tok.Kind = TokenKind.Word) AndAlso nxt IsNot Nothing AndAlso nxt.IsSym("=") Then
                    Dim j As Integer = i + 2
                    Dim d As Integer = 0
                    Dim expr As New List(Of Token)()
                    While j < t.Count
                        If t(j).IsSym("(") Then d += 1
                        If t(j).IsSym(")") Then
                            If d = 0 Then Exit While
                            d -= 1
                        End If
                        If d = 0 AndAlso (t(j).IsSym(",") OrElse t(j).Is_("FROM") OrElse t(j).Is_("WHERE") OrElse t(j).Is_("UNION") OrElse t(j).Is_("ORDER")) Then Exit While
                        expr.Add(t(j))
                        j += 1
                    End While
                    addSpace(New Token(TokenKind.Sym, "("))
                    out.AddRange(Translate(expr, tableVariables, functions))
                    out.Add(New Token(TokenKind.Sym, ")"))
                    addSpace(New Token(TokenKind.Word, "AS"))
                    addSpace(tok)
                    i = j
                    selectItemStart = False
                    Continue While
                End If
                selectItemStart = tok.Is_("SELECT") OrElse tok.Is_("DISTINCT") OrElse (tok.IsSym(",") AndAlso InSelectList(out))
                addSpace(tok)
                i += 1
            End While
            For k As Integer = limits.Count - 1 To 0 Step -1
                addSpace(New Token(TokenKind.Word, "LIMIT " & limits(k).Value))
            Next
            Return out
        End Function

        ''' <summary>The columns of a table, for the APPLY rewrite; set by the session that translates.</summary>
        <ThreadStatic> Public ColumnsOf As Func(Of String, ICollection(Of String))
        ''' <summary>The size in 8 KB pages of a database's file (Nothing: the current database); set by the session.</summary>
        <ThreadStatic> Public DatabasePages As Func(Of String, Long)

        Private Function DatabaseFiles(ByVal database As String) As String
            Return String.Format("(SELECT 1 AS file_id, 0 AS type, 'ROWS' AS type_desc, 'data' AS name, {0} AS size)", DatabasePages(database))
        End Function

        ''' <summary>
        ''' OUTER APPLY (SELECT * FROM T [AS] a WHERE cond) [AS] b, and CROSS APPLY alike, as
        ''' LEFT JOIN T AS b ON cond (JOIN for CROSS), with T's unqualified columns in cond qualified
        ''' by b. Returns the index after the APPLY.
        ''' </summary>
        Private Function ApplyAsJoin(ByVal t As List(Of Token), ByVal i As Integer, ByVal out As List(Of Token),
                                     ByVal tableVariables As IDictionary(Of String, String), ByVal functions As IDictionary(Of String, TableFunction)) As Integer
            Dim unsupported As New SqlError(102, "Only APPLY (SELECT * FROM table alias WHERE condition) alias is supported here.")
            Dim isOuter As Boolean = t(i).Is_("OUTER")
            Dim j As Integer = i + 2
            If j >= t.Count OrElse Not t(j).IsSym("(") Then Throw unsupported
            Dim k As Integer = j + 1
            Dim d As Integer = 0
            While k < t.Count
                If t(k).IsSym("(") Then d += 1
                If t(k).IsSym(")") Then
                    If d = 0 Then Exit While
                    d -= 1
                End If
                k += 1
            End While
            Dim inner As List(Of Token) = StripSchema(t.Skip(j + 1).Take(k - j - 1).ToList())
            Dim m As Integer = k + 1
            If m < t.Count AndAlso t(m).Is_("AS") Then m += 1
            If m >= t.Count OrElse inner.Count < 6 OrElse Not inner(0).Is_("SELECT") OrElse Not inner(1).IsSym("*") OrElse Not inner(2).Is_("FROM") Then Throw unsupported
            Dim outerAlias As Token = t(m)
            Dim table As Token = inner(3)
            Dim p As Integer = 4
            If inner(p).Is_("AS") Then p += 1
            Dim innerAlias As Token = If(inner(p).Is_("WHERE"), table, inner(p))
            If Not inner(p).Is_("WHERE") Then p += 1
            If p >= inner.Count OrElse Not inner(p).Is_("WHERE") Then Throw unsupported
            Dim columns As ICollection(Of String) = If(ColumnsOf Is Nothing, New List(Of String)(), ColumnsOf(table.Bare))
            Dim cond As New List(Of Token)()
            For q As Integer = p + 1 To inner.Count - 1
                Dim c As Token = inner(q)
                Dim before As Token = If(q > p + 1, inner(q - 1), Nothing)
                Dim after As Token = If(q + 1 < inner.Count, inner(q + 1), Nothing)
                Dim isName As Boolean = c.Kind = TokenKind.Word OrElse c.Kind = TokenKind.Ident
                If isName AndAlso after IsNot Nothing AndAlso after.IsSym(".") AndAlso String.Equals(c.Bare, innerAlias.Bare, StringComparison.OrdinalIgnoreCase) Then
                    cond.Add(outerAlias)
                ElseIf isName AndAlso (before Is Nothing OrElse Not before.IsSym(".")) AndAlso (after Is Nothing OrElse Not (after.IsSym(".") OrElse after.IsSym("("))) AndAlso
                       columns.Any(Function(x) String.Equals(x, c.Bare, StringComparison.OrdinalIgnoreCase)) Then
                    cond.Add(outerAlias)
                    cond.Add(New Token(TokenKind.Sym, "."))
                    cond.Add(c)
                Else
                    cond.Add(c)
                End If
            Next
            If out.Count > 0 Then out.Add(New Token(TokenKind.Space, " "))
            out.Add(New Token(TokenKind.Word, If(isOuter, "LEFT JOIN ", "JOIN ") & table.Text & " AS " & outerAlias.Text & " ON ("))
            out.Add(New Token(TokenKind.Space, " "))
            out.AddRange(Translate(cond, tableVariables, functions))
            out.Add(New Token(TokenKind.Sym, ")"))
            Return m + 1
        End Function

        ''' <summary>True when the last SELECT at this level has no FROM yet (we are in its select list).</summary>
        Private Function InSelectList(ByVal out As List(Of Token)) As Boolean
            Dim depth As Integer = 0
            For k As Integer = out.Count - 1 To 0 Step -1
                Dim t As Token = out(k)
                If t.IsSym(")") Then depth += 1
                If t.IsSym("(") Then
                    If depth = 0 Then Return False
                    depth -= 1
                End If
                If depth = 0 Then
                    If t.Is_("FROM") OrElse t.Is_("WHERE") OrElse t.Is_("SET") OrElse t.Is_("VALUES") Then Return False
                    If t.Is_("SELECT") Then Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' CREATE TABLE for SQLite: an IDENTITY column becomes INTEGER PRIMARY KEY AUTOINCREMENT,
        ''' CLUSTERED/NONCLUSTERED go, MAX lengths go.
        ''' </summary>
        Public Function TranslateCreateTable(ByVal statement As List(Of Token)) As List(Of Token)
            Dim words As List(Of Token) = StripSchema(Tsql.Words(statement))
            Dim out As New List(Of Token)()
            Dim identityColumn As String = Nothing
            Dim i As Integer = 0
            ' Find the column that carries IDENTITY.
            For k As Integer = 0 To words.Count - 1
                If words(k).Is_("IDENTITY") Then
                    Dim j As Integer = k - 1
                    While j > 0 AndAlso Not (words(j - 1).IsSym(",") OrElse words(j - 1).IsSym("(") AndAlso IsTableParen(words, j - 1))
                        j -= 1
                    End While
                    identityColumn = words(j).Bare
                End If
            Next
            Dim depth As Integer = 0
            ' Text columns compare without case, as under SQL Server's default collation.
            Dim pendingCollate As Boolean = False
            Dim textTypes As String() = {"CHAR", "VARCHAR", "NCHAR", "NVARCHAR", "TEXT", "NTEXT", "SYSNAME"}
            While i < words.Count
                Dim w As Token = words(i)
                If pendingCollate AndAlso depth = 1 AndAlso Not w.IsSym("(") Then
                    out.Add(New Token(TokenKind.Word, "COLLATE NOCASE"))
                    pendingCollate = False
                End If
                If depth = 1 AndAlso w.Kind = TokenKind.Word AndAlso textTypes.Contains(w.Text.ToUpperInvariant()) AndAlso out.Count >= 2 AndAlso
                   (out(out.Count - 2).IsSym(",") OrElse out(out.Count - 2).IsSym("(")) Then pendingCollate = True
                If w.IsSym("(") Then depth += 1
                If w.IsSym(")") Then depth -= 1
                If w.Is_("CLUSTERED") OrElse w.Is_("NONCLUSTERED") Then
                    i += 1
                    Continue While
                End If
                If w.Is_("MAX") AndAlso out.Count > 0 AndAlso out(out.Count - 1).IsSym("(") Then
                    out.RemoveAt(out.Count - 1)
                    depth -= 1
                    i += 2
                    Continue While
                End If
                If identityColumn IsNot Nothing AndAlso depth = 1 AndAlso (w.Kind = TokenKind.Word OrElse w.Kind = TokenKind.Ident) AndAlso
                   String.Equals(w.Bare, identityColumn, StringComparison.OrdinalIgnoreCase) AndAlso out.Count > 0 AndAlso
                   (out(out.Count - 1).IsSym(",") OrElse out(out.Count - 1).IsSym("(")) Then
                    ' Column definition up to the next comma at depth 1.
                    out.Add(w)
                    out.Add(New Token(TokenKind.Word, " INTEGER PRIMARY KEY AUTOINCREMENT"))
                    Dim j As Integer = i + 1
                    Dim d As Integer = 0
                    While j < words.Count
                        If words(j).IsSym("(") Then d += 1
                        If words(j).IsSym(")") Then
                            If d = 0 Then Exit While
                            d -= 1
                        End If
                        If d = 0 AndAlso words(j).IsSym(",") Then Exit While
                        If words(j).Is_("NULL") AndAlso j > 0 AndAlso words(j - 1).Is_("NOT") Then
                            out.Add(New Token(TokenKind.Word, " NOT NULL"))
                        End If
                        j += 1
                    End While
                    i = j
                    Continue While
                End If
                ' A table-level PRIMARY KEY on the identity column alone is already said.
                If identityColumn IsNot Nothing AndAlso depth = 1 AndAlso (w.Is_("CONSTRAINT") OrElse w.Is_("PRIMARY")) Then
                    Dim j As Integer = i
                    Dim text As New StringBuilder()
                    Dim d As Integer = 0
                    While j < words.Count
                        If words(j).IsSym("(") Then d += 1
                        If words(j).IsSym(")") Then
                            If d = 0 Then Exit While
                            d -= 1
                        End If
                        If d = 0 AndAlso words(j).IsSym(",") Then Exit While
                        text.Append(words(j).Bare.ToUpperInvariant()).Append(" ")
                        j += 1
                    End While
                    Dim s As String = text.ToString()
                    If s.Contains("PRIMARY KEY") AndAlso s.Contains("( " & identityColumn.ToUpperInvariant() & " ") AndAlso s.Split(","c).Length = 1 Then
                        If out.Count > 0 AndAlso out(out.Count - 1).IsSym(",") Then out.RemoveAt(out.Count - 1)
                        i = j
                        Continue While
                    End If
                End If
                out.Add(w)
                i += 1
            End While
            Dim spaced As New List(Of Token)()
            For Each w As Token In out
                If spaced.Count > 0 Then spaced.Add(New Token(TokenKind.Space, " "))
                spaced.Add(w)
            Next
            Return spaced
        End Function

        ''' <summary>The words without dbo. prefixes.</summary>
        Public Function StripSchema(ByVal words As List(Of Token)) As List(Of Token)
            Dim out As New List(Of Token)()
            For k As Integer = 0 To words.Count - 1
                If words(k).Is_("dbo") AndAlso k + 1 < words.Count AndAlso words(k + 1).IsSym(".") Then
                    k += 1
                    Continue For
                End If
                out.Add(words(k))
            Next
            Return out
        End Function

        Private Function IsTableParen(ByVal words As List(Of Token), ByVal index As Integer) As Boolean
            Dim depth As Integer = 0
            For k As Integer = 0 To index
                If words(k).IsSym("(") Then depth += 1
                If words(k).IsSym(")") Then depth -= 1
            Next
            Return depth = 1
        End Function
    End Module

    ''' <summary>An inline table-valued function: CREATE FUNCTION f(@p ...) RETURNS TABLE AS RETURN (SELECT ...).</summary>
    Public Class TableFunction
        Public Name As String
        Public Parameters As New List(Of String)()
        Public Body As String
    End Class
End Namespace
