' Part of the SQL Server replacement (stubs/SqlServer): runs the T-SQL that the project sends on SQLite
' (Mono.Data.Sqlite). It splits a batch into statements, runs IF/ELSE/BEGIN..END, DECLARE/SET of
' variables and stored procedures (CREATE PROCEDURE bodies are kept in table __procs and run by EXEC
' with their arguments bound), and rewrites only the T-SQL that SQLite does not take (see README).

''' <summary>One result of a statement: a result set (Columns set) or a row count.</summary>
Public Class SqlResult
    Public Columns As List(Of SqlColumn)
    Public Rows As New List(Of Object())
    Public Count As Long
    Public CurCmd As Integer
End Class

''' <summary>A result column: Kind is int, bigint, float, decimal, bit, nvarchar or datetime.</summary>
Public Class SqlColumn
    Public Name As String
    Public Kind As String
    ''' <summary>
    ''' Every decimal column is reported with precision 38, whatever precision the table declares;
    ''' SQL Server reports the declared precision.
    ''' </summary>
    Public Precision As Integer = 38
    Public Scale As Integer
End Class

''' <summary>State of one client connection (@@IDENTITY, @@ROWCOUNT).</summary>
Public Class SqlSession
    Public Identity As Object = DBNull.Value
    Public RowCount As Long
End Class

''' <summary>An error that the client receives as an ERROR token (SqlException).</summary>
Public Class SqlError
    Inherits Exception
    Public ReadOnly Number As Integer
    Public Sub New(message As String, Optional number As Integer = 50000)
        MyBase.New(message)
        Me.Number = number
    End Sub
End Class

Friend Class Tok
    Public Kind As Char    ' w word, s string, n number, v variable, q quoted name, o operator, c blank/comment
    Public Text As String
    Public Sub New(kind As Char, text As String)
        Me.Kind = kind
        Me.Text = text
    End Sub
    Public Function IsW(ParamArray words() As String) As Boolean
        Return Kind = "w"c AndAlso words.Any(Function(x) String.Equals(x, Text, StringComparison.OrdinalIgnoreCase))
    End Function
    Public Function IsO(op As String) As Boolean
        Return Kind = "o"c AndAlso Text = op
    End Function
    Public ReadOnly Property Name As String
        Get
            Return If(Kind = "q"c, Text.Substring(1, Text.Length - 2), Text)
        End Get
    End Property
End Class

''' <summary>String/number addition of T-SQL's "+": joins when an operand is a string.</summary>
<SqliteFunction(Name:="tsql_add", Arguments:=2, FuncType:=FunctionType.Scalar)>
Public Class TsqlAdd
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Try
            Dim a = args(0), b = args(1)
            If IsDBNull(a) OrElse IsDBNull(b) OrElse a Is Nothing OrElse b Is Nothing Then Return DBNull.Value
            ' A string on either side makes this a join, so '1' + 1 gives '11' here, whereas SQL
            ' Server converts the string to int by data type precedence and gives 2.
            If TypeOf a Is String OrElse TypeOf b Is String Then Return Convert.ToString(a, CultureInfo.InvariantCulture) & Convert.ToString(b, CultureInfo.InvariantCulture)
            If TypeOf a Is Long AndAlso TypeOf b Is Long Then Return CLng(a) + CLng(b)
            Return Convert.ToDouble(a) + Convert.ToDouble(b)
        Catch ex As Exception
            ' Any exception, such as an overflow of the Long sum or a failed conversion, gives
            ' NULL here, where SQL Server raises an error.
            Return DBNull.Value
        End Try
    End Function
End Class

Public Class SqlEngine
    Private ReadOnly conn As SqliteConnection
    Private ReadOnly identityTables As New Dictionary(Of String, Boolean)(StringComparer.OrdinalIgnoreCase)

    Private Class Ctx
        Public Vars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Public Session As SqlSession
        Public Results As List(Of SqlResult)
        Public Returned As Boolean
    End Class

    Private Shared ReadOnly Starters As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SELECT", "INSERT", "UPDATE", "DELETE", "SET", "IF", "ELSE", "BEGIN", "END", "EXEC", "EXECUTE", "DECLARE",
        "CREATE", "DROP", "ALTER", "RETURN", "PRINT", "COMMIT", "ROLLBACK", "TRUNCATE"}
    Private Shared ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SELECT", "FROM", "WHERE", "AND", "OR", "NOT", "THEN", "ELSE", "WHEN", "AS", "ON", "SET", "VALUES", "IS", "IN",
        "LIKE", "BETWEEN", "ORDER", "BY", "GROUP", "HAVING", "LIMIT", "DISTINCT", "UNION", "ALL", "JOIN", "INNER", "LEFT",
        "RIGHT", "OUTER", "CROSS", "INTO", "DESC", "ASC", "EXISTS", "UPDATE", "INSERT", "DELETE", "RETURN", "IF", "TOP",
        "ESCAPE", "CASE", "END", "EXCEPT", "INTERSECT"}
    Private Shared ReadOnly Hints As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "NOLOCK", "ROWLOCK", "UPDLOCK", "HOLDLOCK", "READPAST", "READUNCOMMITTED", "TABLOCK", "TABLOCKX", "PAGLOCK", "NOWAIT", "XLOCK"}

    ''' <summary>Opens the database (a file, or memory when dbFile is empty) and runs the schema file when the database is new.</summary>
    Public Sub New(dbFile As String, schemaFile As String)
        SqliteFunction.RegisterFunction(GetType(TsqlAdd))
        Dim isNew As Boolean = dbFile = "" OrElse Not File.Exists(dbFile)
        conn = New SqliteConnection("Data Source=" & If(dbFile = "", ":memory:", dbFile))
        conn.Open()
        Using cmd As New SqliteCommand("CREATE TABLE IF NOT EXISTS __procs (name TEXT PRIMARY KEY COLLATE NOCASE, def TEXT)", conn)
            cmd.ExecuteNonQuery()
        End Using
        If isNew AndAlso schemaFile <> "" Then RunScript(File.ReadAllText(schemaFile))
    End Sub

    ''' <summary>Runs a T-SQL script whose batches are separated by GO lines.</summary>
    Public Sub RunScript(script As String)
        For Each batch In Regex.Split(script, "^\s*GO\s*;?\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
            Try
                Execute(batch, Nothing, New SqlSession)
            Catch ex As Exception
                Throw New SqlError("Schema batch failed: " & ex.Message & vbLf & batch.Trim)
            End Try
        Next
    End Sub

    ''' <summary>Runs one batch with the given variables (sp_executesql parameters) and returns its results.</summary>
    Public Function Execute(sql As String, vars As IDictionary(Of String, Object), session As SqlSession) As List(Of SqlResult)
        Dim c As New Ctx With {.Session = session, .Results = New List(Of SqlResult)}
        If vars IsNot Nothing Then
            For Each kv In vars
                c.Vars(kv.Key) = kv.Value
            Next
        End If
        SyncLock conn
            RunBatch(Tokenize(sql), c)
        End SyncLock
        Return c.Results
    End Function

    ''' <summary>Runs a stored procedure called by name (RPC) with named arguments.</summary>
    Public Function CallProc(name As String, args As IDictionary(Of String, Object), session As SqlSession) As List(Of SqlResult)
        Dim c As New Ctx With {.Session = session, .Results = New List(Of SqlResult)}
        SyncLock conn
            RunProc(name, New List(Of Object), args, c)
        End SyncLock
        Return c.Results
    End Function

#Region " Tokens"
    Friend Shared Function Tokenize(s As String) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i = 0
        While i < s.Length
            Dim c = s(i), n = If(i + 1 < s.Length, s(i + 1), ControlChars.NullChar), j = i + 1
            If Char.IsWhiteSpace(c) Then
                While j < s.Length AndAlso Char.IsWhiteSpace(s(j)) : j += 1 : End While
                r.Add(New Tok("c"c, " "))
            ElseIf c = "-"c AndAlso n = "-"c Then
                j = s.IndexOf(ControlChars.Lf, i) : If j < 0 Then j = s.Length
                r.Add(New Tok("c"c, " "))
            ElseIf c = "/"c AndAlso n = "*"c Then
                j = s.IndexOf("*/", i + 2) : j = If(j < 0, s.Length, j + 2)
                r.Add(New Tok("c"c, " "))
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso n = "'"c) Then
                If c <> "'"c Then j += 1
                Dim sb As New StringBuilder
                While j < s.Length
                    If s(j) = "'"c Then
                        If j + 1 < s.Length AndAlso s(j + 1) = "'"c Then sb.Append("'"c) : j += 2 : Continue While
                        Exit While
                    End If
                    sb.Append(s(j)) : j += 1
                End While
                j += 1
                r.Add(New Tok("s"c, Quote(NormalizeDate(sb.ToString))))
            ElseIf c = "["c OrElse c = """"c Then
                Dim close = If(c = "["c, "]"c, """"c)
                While j < s.Length AndAlso s(j) <> close : j += 1 : End While
                j += 1
                r.Add(New Tok("q"c, "[" & s.Substring(i + 1, Math.Min(j, s.Length) - i - 2) & "]"))
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso Char.IsDigit(n)) Then
                While j < s.Length AndAlso (Char.IsDigit(s(j)) OrElse s(j) = "."c OrElse
                    ((s(j) = "e"c OrElse s(j) = "E"c) AndAlso j + 1 < s.Length AndAlso (Char.IsDigit(s(j + 1)) OrElse s(j + 1) = "+"c OrElse s(j + 1) = "-"c)) OrElse
                    ((s(j) = "+"c OrElse s(j) = "-"c) AndAlso (s(j - 1) = "e"c OrElse s(j - 1) = "E"c)))
                    j += 1
                End While
                r.Add(New Tok("n"c, s.Substring(i, j - i)))
            ElseIf c = "@"c OrElse Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse "_@#$".IndexOf(s(j)) >= 0) : j += 1 : End While
                r.Add(New Tok(If(c = "@"c, "v"c, "w"c), s.Substring(i, j - i)))
            Else
                Dim two = If(j < s.Length, s.Substring(i, 2), "")
                If {"<>", "!=", "<=", ">=", "!<", "!>", "||"}.Contains(two) Then j += 1
                r.Add(New Tok("o"c, s.Substring(i, j - i)))
            End If
            i = j
        End While
        Return r
    End Function

    Private Shared Function Quote(s As String) As String
        Return "'" & s.Replace("'", "''") & "'"
    End Function

    ' Date literals the code writes as 'yyyy/MM/dd hh:mm:ss' are stored as 'yyyy-MM-dd HH:mm:ss', as getdate() gives.
    Private Shared Function NormalizeDate(s As String) As String
        If Not Regex.IsMatch(s, "^\d{4}/\d{1,2}/\d{1,2}( |$)") Then Return s
        Dim d As Date
        If Date.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, d) OrElse Date.TryParse(s, d) Then
            Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End If
        Return s
    End Function

    Private Shared Function Render(toks As IEnumerable(Of Tok)) As String
        Return String.Concat(toks.Select(Function(t) t.Text)).Trim
    End Function

    Private Shared Function NextSig(toks As List(Of Tok), i As Integer) As Integer
        i += 1
        While i < toks.Count AndAlso toks(i).Kind = "c"c : i += 1 : End While
        Return i
    End Function

    Private Shared Function Sig(toks As List(Of Tok)) As List(Of Tok)
        Return toks.Where(Function(t) t.Kind <> "c"c).ToList
    End Function

    ' Index of the ")" that closes the "(" at i (or of the END that closes the CASE at i).
    Private Shared Function MatchClose(toks As List(Of Tok), i As Integer) As Integer
        Dim depth = 0, isCase = toks(i).IsW("CASE")
        For k = i To toks.Count - 1
            Dim t = toks(k)
            If If(isCase, t.IsW("CASE"), t.IsO("(")) Then depth += 1
            If If(isCase, t.IsW("END"), t.IsO(")")) Then depth -= 1 : If depth = 0 Then Return k
        Next
        Throw New SqlError("Incorrect syntax: unbalanced " & toks(i).Text, 102)
    End Function

    ' Splits toks(from..upTo-1) at commas of depth 0.
    Private Shared Function SplitCommas(toks As List(Of Tok), from As Integer, upTo As Integer) As List(Of List(Of Tok))
        Dim r As New List(Of List(Of Tok)) From {New List(Of Tok)}
        Dim depth = 0
        For k = from To upTo - 1
            Dim t = toks(k)
            If t.IsO("(") Then depth += 1
            If t.IsO(")") Then depth -= 1
            If depth = 0 AndAlso t.IsO(",") Then r.Add(New List(Of Tok)) Else r(r.Count - 1).Add(t)
        Next
        Return r
    End Function
#End Region

#Region " Statements"
    ' Splits a batch into statements: at ";" and at the keywords that start a statement (T-SQL needs no separator).
    Private Shared Function SplitStatements(toks As List(Of Tok)) As List(Of List(Of Tok))
        Dim segs As New List(Of List(Of Tok)), cur As New List(Of Tok)
        Dim depth = 0, caseDepth = 0, swallow = False
        Dim flush = Sub()
                        While cur.Count > 0 AndAlso cur(cur.Count - 1).Kind = "c"c : cur.RemoveAt(cur.Count - 1) : End While
                        If cur.Count > 0 Then segs.Add(cur)
                        cur = New List(Of Tok)
                        caseDepth = 0
                    End Sub
        For Each t In toks
            If t.Kind = "c"c AndAlso cur.Count = 0 Then Continue For
            If Not swallow Then
                If t.IsO("(") Then depth += 1
                If t.IsO(")") Then depth -= 1
                If t.IsO(";") AndAlso depth = 0 Then flush() : Continue For
                If t.Kind = "w"c AndAlso depth = 0 Then
                    If t.IsW("CASE") Then
                        caseDepth += 1
                    ElseIf t.IsW("END") AndAlso caseDepth > 0 Then
                        caseDepth -= 1 : cur.Add(t) : Continue For
                    ElseIf caseDepth = 0 AndAlso Starters.Contains(t.Text) AndAlso cur.Count > 0 AndAlso Not Continues(cur, t) Then
                        flush()
                    End If
                End If
            End If
            cur.Add(t)
            Dim s = Sig(cur)
            If s.Count = 2 AndAlso s(0).IsW("CREATE", "ALTER") AndAlso s(1).IsW("PROC", "PROCEDURE", "VIEW", "FUNCTION", "TRIGGER") Then swallow = True
        Next
        flush()
        Return segs
    End Function

    Private Shared Function Continues(cur As List(Of Tok), t As Tok) As Boolean
        Dim s = Sig(cur)
        Dim prev = s(s.Count - 1)
        If prev.IsW("ON") Then Return Not s(0).IsW("SET")   ' SET NOCOUNT/IDENTITY_INSERT ... ON ends its statement
        If t.IsW("SELECT") Then
            If prev.IsW("UNION", "ALL", "EXCEPT", "INTERSECT") Then Return True
            Return s(0).IsW("INSERT") AndAlso Not s.Any(Function(x) x.IsW("VALUES", "SELECT"))
        End If
        If t.IsW("SET") Then Return s(0).IsW("UPDATE") AndAlso Not s.Any(Function(x) x.IsW("SET"))
        Return False
    End Function

    Private Sub RunBatch(toks As List(Of Tok), c As Ctx)
        Dim segs = SplitStatements(toks)
        Dim i = 0
        While i < segs.Count
            ExecOne(segs, i, c, False)
        End While
    End Sub

    Private Sub ExecOne(segs As List(Of List(Of Tok)), ByRef i As Integer, c As Ctx, skip As Boolean)
        Dim seg = segs(i)
        i += 1
        If seg(0).IsW("IF") Then
            Dim cond = Not skip AndAlso Not c.Returned AndAlso
                Convert.ToInt64(Scalar("SELECT CASE WHEN ", seg.Skip(1).ToList, c, " THEN 1 ELSE 0 END")) = 1
            If i < segs.Count Then ExecOne(segs, i, c, skip OrElse Not cond)
            If i < segs.Count AndAlso segs(i)(0).IsW("ELSE") AndAlso segs(i).Count = 1 Then
                i += 1
                If i < segs.Count Then ExecOne(segs, i, c, skip OrElse cond)
            End If
        ElseIf seg(0).IsW("BEGIN") AndAlso Sig(seg).Count = 1 Then
            While i < segs.Count AndAlso Not segs(i)(0).IsW("END")
                ExecOne(segs, i, c, skip)
            End While
            i += 1
        ElseIf seg(0).IsW("ELSE", "END") AndAlso seg.Count = 1 Then
            Throw New SqlError("Incorrect syntax near the keyword '" & seg(0).Text & "'.", 156)
        ElseIf Not skip AndAlso Not c.Returned Then
            ExecSimple(seg, c)
        End If
    End Sub

    Private Sub ExecSimple(seg As List(Of Tok), c As Ctx)
        Dim s = Sig(seg)
        Dim second = If(s.Count > 1, s(1), New Tok("c"c, ""))
        If s(0).IsW("SET") Then
            ' SET @var = expr; SET IDENTITY_INSERT, NOCOUNT and the other options have no meaning here.
            If second.Kind = "v"c AndAlso s.Count > 3 AndAlso s(2).IsO("=") Then
                Dim expr = s.Skip(3).ToList
                c.Vars(second.Text) = Scalar("SELECT ", expr, c)
            End If
        ElseIf s(0).IsW("DECLARE") Then
            For Each part In SplitCommas(s, 1, s.Count)
                If part.Count = 0 OrElse part(0).Kind <> "v"c Then Throw New SqlError("Incorrect syntax near 'DECLARE'.", 102)
                Dim eq = part.FindIndex(Function(x) x.IsO("="))
                ' The declared type is ignored and the value is kept as SQLite returns it, so
                ' DECLARE @i int = 2.7 holds 2.7 here, while SQL Server converts it to the
                ' declared type and gives 2.
                c.Vars(part(0).Text) = If(eq < 0, DBNull.Value, Scalar("SELECT ", part.Skip(eq + 1).ToList, c))
            Next
        ElseIf s(0).IsW("PRINT", "COMMIT", "ROLLBACK", "BEGIN") Then
            ' no transactions: every statement commits at once
        ElseIf s(0).IsW("RETURN") Then
            ' The value after RETURN is never evaluated, so a procedure's return status does not
            ' reach its caller as it does in SQL Server.
            c.Returned = True
        ElseIf s(0).IsW("EXEC", "EXECUTE") Then
            ExecProc(s, c)
        ElseIf s(0).IsW("CREATE", "ALTER") AndAlso second.IsW("PROC", "PROCEDURE") Then
            Run("INSERT OR REPLACE INTO __procs (name, def) VALUES (@n, @d)", New Dictionary(Of String, Object) From {{"@n", ProcName(s)}, {"@d", Render(seg)}})
        ElseIf s(0).IsW("DROP") AndAlso second.IsW("PROC", "PROCEDURE") Then
            Run("DELETE FROM __procs WHERE name = @n", New Dictionary(Of String, Object) From {{"@n", ProcName(s)}})
        ElseIf s(0).IsW("TRUNCATE") Then
            ' TRUNCATE becomes a plain DELETE. An AUTOINCREMENT column keeps counting from its
            ' last value in SQLite, while SQL Server's TRUNCATE TABLE resets the identity seed.
            Run("DELETE FROM " & s(2).Text, Nothing)
        Else
            Dim sql As List(Of Tok) = Translate(seg)
            If s(0).IsW("CREATE") AndAlso second.IsW("TABLE") Then sql = CreateTable(sql)
            If s(0).IsW("CREATE", "DROP", "ALTER") Then identityTables.Clear()
            Dim res = Run(Render(sql), Bind(sql, c))
            res.CurCmd = If(s(0).IsW("SELECT"), &HC1, If(s(0).IsW("INSERT"), &HC3, If(s(0).IsW("DELETE"), &HC4, If(s(0).IsW("UPDATE"), &HC5, 0))))
            If res.CurCmd <> 0 OrElse res.Columns IsNot Nothing Then c.Results.Add(res)
            c.Session.RowCount = res.Count
            If s(0).IsW("INSERT") Then
                Dim target = If(second.IsW("INTO"), s(2), second)
                c.Session.Identity = If(HasIdentity(target.Name), Run("SELECT last_insert_rowid()", Nothing).Rows(0)(0), DBNull.Value)
            End If
        End If
    End Sub

    Private Function HasIdentity(table As String) As Boolean
        If Not identityTables.ContainsKey(table) Then
            Dim r = Run("SELECT sql FROM sqlite_master WHERE type = 'table' AND name = @n COLLATE NOCASE", New Dictionary(Of String, Object) From {{"@n", table}})
            identityTables(table) = r.Rows.Count > 0 AndAlso CStr(r.Rows(0)(0)).ToUpperInvariant.Contains("AUTOINCREMENT")
        End If
        Return identityTables(table)
    End Function

    ' EXEC name args: positional or @name = value arguments, each evaluated before the call.
    Private Sub ExecProc(s As List(Of Tok), c As Ctx)
        Dim k = 1
        ' EXEC @r = proc always sets @r to 0, whereas SQL Server sets it to the procedure's return
        ' status.
        If s.Count > 3 AndAlso s(1).Kind = "v"c AndAlso s(2).IsO("=") Then c.Vars(s(1).Text) = 0 : k = 3
        Dim name = s(k).Name
        While k + 2 < s.Count AndAlso s(k + 1).IsO(".") : k += 2 : name = s(k).Name : End While
        Dim positional As New List(Of Object)
        Dim named As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        If k + 1 < s.Count Then
            For Each arg In SplitCommas(s, k + 1, s.Count)
                ' OUTPUT and OUT are dropped, and the procedure's final parameter values are never
                ' copied back to the caller's variables, which SQL Server does for output
                ' parameters.
                arg = arg.Where(Function(t) Not t.IsW("OUTPUT", "OUT")).ToList
                If arg.Count = 0 Then Continue For
                If arg.Count > 2 AndAlso arg(0).Kind = "v"c AndAlso arg(1).IsO("=") Then
                    named(arg(0).Text) = Scalar("SELECT ", arg.Skip(2).ToList, c)
                Else
                    positional.Add(Scalar("SELECT ", arg, c))
                End If
            Next
        End If
        RunProc(name, positional, named, c)
    End Sub

    Private Sub RunProc(name As String, positional As List(Of Object), named As IDictionary(Of String, Object), c As Ctx)
        Dim def = Run("SELECT def FROM __procs WHERE name = @n", New Dictionary(Of String, Object) From {{"@n", name}})
        If def.Rows.Count = 0 Then Throw New SqlError("Could not find stored procedure '" & name & "'.", 2812)
        ' header: CREATE PROC[EDURE] [schema.]name [(] @p type [= default] [OUTPUT], ... [)] AS body
        Dim all = Tokenize(CStr(def.Rows(0)(0)))
        Dim s = Sig(all)
        Dim k = 3, asAt = -1, depth = 0
        While k < s.Count AndAlso s(k).IsO(".") : k += 2 : End While
        For j = k To s.Count - 1
            If s(j).IsO("(") Then depth += 1
            If s(j).IsO(")") Then depth -= 1
            If depth = 0 AndAlso s(j).IsW("AS") Then asAt = j : Exit For
        Next
        If asAt < 0 Then Throw New SqlError("Incorrect syntax in procedure '" & name & "'.", 102)
        Dim pTo = asAt
        If k < pTo AndAlso s(k).IsO("(") AndAlso MatchClose(s, k) = pTo - 1 Then k += 1 : pTo -= 1
        Dim inner As New Ctx With {.Session = c.Session, .Results = c.Results}
        Dim pos = 0
        For Each p In SplitCommas(s, k, pTo)
            If p.Count = 0 Then Continue For
            If p(0).Kind <> "v"c Then Throw New SqlError("Incorrect syntax in the parameters of '" & name & "'.", 102)
            Dim pn = p(0).Text, eq = p.FindIndex(Function(t) t.IsO("="))
            If named IsNot Nothing AndAlso named.ContainsKey(pn) Then
                inner.Vars(pn) = named(pn)
            ElseIf pos < positional.Count Then
                inner.Vars(pn) = positional(pos)
            ElseIf eq > 0 Then
                inner.Vars(pn) = Scalar("SELECT ", p.Skip(eq + 1).Where(Function(t) Not t.IsW("OUTPUT", "OUT", "READONLY")).ToList, c)
            Else
                Throw New SqlError("Procedure or function '" & name & "' expects parameter '" & pn & "', which was not supplied.", 201)
            End If
            pos += 1
        Next
        RunBatch(all.Skip(all.IndexOf(s(asAt)) + 1).ToList, inner)
    End Sub

    Private Shared Function ProcName(s As List(Of Tok)) As String
        Return If(s.Count > 4 AndAlso s(3).IsO("."), s(4).Name, s(2).Name)
    End Function
#End Region

#Region " Rewrites"
    ' Rewrites one statement's T-SQL for SQLite.
    Private Function Translate(toks As List(Of Tok)) As List(Of Tok)
        Return RewritePlus(Aliases(Top(Functions(toks))))
    End Function

    ' N'..' (done by Tokenize), @@IDENTITY, SCOPE_IDENTITY(), @@ROWCOUNT, @@ERROR, table hints, getdate(), isnull(), len(), substring(), convert(), cast().
    Private Function Functions(toks As List(Of Tok)) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i = 0
        While i < toks.Count
            Dim t = toks(i), n = NextSig(toks, i)
            Dim nt = If(n < toks.Count, toks(n), New Tok("c"c, ""))
            If t.Kind = "v"c AndAlso t.Text.StartsWith("@@") Then
                Select Case t.Text.ToUpperInvariant
                    Case "@@IDENTITY" : r.Add(New Tok("v"c, "@__ident"))
                    Case "@@ROWCOUNT" : r.Add(New Tok("v"c, "@__rowcount"))
                    ' @@TRANCOUNT is always 0 here, even after BEGIN TRAN, and @@ERROR is always 0
                    ' even after a failed statement; in SQL Server they report open transactions
                    ' and the last error number.
                    Case "@@ERROR", "@@TRANCOUNT" : r.Add(New Tok("n"c, "0"))
                    ' Other @@ functions that SQL Server supports fail here with the default error
                    ' number 50000.
                    Case Else : Throw New SqlError("Unsupported: " & t.Text)
                End Select
            ElseIf t.IsW("WITH") AndAlso nt.IsO("(") AndAlso IsHint(toks, n) Then
                i = MatchClose(toks, n)
            ElseIf t.IsO("(") AndAlso IsHint(toks, i) Then
                i = MatchClose(toks, i)
            ElseIf t.Kind = "w"c AndAlso nt.IsO("(") AndAlso Not IsHint(toks, n) Then
                Dim close = MatchClose(toks, n)
                Dim args = SplitCommas(toks, n + 1, close).Select(Function(a) Functions(a)).ToList
                Select Case t.Text.ToUpperInvariant
                    ' SCOPE_IDENTITY() and @@IDENTITY read the same session value, so unlike SQL
                    ' Server they never differ between scopes.
                    Case "SCOPE_IDENTITY" : r.Add(New Tok("v"c, "@__ident"))
                    ' SQLite's datetime() gives whole seconds, whereas GETDATE() in SQL Server
                    ' also carries fractions of a second.
                    Case "GETDATE" : r.Add(New Tok("w"c, "datetime('now','localtime')"))
                    Case "ISNULL" : r.Add(New Tok("w"c, "ifnull")) : AddCall(r, args)
                    Case "SUBSTRING" : r.Add(New Tok("w"c, "substr")) : AddCall(r, args)
                    Case "LEN"
                        r.Add(New Tok("w"c, "length")) : r.Add(New Tok("o"c, "(")) : r.Add(New Tok("w"c, "rtrim")) : AddCall(r, args) : r.Add(New Tok("o"c, ")"))
                    Case "CONVERT"
                        r.Add(New Tok("w"c, "CAST")) : r.Add(New Tok("o"c, "(")) : r.AddRange(args(1))
                        ' Any third argument of CONVERT, the style that SQL Server uses to format
                        ' dates and numbers, is dropped here.
                        r.Add(New Tok("w"c, " AS " & SqliteType(Render(args(0))))) : r.Add(New Tok("o"c, ")"))
                    Case "CAST"
                        Dim a = args(0), asAt = a.FindLastIndex(Function(x) x.IsW("AS"))
                        r.Add(t) : r.Add(New Tok("o"c, "(")) : r.AddRange(a.Take(asAt))
                        r.Add(New Tok("w"c, " AS " & SqliteType(Render(a.Skip(asAt + 1)) & If(args.Count > 1, "," & Render(args(1)), "")))) : r.Add(New Tok("o"c, ")"))
                    Case Else
                        r.Add(t) : AddCall(r, args)
                End Select
                i = close
            Else
                r.Add(t)
            End If
            i += 1
        End While
        Return r
    End Function

    Private Shared Function IsHint(toks As List(Of Tok), open As Integer) As Boolean
        Dim k = NextSig(toks, open)
        Return k < toks.Count AndAlso Hints.Contains(toks(k).Text)
    End Function

    Private Shared Sub AddCall(r As List(Of Tok), args As List(Of List(Of Tok)))
        r.Add(New Tok("o"c, "("))
        For k = 0 To args.Count - 1
            If k > 0 Then r.Add(New Tok("o"c, ","))
            r.AddRange(args(k))
        Next
        r.Add(New Tok("o"c, ")"))
    End Sub

    Private Shared Function SqliteType(t As String) As String
        Dim b = t.Trim.ToLowerInvariant
        If Regex.IsMatch(b, "^(big|small|tiny)?int|^bit") Then Return "INTEGER"
        If Regex.IsMatch(b, "^(decimal|numeric|money|smallmoney|float|real)") Then Return "REAL"
        ' Lengths are dropped with the type, so CAST('abcdef' AS varchar(3)) stays 'abcdef' here,
        ' while SQL Server truncates it to 'abc'.
        Return "TEXT"
    End Function

    ' SELECT [DISTINCT] TOP n ... -> SELECT ... LIMIT n, at the end of that SELECT (inside its parentheses).
    Private Function Top(toks As List(Of Tok)) As List(Of Tok)
        For i = toks.Count - 1 To 0 Step -1
            If Not toks(i).IsW("SELECT") Then Continue For
            Dim k = NextSig(toks, i)
            If k < toks.Count AndAlso toks(k).IsW("DISTINCT", "ALL") Then k = NextSig(toks, k)
            If k >= toks.Count OrElse Not toks(k).IsW("TOP") Then Continue For
            Dim nStart = NextSig(toks, k), nEnd = nStart
            If toks(nStart).IsO("(") Then nEnd = MatchClose(toks, nStart)
            Dim n = toks.GetRange(nStart, nEnd - nStart + 1)
            Dim e = nEnd + 1, depth = 0
            While e < toks.Count
                If toks(e).IsO("(") Then depth += 1
                If toks(e).IsO(")") Then depth -= 1
                If depth < 0 OrElse toks(e).IsO(";") Then Exit While
                e += 1
            End While
            Dim limit As New List(Of Tok) From {New Tok("c"c, " "), New Tok("w"c, "LIMIT"), New Tok("c"c, " ")}
            limit.AddRange(n) : limit.Add(New Tok("c"c, " "))
            toks.InsertRange(e, limit)
            toks.RemoveRange(k, nEnd - k + 1)
        Next
        Return toks
    End Function

    ' T-SQL column aliases in select lists: alias = expr -> expr AS alias.
    Private Function Aliases(toks As List(Of Tok)) As List(Of Tok)
        For i = toks.Count - 1 To 0 Step -1
            If Not toks(i).IsW("SELECT") Then Continue For
            Dim k = NextSig(toks, i), depth = 0, itemStart = k
            If k < toks.Count AndAlso toks(k).IsW("DISTINCT", "ALL") Then k = NextSig(toks, k) : itemStart = k
            Dim items As New List(Of Integer()) ' start, end (exclusive)
            While k <= toks.Count
                Dim t = If(k < toks.Count, toks(k), Nothing)
                If t IsNot Nothing AndAlso t.IsO("(") Then depth += 1
                If t IsNot Nothing AndAlso t.IsO(")") Then depth -= 1
                If t Is Nothing OrElse depth < 0 OrElse (depth = 0 AndAlso (t.IsO(",") OrElse t.IsO(";") OrElse
                    t.IsW("FROM", "INTO", "WHERE", "UNION", "ORDER", "GROUP", "HAVING", "LIMIT", "EXCEPT", "INTERSECT"))) Then
                    items.Add({itemStart, k})
                    If t Is Nothing OrElse Not t.IsO(",") Then Exit While
                    itemStart = k + 1
                End If
                k += 1
            End While
            For Each it In Enumerable.Reverse(items)
                Dim a = it(0)
                While a < it(1) AndAlso toks(a).Kind = "c"c : a += 1 : End While
                Dim eq = NextSig(toks, a)
                If a >= it(1) OrElse eq >= it(1) OrElse Not toks(eq).IsO("=") OrElse Not "wqs".Contains(toks(a).Kind) Then Continue For
                Dim aliasTok = toks(a)
                Dim asTok As New List(Of Tok) From {New Tok("c"c, " "), New Tok("w"c, "AS"), New Tok("c"c, " "), aliasTok, New Tok("c"c, " ")}
                toks.InsertRange(it(1), asTok)
                toks.RemoveRange(a, eq - a + 1)
            Next
        Next
        Return toks
    End Function

    ' "+" of T-SQL adds numbers and joins strings: a + b -> tsql_add(a, b), which decides by the values.
    Private Function RewritePlus(toks As List(Of Tok)) As List(Of Tok)
        If Not toks.Any(Function(t) t.IsO("+")) Then Return toks
        ' units: single tokens, parenthesised groups and CASE..END, each group rewritten inside
        Dim units As New List(Of List(Of Tok))
        Dim i = 0
        While i < toks.Count
            If toks(i).IsO("(") OrElse toks(i).IsW("CASE") Then
                Dim j = MatchClose(toks, i)
                Dim u As New List(Of Tok) From {toks(i)}
                u.AddRange(RewritePlus(toks.GetRange(i + 1, j - i - 1)))
                u.Add(toks(j))
                units.Add(u) : i = j + 1
            Else
                units.Add(New List(Of Tok) From {toks(i)}) : i += 1
            End If
        End While
        Dim out As New List(Of List(Of Tok))
        Dim exprStart = 0
        i = 0
        While i < units.Count
            Dim u = units(i)
            If IsPlusMinus(u, "+") AndAlso IsOperandEnd(LastSig(out, exprStart)) Then
                Dim left = out.GetRange(exprStart, out.Count - exprStart)
                out.RemoveRange(exprStart, out.Count - exprStart)
                Dim right As New List(Of List(Of Tok))
                Dim j = i + 1
                While j < units.Count
                    Dim v = units(j), prev = LastSig(right, 0)
                    If Not IsBlank(v) Then
                        If IsBoundary(v) OrElse ((IsPlusMinus(v, "+") OrElse IsPlusMinus(v, "-")) AndAlso IsOperandEnd(prev)) Then Exit While
                        If IsOperandEnd(prev) AndAlso IsOperandStart(v) AndAlso Not (v(0).IsO("(") AndAlso "wq".Contains(prev(0).Kind)) Then Exit While
                    End If
                    right.Add(v) : j += 1
                End While
                Dim callToks As New List(Of Tok) From {New Tok("w"c, "tsql_add"), New Tok("o"c, "(")}
                callToks.AddRange(left.SelectMany(Function(x) x)) : callToks.Add(New Tok("o"c, ","))
                callToks.AddRange(right.SelectMany(Function(x) x)) : callToks.Add(New Tok("o"c, ")"))
                out.Add(callToks)
                i = j
                Continue While
            End If
            If IsBoundary(u) Then
                out.Add(u) : exprStart = out.Count
            Else
                If Not IsBlank(u) AndAlso IsOperandStart(u) Then
                    Dim prev = LastSig(out, exprStart)
                    If IsOperandEnd(prev) AndAlso Not (u(0).IsO("(") AndAlso "wq".Contains(prev(0).Kind)) Then exprStart = out.Count
                End If
                If IsBlank(u) AndAlso out.Count = exprStart Then exprStart += 1
                out.Add(u)
            End If
            i += 1
        End While
        Return out.SelectMany(Function(x) x).ToList
    End Function

    Private Shared Function IsBlank(u As List(Of Tok)) As Boolean
        Return u.Count = 1 AndAlso u(0).Kind = "c"c
    End Function
    Private Shared Function IsPlusMinus(u As List(Of Tok), op As String) As Boolean
        Return u.Count = 1 AndAlso u(0).IsO(op)
    End Function
    Private Shared Function LastSig(units As List(Of List(Of Tok)), from As Integer) As List(Of Tok)
        For k = units.Count - 1 To from Step -1
            If Not IsBlank(units(k)) Then Return units(k)
        Next
        Return Nothing
    End Function
    Private Shared Function IsBoundary(u As List(Of Tok)) As Boolean
        If u.Count > 1 Then Return False
        Dim t = u(0)
        Return (t.Kind = "o"c AndAlso {",", "=", "<", ">", "<>", "!=", "<=", ">=", "!<", "!>", ";"}.Contains(t.Text)) OrElse
            (t.Kind = "w"c AndAlso Keywords.Contains(t.Text))
    End Function
    Private Shared Function IsOperandStart(u As List(Of Tok)) As Boolean
        If u Is Nothing Then Return False
        If u.Count > 1 Then Return True
        Return "snvq".Contains(u(0).Kind) OrElse (u(0).Kind = "w"c AndAlso Not Keywords.Contains(u(0).Text))
    End Function
    Private Shared Function IsOperandEnd(u As List(Of Tok)) As Boolean
        Return IsOperandStart(u)
    End Function
#End Region

#Region " CREATE TABLE"
    ' IDENTITY(s,i) -> INTEGER PRIMARY KEY AUTOINCREMENT; text columns compare without case, as SQL Server's default collation;
    ' CLUSTERED, NONCLUSTERED and ON [PRIMARY] dropped; (max) -> a length.
    Private Function CreateTable(toks As List(Of Tok)) As List(Of Tok)
        Dim open = toks.FindIndex(Function(t) t.IsO("("))
        Dim close = MatchClose(toks, open)
        Dim defs = SplitCommas(toks, open + 1, close)
        Dim identCol As String = Nothing
        Dim out As New List(Of String)
        For Each d In defs
            Dim s = Sig(d).Where(Function(t) Not t.IsW("CLUSTERED", "NONCLUSTERED")).ToList
            If s.Count = 0 Then Continue For
            If s.Any(Function(t) t.IsW("IDENTITY")) Then
                identCol = s(0).Name
                ' The seed and increment of IDENTITY(s,i) are ignored, so numbering always goes
                ' the SQLite AUTOINCREMENT way, from 1 in steps of 1. The column also becomes the
                ' primary key even where SQL Server would not make it one.
                out.Add(s(0).Text & " INTEGER PRIMARY KEY AUTOINCREMENT")
                Continue For
            End If
            If s(0).IsW("CONSTRAINT", "PRIMARY") AndAlso s.Any(Function(t) t.IsW("PRIMARY")) AndAlso identCol IsNot Nothing Then
                Dim p = s.FindIndex(Function(t) t.IsO("("))
                If p > 0 AndAlso s(p + 1).Name.Equals(identCol, StringComparison.OrdinalIgnoreCase) Then Continue For
            End If
            Dim text As New StringBuilder
            For k = 0 To s.Count - 1
                Dim t = s(k)
                If t.IsW("MAX") AndAlso k > 0 AndAlso s(k - 1).IsO("(") Then text.Append("1073741823") : Continue For
                If k > 0 AndAlso s(k - 1).IsW("DEFAULT") AndAlso t.Kind = "w"c AndAlso Not t.IsW("NULL") Then text.Append("(" & t.Text & ") ") : Continue For
                text.Append(t.Text)
                text.Append(If(t.IsO("(") OrElse (k + 1 < s.Count AndAlso (s(k + 1).IsO("(") OrElse s(k + 1).IsO(")") OrElse s(k + 1).IsO(","))), "", " "))
            Next
            If Not s(0).IsW("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK") AndAlso s.Count > 1 AndAlso
                Regex.IsMatch(s(1).Name, "char|text", RegexOptions.IgnoreCase) AndAlso Not s.Any(Function(t) t.IsW("COLLATE")) Then
                ' SQLite's NOCASE folds only ASCII letters, so accented letters still compare by
                ' case here, unlike SQL Server's default case-insensitive collation.
                text.Append(" COLLATE NOCASE")
            End If
            out.Add(text.ToString.Trim)
        Next
        Return Tokenize(Render(toks.Take(open)) & " (" & String.Join(", ", out) & ")")
    End Function
#End Region

#Region " SQLite"
    ' Values of the variables (and @@IDENTITY, @@ROWCOUNT) a statement names.
    Private Shared Function Bind(toks As IEnumerable(Of Tok), c As Ctx) As Dictionary(Of String, Object)
        Dim p As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        For Each t In toks.Where(Function(x) x.Kind = "v"c)
            If t.Text.Equals("@__ident", StringComparison.OrdinalIgnoreCase) Then
                p(t.Text) = c.Session.Identity
            ElseIf t.Text.Equals("@__rowcount", StringComparison.OrdinalIgnoreCase) Then
                p(t.Text) = c.Session.RowCount
            ElseIf c.Vars.ContainsKey(t.Text) Then
                p(t.Text) = c.Vars(t.Text)
            Else
                Throw New SqlError("Must declare the scalar variable """ & t.Text & """.", 137)
            End If
        Next
        Return p
    End Function

    ' Value of prefix & expr (expr rewritten), with the variables it names bound.
    Private Function Scalar(prefix As String, expr As List(Of Tok), c As Ctx, Optional suffix As String = "") As Object
        Dim tr = Translate(expr)
        Dim r = Run(prefix & Render(tr) & suffix, Bind(tr, c))
        ' Only the first row is used. A subquery that gives several rows in SET or DECLARE
        ' therefore succeeds here, where SQL Server raises error 512.
        Return If(r.Rows.Count > 0, r.Rows(0)(0), DBNull.Value)
    End Function

    Private Function Run(sql As String, params As Dictionary(Of String, Object)) As SqlResult
        Dim res As New SqlResult
        Using cmd As New SqliteCommand(sql, conn)
            If params IsNot Nothing Then
                For Each kv In params
                    Dim v = kv.Value
                    If TypeOf v Is Boolean Then v = If(CBool(v), 1L, 0L)
                    If TypeOf v Is Decimal Then v = CDbl(v)
                    If TypeOf v Is Date Then v = CDate(v).ToString("yyyy-MM-dd HH:mm:ss" & If(CDate(v).Millisecond > 0, ".fff", ""), CultureInfo.InvariantCulture)
                    cmd.Parameters.AddWithValue(kv.Key, If(v, DBNull.Value))
                Next
            End If
            Try
                Using r = cmd.ExecuteReader()
                    If r.FieldCount = 0 Then
                        res.Count = Math.Max(r.RecordsAffected, 0)
                        Return res
                    End If
                    res.Columns = New List(Of SqlColumn)
                    For k = 0 To r.FieldCount - 1
                        Dim name = r.GetName(k)
                        If name.Contains("(") OrElse name.StartsWith("'") OrElse Regex.IsMatch(name, "^[-\d.]+$") Then name = ""
                        res.Columns.Add(New SqlColumn With {.Name = name, .Kind = r.GetDataTypeName(k)})
                    Next
                    While r.Read()
                        Dim row(r.FieldCount - 1) As Object
                        For k = 0 To r.FieldCount - 1
                            Try
                                row(k) = r.GetValue(k)
                            Catch ex As Exception
                                row(k) = If(r.IsDBNull(k), DBNull.Value, CObj(r.GetString(k)))
                            End Try
                        Next
                        res.Rows.Add(row)
                    End While
                End Using
            Catch ex As SqliteException
                Dim msg = Regex.Replace(ex.Message.Replace("SQLite error", "").Trim, "no such table: (\S+)", "Invalid object name '$1'.")
                ' Every SQLite error except a missing table becomes number 102, including key and
                ' NOT NULL violations, for which SQL Server reports 2627 and 515.
                Throw New SqlError(msg & " [" & sql & "]", If(ex.Message.Contains("no such table"), 208, 102))
            End Try
        End Using
        SetKinds(res)
        res.Count = res.Rows.Count
        Return res
    End Function

    ' Result column types: from the declared type of a table column, else from the values.
    Private Shared Sub SetKinds(res As SqlResult)
        For k = 0 To res.Columns.Count - 1
            Dim col = res.Columns(k), decl = col.Kind.ToLowerInvariant
            Dim m = Regex.Match(decl, "\(\s*(\d+)\s*(?:,\s*(\d+))?")
            If Regex.IsMatch(decl, "^(int|integer|smallint|tinyint)\b") Then
                col.Kind = "int"
            ElseIf decl.StartsWith("bigint") Then
                col.Kind = "bigint"
            ElseIf decl.StartsWith("bit") Then
                col.Kind = "bit"
            ElseIf Regex.IsMatch(decl, "^(decimal|numeric|money|smallmoney)") Then
                col.Kind = "decimal"
                col.Scale = If(decl.Contains("money"), 4, If(m.Groups(2).Success, CInt(m.Groups(2).Value), 0))
            ElseIf Regex.IsMatch(decl, "^(float|real|double)") Then
                col.Kind = "float"
            ElseIf Regex.IsMatch(decl, "^(datetime|date|smalldatetime)") Then
                col.Kind = "datetime"
            ElseIf decl <> "" Then
                col.Kind = "nvarchar"
            Else
                Dim vals = res.Rows.Select(Function(r) r(k)).Where(Function(v) Not IsDBNull(v)).ToList
                If vals.Count = 0 Then
                    col.Kind = "int"
                ElseIf vals.All(Function(v) TypeOf v Is String AndAlso Regex.IsMatch(CStr(v), "^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$")) Then
                    col.Kind = "datetime"   ' getdate() and date expressions
                ElseIf vals.Any(Function(v) TypeOf v Is String) Then
                    col.Kind = "nvarchar"
                ElseIf vals.All(Function(v) TypeOf v Is Long OrElse TypeOf v Is Integer) Then
                    col.Kind = If(vals.All(Function(v) CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue), "int", "bigint")
                ElseIf vals.All(Function(v) TypeOf v Is Boolean) Then
                    col.Kind = "bit"
                ElseIf vals.All(Function(v) TypeOf v Is Date) Then
                    col.Kind = "datetime"
                ElseIf vals.All(Function(v) TypeOf v Is Decimal) Then
                    col.Kind = "decimal" : col.Scale = 4
                Else
                    col.Kind = "float"
                End If
            End If
            For Each row In res.Rows
                row(k) = ToKind(row(k), col)
            Next
        Next
    End Sub

    ' A stored value as the column's .NET type; '' in a number or date column reads as 0 or 1900-01-01, as SQL Server converts it.
    Private Shared Function ToKind(v As Object, col As SqlColumn) As Object
        If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
        Dim inv = CultureInfo.InvariantCulture
        Dim s = TryCast(v, String)
        Try
            Select Case col.Kind
                Case "nvarchar"
                    If TypeOf v Is Date Then Return CDate(v).ToString("yyyy-MM-dd HH:mm:ss", inv)
                    If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
                    Return Convert.ToString(v, inv)
                Case "datetime"
                    If s IsNot Nothing Then Return If(s.Trim = "", New Date(1900, 1, 1), Date.Parse(s, inv))
                    Return Convert.ToDateTime(v)
                Case "bit"
                    If s IsNot Nothing Then Return s.Trim.Equals("true", StringComparison.OrdinalIgnoreCase) OrElse (Double.TryParse(s, NumberStyles.Float, inv, Nothing) AndAlso Double.Parse(s, inv) <> 0)
                    Return Convert.ToDouble(v) <> 0
            End Select
            ' Empty text becomes 0 for every numeric kind, including decimal, whereas SQL Server
            ' raises a conversion error when it converts '' to decimal.
            If s IsNot Nothing Then v = If(s.Trim = "", 0, Double.Parse(s, NumberStyles.Float, inv))
            Select Case col.Kind
                Case "int" : Return Convert.ToInt32(v)
                Case "bigint" : Return Convert.ToInt64(v)
                Case "decimal" : Return Math.Round(Convert.ToDecimal(v), col.Scale, MidpointRounding.AwayFromZero)
                Case Else : Return Convert.ToDouble(v)
            End Select
        Catch ex As Exception
            Throw New SqlError("Conversion failed when converting the value '" & Convert.ToString(v) & "' to data type " & col.Kind & ".", 245)
        End Try
    End Function
#End Region
End Class
