' Stand-in for SQL Server: turns the T-SQL the program and src/Database send into SQLite statements.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Turns a T-SQL batch into SQLite work. Tokenize cuts the text into Tok values, and
''' SplitStatements groups them into statements. Translate then maps each statement to a TStmt
''' holding SQLite statements, or a kind such as exec, createproc or begin for the caller to act on.
''' Along the way, Clean strips dbo. prefixes and table hints, Rewrite converts TOP, function names,
''' + on text and literals, and Emit writes the tokens back as SQLite text. Because the emitted SQL
''' refers to the TSQL collation, the tsql_identity table and the tsql_ functions, the SQLite
''' connection it runs on must provide them.
''' </summary>
Friend Enum TokKind
    Word
    Quoted
    Str
    Num
    Var
    Op
End Enum

Friend Class Tok
    Public Kind As TokKind
    Public Text As String
    Public Unicode As Boolean
    ''' <summary>A string literal that is stored as written: no date normalising.</summary>
    Public NoDate As Boolean
    ''' <summary>A string literal that gets no COLLATE clause (aliases, DDL defaults, date parts).</summary>
    Public NoCollate As Boolean

    Public Sub New(kind As TokKind, text As String)
        Me.Kind = kind
        Me.Text = text
    End Sub

    Public Function IsWord(ParamArray words() As String) As Boolean
        If Kind <> TokKind.Word Then Return False
        For Each w In words
            If String.Equals(Text, w, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    Public Function IsOp(op As String) As Boolean
        Return Kind = TokKind.Op AndAlso Text = op
    End Function

    Public ReadOnly Property IsName As Boolean
        Get
            Return Kind = TokKind.Word OrElse Kind = TokKind.Quoted
        End Get
    End Property
End Class

''' <summary>One translated T-SQL statement.</summary>
Friend Class TStmt
    ''' <summary>sql, exec, createproc, dropproc, begin, commit, rollback, ignore</summary>
    Public Kind As String = "sql"
    ''' <summary>TDS DONE command code of the statement (0xC1 select, 0xC3 insert, 0xC4 delete, 0xC5 update).</summary>
    Public Cmd As Integer
    Public Sqls As New List(Of String)
    Public ProcName As String
    Public ProcArgs As New List(Of KeyValuePair(Of String, List(Of Tok)))
    Public ProcParams As New List(Of ProcParam)
    Public ProcBody As String
End Class

Friend Class ProcParam
    Public Name As String
    Public Type As String
    Public DefaultValue As List(Of Tok)
End Class

Friend Class FromItem
    Public Join As String = ""
    Public Source As New List(Of Tok)
    Public Table As String
    Public [Alias] As String
    Public OnCond As New List(Of Tok)

    Public ReadOnly Property RefName As String
        Get
            Return If([Alias], Table)
        End Get
    End Property
End Class

Friend Class TsqlError
    Inherits Exception
    Public ReadOnly Number As Integer

    Public Sub New(number As Integer, message As String)
        MyBase.New(message)
        Me.Number = number
    End Sub
End Class

Friend Module Translator
    Private ReadOnly StatementWords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "insert", "update", "delete", "truncate", "exec", "execute", "create", "drop", "alter", "declare",
        "if", "print", "use", "commit", "rollback", "begin", "while", "return", "set", "select"}
    Private ReadOnly HintWords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "nolock", "updlock", "holdlock", "readpast", "rowlock", "tablock", "tablockx", "paglock", "xlock",
        "readcommitted", "readuncommitted", "repeatableread", "serializable", "nowait"}
    Private ReadOnly NotAlias As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "on", "where", "inner", "left", "right", "full", "cross", "join", "outer", "group", "order", "with",
        "union", "having", "set", "from", "as", "except", "intersect"}
    Private ReadOnly FunctionNames As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"isnull", "ifnull"}, {"left", "tsql_left"}, {"right", "tsql_right"}, {"len", "tsql_len"},
        {"getdate", "tsql_getdate"}, {"format", "tsql_format"}, {"dateadd", "tsql_dateadd"},
        {"year", "tsql_year"}, {"month", "tsql_month"}, {"day", "tsql_day"}, {"hashbytes", "tsql_hashbytes"},
        {"round", "tsql_round"}}
    Private ReadOnly NumberFunctions As String() = {"year", "month", "day", "len", "count", "sum", "avg", "round", "abs"}
    Private ReadOnly NumericLiteral As New Regex("^\s*[-+]?\d+(\.\d+)?\s*$", RegexOptions.Compiled)
    Private ReadOnly DateLiteral As New Regex("^(\d{4})[-/](\d{1,2})[-/](\d{1,2})(?:[ T](\d{1,2})[:.](\d{1,2})(?:[:.](\d{1,2})(?:\.(\d{1,7}))?)?)?$", RegexOptions.Compiled)

#Region "Dates"
    ''' <summary>Reads the date forms the program writes: yyyy-MM-dd (or yyyy/MM/dd), yyyy-MM-dd HH:mm:ss and (id-ID) yyyy-MM-dd HH.mm.ss.</summary>
    Public Function TryParseDate(s As String, ByRef result As DateTime) As Boolean
        Dim m = DateLiteral.Match(s.Trim())
        If Not m.Success Then Return False
        Try
            result = New DateTime(CInt(m.Groups(1).Value), CInt(m.Groups(2).Value), CInt(m.Groups(3).Value))
            If m.Groups(4).Success Then
                result = result.AddHours(CInt(m.Groups(4).Value)).AddMinutes(CInt(m.Groups(5).Value))
                If CInt(m.Groups(4).Value) > 23 OrElse CInt(m.Groups(5).Value) > 59 Then Return False
            End If
            If m.Groups(6).Success Then
                If CInt(m.Groups(6).Value) > 59 Then Return False
                result = result.AddSeconds(CInt(m.Groups(6).Value))
            End If
            If m.Groups(7).Success Then result = result.AddMilliseconds(Math.Round(Double.Parse("0." & m.Groups(7).Value, CultureInfo.InvariantCulture) * 1000))
            Return True
        Catch ex As ArgumentOutOfRangeException
            Return False
        End Try
    End Function

    ''' <summary>The one text form datetimes are stored and compared in.</summary>
    Public Function DateText(d As DateTime) As String
        Dim s = d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        If d.Millisecond <> 0 Then s &= "." & d.Millisecond.ToString("000", CultureInfo.InvariantCulture)
        Return s
    End Function
#End Region

#Region "Tokens"
    Public Function Tokenize(sql As String) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i = 0
        Dim n = sql.Length
        While i < n
            Dim c = sql(i)
            Dim nx As Char = If(i + 1 < n, sql(i + 1), ChrW(0))
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = "-"c AndAlso nx = "-"c Then
                While i < n AndAlso sql(i) <> vbLf
                    i += 1
                End While
            ElseIf c = "/"c AndAlso nx = "*"c Then
                Dim e = sql.IndexOf("*/", i + 2, StringComparison.Ordinal)
                i = If(e < 0, n, e + 2)
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso nx = "'"c) Then
                Dim uni = c <> "'"c
                If uni Then i += 1
                Dim sb As New StringBuilder
                i += 1
                Do
                    If i >= n Then Throw New TsqlError(105, "Unclosed quotation mark after the character string '" & sb.ToString() & "'.")
                    If sql(i) = "'"c Then
                        If i + 1 < n AndAlso sql(i + 1) = "'"c Then
                            sb.Append("'"c)
                            i += 2
                        Else
                            i += 1
                            Exit Do
                        End If
                    Else
                        sb.Append(sql(i))
                        i += 1
                    End If
                Loop
                r.Add(New Tok(TokKind.Str, sb.ToString()) With {.Unicode = uni})
            ElseIf c = "["c OrElse c = """"c Then
                Dim close = If(c = "["c, "]"c, """"c)
                Dim sb As New StringBuilder
                i += 1
                ' A [ or " name with no closing mark swallows the rest of the text without any
                ' error here; SQL Server rejects such a name as unclosed.
                While i < n
                    If sql(i) = close Then
                        If i + 1 < n AndAlso sql(i + 1) = close Then
                            sb.Append(close)
                            i += 2
                            Continue While
                        End If
                        i += 1
                        Exit While
                    End If
                    sb.Append(sql(i))
                    i += 1
                End While
                r.Add(New Tok(TokKind.Quoted, sb.ToString()))
            ElseIf c = "0"c AndAlso (nx = "x"c OrElse nx = "X"c) Then
                Dim j = i + 2
                While j < n AndAlso Uri.IsHexDigit(sql(j))
                    j += 1
                End While
                r.Add(New Tok(TokKind.Num, "X'" & sql.Substring(i + 2, j - i - 2) & "'"))
                i = j
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso Char.IsDigit(nx)) Then
                Dim j = i
                While j < n AndAlso (Char.IsDigit(sql(j)) OrElse sql(j) = "."c)
                    j += 1
                End While
                If j < n AndAlso (sql(j) = "e"c OrElse sql(j) = "E"c) AndAlso j + 1 < n AndAlso (Char.IsDigit(sql(j + 1)) OrElse sql(j + 1) = "-"c OrElse sql(j + 1) = "+"c) Then
                    j += 2
                    While j < n AndAlso Char.IsDigit(sql(j))
                        j += 1
                    End While
                End If
                r.Add(New Tok(TokKind.Num, sql.Substring(i, j - i)))
                i = j
            ElseIf c = "@"c OrElse Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                Dim j = i + 1
                If c = "@"c AndAlso nx = "@"c Then j += 1
                While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse sql(j) = "$"c OrElse sql(j) = "#"c OrElse sql(j) = "@"c)
                    j += 1
                End While
                r.Add(New Tok(If(c = "@"c, TokKind.Var, TokKind.Word), sql.Substring(i, j - i)))
                i = j
            Else
                Dim two = If(i + 1 < n, sql.Substring(i, 2), "")
                If two = "<=" OrElse two = ">=" OrElse two = "<>" OrElse two = "!=" OrElse two = "||" OrElse two = "!<" OrElse two = "!>" Then
                    r.Add(New Tok(TokKind.Op, If(two = "!<", ">=", If(two = "!>", "<=", two))))
                    i += 2
                Else
                    r.Add(New Tok(TokKind.Op, c.ToString()))
                    i += 1
                End If
            End If
        End While
        Return r
    End Function

    ''' <summary>SQLite text of the tokens.</summary>
    Public Function Emit(toks As List(Of Tok)) As String
        Dim sb As New StringBuilder
        Dim prev As Tok = Nothing
        For Each t In toks
            If prev IsNot Nothing AndAlso Not (t.IsOp(".") OrElse t.IsOp(",") OrElse t.IsOp(")") OrElse prev.IsOp(".") OrElse prev.IsOp("(")) Then sb.Append(" "c)
            Select Case t.Kind
                Case TokKind.Quoted
                    sb.Append(""""c).Append(t.Text.Replace("""", """""")).Append(""""c)
                Case TokKind.Str
                    sb.Append("'"c).Append(t.Text.Replace("'", "''")).Append("'"c)
                    If Not t.NoCollate Then sb.Append(" COLLATE TSQL")
                Case Else
                    sb.Append(t.Text)
            End Select
            prev = t
        Next
        Return sb.ToString()
    End Function

    ''' <summary>T-SQL text of the tokens (procedure bodies are kept in this form).</summary>
    Public Function EmitTsql(toks As List(Of Tok)) As String
        Dim sb As New StringBuilder
        For Each t In toks
            If sb.Length > 0 Then sb.Append(" "c)
            Select Case t.Kind
                Case TokKind.Quoted
                    sb.Append("["c).Append(t.Text.Replace("]", "]]")).Append("]"c)
                Case TokKind.Str
                    sb.Append(If(t.Unicode, "N'", "'")).Append(t.Text.Replace("'", "''")).Append("'"c)
                Case Else
                    sb.Append(t.Text)
            End Select
        Next
        Return sb.ToString()
    End Function

    Private Function W(text As String) As Tok
        Return New Tok(TokKind.Word, text)
    End Function

    Private Function O(text As String) As Tok
        Return New Tok(TokKind.Op, text)
    End Function

    ''' <summary>Index of the closing parenthesis that matches the one at open.</summary>
    Private Function Matching(t As List(Of Tok), open As Integer) As Integer
        Dim depth = 0
        For k = open To t.Count - 1
            If t(k).IsOp("(") Then depth += 1
            If t(k).IsOp(")") Then
                depth -= 1
                If depth = 0 Then Return k
            End If
        Next
        Throw New TsqlError(102, "Incorrect syntax near '('.")
    End Function

    ''' <summary>First index at or after start, outside parentheses, of one of the words; -1 when none.</summary>
    Private Function FindWord(t As List(Of Tok), start As Integer, ParamArray words() As String) As Integer
        Dim depth = 0
        For k = start To t.Count - 1
            If t(k).IsOp("(") Then
                depth += 1
            ElseIf t(k).IsOp(")") Then
                depth -= 1
            ElseIf depth = 0 AndAlso t(k).IsWord(words) Then
                Return k
            End If
        Next
        Return -1
    End Function

    ''' <summary>Splits t(start..stop-1) at commas outside parentheses.</summary>
    Private Function SplitCommas(t As List(Of Tok), start As Integer, [stop] As Integer) As List(Of List(Of Tok))
        Dim r As New List(Of List(Of Tok))
        Dim cur As New List(Of Tok)
        Dim depth = 0
        For k = start To [stop] - 1
            If t(k).IsOp("(") Then depth += 1
            If t(k).IsOp(")") Then depth -= 1
            If depth = 0 AndAlso t(k).IsOp(",") Then
                r.Add(cur)
                cur = New List(Of Tok)
            Else
                cur.Add(t(k))
            End If
        Next
        If cur.Count > 0 Then r.Add(cur)
        Return r
    End Function

    Private Function Slice(t As List(Of Tok), start As Integer, [stop] As Integer) As List(Of Tok)
        Return t.GetRange(start, Math.Max(0, [stop] - start))
    End Function
#End Region

#Region "Statements"
    ''' <summary>Splits a batch into statements: at semicolons, and where the next statement's first word starts.</summary>
    Public Function SplitStatements(toks As List(Of Tok)) As List(Of List(Of Tok))
        Dim res As New List(Of List(Of Tok))
        Dim cur As New List(Of Tok)
        Dim depth = 0
        For i = 0 To toks.Count - 1
            Dim t = toks(i)
            Dim whole = cur.Count >= 2 AndAlso cur(0).IsWord("create", "alter") AndAlso cur(1).IsWord("proc", "procedure", "view", "trigger", "function")
            If depth = 0 AndAlso Not whole Then
                If t.IsOp(";") Then
                    If cur.Count > 0 Then res.Add(cur)
                    cur = New List(Of Tok)
                    Continue For
                End If
                If cur.Count > 0 AndAlso t.Kind = TokKind.Word AndAlso StatementWords.Contains(t.Text) AndAlso StartsStatement(cur, t) Then
                    res.Add(cur)
                    cur = New List(Of Tok)
                End If
            End If
            If t.IsOp("(") Then depth += 1
            If t.IsOp(")") Then depth -= 1
            cur.Add(t)
        Next
        If cur.Count > 0 Then res.Add(cur)
        Return res
    End Function

    Private Function StartsStatement(cur As List(Of Tok), t As Tok) As Boolean
        Dim first = cur(0)
        Dim prev = cur(cur.Count - 1)
        If t.IsWord("select") Then
            If prev.IsWord("union", "all", "except", "intersect") Then Return False
            If first.IsWord("insert") AndAlso FindWord(cur, 0, "values", "select") < 0 Then Return False
            Return True
        End If
        If t.IsWord("set") Then Return Not (first.IsWord("update") AndAlso FindWord(cur, 0, "set") < 0)
        If t.IsWord("exec", "execute") AndAlso first.IsWord("insert") AndAlso FindWord(cur, 0, "values", "select") < 0 Then Return False
        Return True
    End Function

    ''' <summary>Parameters of the running request or procedure that hold text (their + is concatenation).</summary>
    <ThreadStatic> Private TextVars As ICollection(Of String)

    ''' <summary>
    ''' Translates one statement. firstInBatch allows a bare procedure call (ProcName 'a','b');
    ''' textVars names the parameters that hold text.
    ''' </summary>
    Public Function Translate(t As List(Of Tok), firstInBatch As Boolean, Optional textVars As ICollection(Of String) = Nothing) As TStmt
        ' Rewrite reads this thread-static value through IsText, so it must be set here before any
        ' Rewrite call for this statement.
        TextVars = textVars
        Dim s As New TStmt
        t = Clean(t)
        If t.Count = 0 Then
            s.Kind = "ignore"
            Return s
        End If
        Dim f = t(0)
        If f.IsOp("(") OrElse f.IsWord("select") Then
            s.Cmd = &HC1
            s.Sqls.Add(Emit(Rewrite(t)))
        ElseIf f.IsWord("insert") Then
            s.Cmd = &HC3
            s.Sqls.Add(Emit(Rewrite(TranslateInsert(t))))
        ElseIf f.IsWord("update") Then
            s.Cmd = &HC5
            s.Sqls.Add(Emit(Rewrite(TranslateUpdate(t))))
        ElseIf f.IsWord("delete") Then
            s.Cmd = &HC4
            s.Sqls.Add(Emit(Rewrite(TranslateDelete(t))))
        ElseIf f.IsWord("truncate") AndAlso t.Count >= 3 Then
            Dim name = t(2).Text
            s.Sqls.Add("DELETE FROM " & QuoteName(name))
            s.Sqls.Add("UPDATE tsql_identity SET last = seed - incr WHERE tbl = '" & name.Replace("'", "''") & "' COLLATE NOCASE")
        ElseIf f.IsWord("exec", "execute") Then
            ParseExec(t, 1, s)
        ElseIf f.IsWord("create", "alter") AndAlso t.Count > 2 Then
            TranslateCreate(t, s)
        ElseIf f.IsWord("drop") AndAlso t.Count > 2 Then
            Dim i = 2
            If t(i).IsWord("if") AndAlso t.Count > 4 Then i += 2
            Dim what = t(1).Text.ToLowerInvariant()
            If what = "proc" OrElse what = "procedure" Then
                s.Kind = "dropproc"
                s.ProcName = t(i).Text
            ElseIf what = "table" OrElse what = "view" OrElse what = "index" Then
                ' DROP TABLE, VIEW and INDEX always get IF EXISTS, so dropping an object that does
                ' not exist succeeds here, while a plain DROP on SQL Server raises an error.
                s.Sqls.Add("DROP " & what.ToUpperInvariant() & " IF EXISTS " & QuoteName(t(i).Text))
            Else
                Throw New TsqlError(102, "Incorrect syntax near '" & t(1).Text & "'.")
            End If
        ElseIf f.IsWord("begin") AndAlso (t.Count = 1 OrElse t(1).IsWord("tran", "transaction")) Then
            s.Kind = "begin"
        ElseIf f.IsWord("commit") Then
            s.Kind = "commit"
        ElseIf f.IsWord("rollback") Then
            s.Kind = "rollback"
        ElseIf f.IsWord("set", "use", "print") Then
            s.Kind = "ignore"
        ElseIf firstInBatch AndAlso f.IsName AndAlso Not StatementWords.Contains(f.Text) Then
            ParseExec(t, 0, s)
        Else
            ' DECLARE, IF, WHILE and RETURN are listed in StatementWords, so they never count as a
            ' bare procedure call and always end up in this error, unlike on SQL Server, which
            ' runs them.
            Throw New TsqlError(102, "Incorrect syntax near '" & f.Text & "'. (not supported by the SQL Server stand-in)")
        End If
        Return s
    End Function

    ''' <summary>Drops the dbo. schema (and a database name before it) and table hints.</summary>
    Private Function Clean(t As List(Of Tok)) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i = 0
        While i < t.Count
            Dim x = t(i)
            If x.IsName AndAlso i + 3 < t.Count AndAlso t(i + 1).IsOp(".") AndAlso String.Equals(t(i + 2).Text, "dbo", StringComparison.OrdinalIgnoreCase) AndAlso t(i + 3).IsOp(".") Then
                i += 4
                Continue While
            End If
            If x.IsName AndAlso String.Equals(x.Text, "dbo", StringComparison.OrdinalIgnoreCase) AndAlso i + 2 < t.Count AndAlso t(i + 1).IsOp(".") AndAlso t(i + 2).IsName Then
                i += 2
                Continue While
            End If
            Dim hintStart = -1
            If x.IsWord("with") AndAlso i + 1 < t.Count AndAlso t(i + 1).IsOp("(") Then
                hintStart = i + 1
            ElseIf x.IsOp("(") AndAlso i > 0 AndAlso t(i - 1).IsName AndAlso i + 1 < t.Count AndAlso t(i + 1).Kind = TokKind.Word AndAlso HintWords.Contains(t(i + 1).Text) Then
                hintStart = i
            End If
            If hintStart >= 0 Then
                Dim close = Matching(t, hintStart)
                Dim allHints = close > hintStart + 1
                For k = hintStart + 1 To close - 1
                    If Not (t(k).IsOp(",") OrElse (t(k).Kind = TokKind.Word AndAlso HintWords.Contains(t(k).Text))) Then allHints = False
                Next
                If allHints Then
                    i = close + 1
                    Continue While
                End If
            End If
            r.Add(x)
            i += 1
        End While
        Return r
    End Function

    ''' <summary>The expression rewrites every statement gets: TOP to LIMIT, function names, literals.</summary>
    Private Function Rewrite(t As List(Of Tok)) As List(Of Tok)
        t = New List(Of Tok)(t)
        ' SELECT [DISTINCT] TOP n ... -> SELECT ... LIMIT n, at the end of that SELECT (innermost first)
        For s = t.Count - 1 To 0 Step -1
            If Not t(s).IsWord("select") Then Continue For
            Dim j = s + 1
            If j < t.Count AndAlso t(j).IsWord("distinct", "all") Then j += 1
            If j + 1 >= t.Count OrElse Not t(j).IsWord("top") Then Continue For
            Dim valEnd As Integer
            Dim limit As List(Of Tok)
            If t(j + 1).IsOp("(") Then
                valEnd = Matching(t, j + 1) + 1
                limit = Slice(t, j + 2, valEnd - 1)
            Else
                valEnd = j + 2
                limit = Slice(t, j + 1, j + 2)
            End If
            If valEnd < t.Count AndAlso t(valEnd).IsWord("percent", "with") Then Throw New TsqlError(102, "TOP PERCENT / WITH TIES is not supported by the SQL Server stand-in.")
            Dim k = valEnd
            Dim depth = 0
            While k < t.Count
                If t(k).IsOp("(") Then
                    depth += 1
                ElseIf t(k).IsOp(")") Then
                    If depth = 0 Then Exit While
                    depth -= 1
                ElseIf depth = 0 AndAlso t(k).IsWord("union", "except", "intersect") Then
                    Exit While
                End If
                k += 1
            End While
            t.InsertRange(k, New List(Of Tok) From {W("LIMIT")}.Concat(limit))
            t.RemoveRange(j, valEnd - j)
        Next
        ' select-list columns written as a.col get "AS col", so that ORDER BY col names the result
        ' column as on SQL Server (SQLite would call an ORDER BY col ambiguous when the join has two)
        For s = t.Count - 1 To 0 Step -1
            If Not t(s).IsWord("select") Then Continue For
            Dim k = s + 1
            If k < t.Count AndAlso t(k).IsWord("distinct", "all") Then k += 1
            Dim depth = 0
            Dim itemStart = k
            While k <= t.Count
                Dim atEnd = k = t.Count
                If Not atEnd AndAlso t(k).IsOp("(") Then
                    depth += 1
                ElseIf Not atEnd AndAlso t(k).IsOp(")") AndAlso depth > 0 Then
                    depth -= 1
                ElseIf atEnd OrElse (depth = 0 AndAlso (t(k).IsOp(",") OrElse t(k).IsOp(")") OrElse t(k).IsWord("from", "into", "where", "group", "order", "union", "except", "intersect", "limit", "having"))) Then
                    If k - itemStart = 3 AndAlso t(itemStart).IsName AndAlso t(itemStart + 1).IsOp(".") AndAlso t(itemStart + 2).IsName Then
                        t.InsertRange(k, {W("AS"), New Tok(TokKind.Quoted, t(itemStart + 2).Text)})
                        k += 2
                    End If
                    If atEnd OrElse Not t(k).IsOp(",") Then Exit While
                    itemStart = k + 1
                End If
                k += 1
            End While
        Next
        ' In the pass below, + becomes || only when a neighbouring token is a string literal or a
        ' listed text parameter. Two text columns joined with + therefore stay +, which SQLite
        ' treats as numeric addition, whereas SQL Server concatenates them.
        Dim r As New List(Of Tok)
        Dim i = 0
        While i < t.Count
            Dim x = t(i)
            Dim isCall = i + 1 < t.Count AndAlso t(i + 1).IsOp("(") AndAlso x.Kind = TokKind.Word AndAlso Not (i > 0 AndAlso t(i - 1).IsOp("."))
            If isCall AndAlso FunctionNames.ContainsKey(x.Text) Then
                r.Add(W(FunctionNames(x.Text)))
                If x.IsWord("dateadd") AndAlso i + 2 < t.Count AndAlso t(i + 2).Kind = TokKind.Word Then
                    t(i + 2) = New Tok(TokKind.Str, t(i + 2).Text) With {.NoCollate = True, .NoDate = True}
                End If
                If x.IsWord("hashbytes") AndAlso i + 5 < t.Count AndAlso t(i + 4).Kind = TokKind.Str AndAlso t(i + 4).Unicode AndAlso t(i + 5).IsOp(")") Then
                    t.Insert(i + 5, New Tok(TokKind.Num, "1"))
                    t.Insert(i + 5, O(","))
                End If
            ElseIf x.IsOp("+") AndAlso i > 0 AndAlso i + 1 < t.Count AndAlso (IsText(t(i - 1)) OrElse IsText(t(i + 1))) Then
                ' + next to text joins strings in T-SQL
                r.Add(O("||"))
            ElseIf x.Kind = TokKind.Str AndAlso NumericLiteral.IsMatch(x.Text) AndAlso ComparedWithNumber(t, i) Then
                r.Add(New Tok(TokKind.Num, Decimal.Parse(x.Text.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)))
            ElseIf x.Kind = TokKind.Str Then
                Dim y = New Tok(TokKind.Str, x.Text) With {.NoCollate = x.NoCollate, .NoDate = x.NoDate}
                Dim d As DateTime
                If Not y.NoDate AndAlso TryParseDate(y.Text, d) Then y.Text = DateText(d)
                If i > 0 AndAlso t(i - 1).IsWord("as") Then y.NoCollate = True
                r.Add(y)
            Else
                r.Add(x)
            End If
            i += 1
        End While
        Return r
    End Function

    ''' <summary>
    ''' A quoted number compared with a number-valued function (month(tanggal) = '05'): SQL Server
    ''' converts the text to a number there; SQLite would compare text with a number and never match.
    ''' Column comparisons need nothing: the column's type converts the text.
    ''' </summary>
    Private Function ComparedWithNumber(t As List(Of Tok), i As Integer) As Boolean
        If i >= 2 AndAlso IsComparison(t(i - 1)) AndAlso t(i - 2).IsOp(")") Then
            Dim depth = 0
            For k = i - 2 To 1 Step -1
                If t(k).IsOp(")") Then depth += 1
                If t(k).IsOp("(") Then
                    depth -= 1
                    If depth = 0 Then Return t(k - 1).IsWord(NumberFunctions)
                End If
            Next
        End If
        Return i + 3 < t.Count AndAlso IsComparison(t(i + 1)) AndAlso t(i + 2).IsWord(NumberFunctions) AndAlso t(i + 3).IsOp("(")
    End Function

    Private Function IsText(x As Tok) As Boolean
        Return x.Kind = TokKind.Str OrElse (x.Kind = TokKind.Var AndAlso TextVars IsNot Nothing AndAlso TextVars.Contains(x.Text))
    End Function

    Private Function IsComparison(x As Tok) As Boolean
        Return x.Kind = TokKind.Op AndAlso (x.Text = "=" OrElse x.Text = "<>" OrElse x.Text = "!=" OrElse x.Text = "<" OrElse x.Text = ">" OrElse x.Text = "<=" OrElse x.Text = ">=")
    End Function

    ''' <summary>The table references of a FROM clause (joins, aliases, ON conditions).</summary>
    Private Function ParseFrom(t As List(Of Tok)) As List(Of FromItem)
        Dim items As New List(Of FromItem)
        Dim i = 0
        Dim join = ""
        While i < t.Count
            Dim it As New FromItem With {.Join = join}
            If t(i).IsOp("(") Then
                Dim close = Matching(t, i)
                it.Source.AddRange(Slice(t, i, close + 1))
                i = close + 1
            Else
                it.Table = t(i).Text
                it.Source.Add(t(i))
                i += 1
            End If
            If i < t.Count AndAlso t(i).IsWord("as") Then
                it.Source.Add(t(i))
                i += 1
            End If
            If i < t.Count AndAlso t(i).IsName AndAlso Not NotAlias.Contains(t(i).Text) Then
                it.Alias = t(i).Text
                it.Source.Add(t(i))
                i += 1
            End If
            If i < t.Count AndAlso t(i).IsWord("on") Then
                Dim depth = 0
                i += 1
                While i < t.Count
                    If t(i).IsOp("(") Then depth += 1
                    If t(i).IsOp(")") Then depth -= 1
                    If depth = 0 AndAlso (t(i).IsOp(",") OrElse t(i).IsWord("inner", "left", "right", "full", "cross", "join")) Then Exit While
                    it.OnCond.Add(t(i))
                    i += 1
                End While
            End If
            items.Add(it)
            join = ""
            While i < t.Count AndAlso (t(i).IsOp(",") OrElse t(i).IsWord("inner", "left", "right", "full", "cross", "outer", "join"))
                join &= t(i).Text.ToLowerInvariant() & " "
                i += 1
            End While
            join = join.Trim()
        End While
        Return items
    End Function

    Private Function TargetItem(items As List(Of FromItem), target As String) As FromItem
        For Each it In items
            If it.Alias IsNot Nothing AndAlso String.Equals(it.Alias, target, StringComparison.OrdinalIgnoreCase) Then Return it
        Next
        For Each it In items
            If it.Alias Is Nothing AndAlso String.Equals(it.Table, target, StringComparison.OrdinalIgnoreCase) Then Return it
        Next
        Return Nothing
    End Function

    ''' <summary>Reads TOP n / TOP (n) at t(i); returns the limit tokens and moves i past it.</summary>
    Private Function ReadTop(t As List(Of Tok), ByRef i As Integer) As List(Of Tok)
        If Not t(i).IsWord("top") Then Return Nothing
        If t(i + 1).IsOp("(") Then
            Dim close = Matching(t, i + 1)
            Dim r = Slice(t, i + 2, close)
            i = close + 1
            Return r
        End If
        i += 2
        Return Slice(t, i - 1, i)
    End Function

    Private Function RowidIn(refName As String, fromToks As List(Of Tok), where As List(Of Tok), top As List(Of Tok)) As List(Of Tok)
        Dim r As New List(Of Tok) From {W("rowid"), W("IN"), O("("), W("SELECT"), W(QuoteName(refName)), O("."), W("rowid"), W("FROM")}
        r.AddRange(fromToks)
        If where IsNot Nothing Then
            r.Add(W("WHERE"))
            r.AddRange(where)
        End If
        If top IsNot Nothing Then
            r.Add(W("LIMIT"))
            r.AddRange(top)
        End If
        r.Add(O(")"))
        Return r
    End Function

    ''' <summary>The WHERE of a one-table UPDATE or DELETE: the condition as written, or with TOP the rowids it picks.</summary>
    Private Sub AddWhere(r As List(Of Tok), target As Tok, where As List(Of Tok), top As List(Of Tok))
        If top IsNot Nothing Then
            r.Add(W("WHERE"))
            r.AddRange(RowidIn(target.Text, New List(Of Tok) From {target}, where, top))
        ElseIf where IsNot Nothing Then
            r.Add(W("WHERE"))
            r.AddRange(where)
        End If
    End Sub

    Private Function QuoteName(name As String) As String
        Return """" & name.Replace("""", """""") & """"
    End Function

    Private Function TranslateUpdate(t As List(Of Tok)) As List(Of Tok)
        Dim i = 1
        Dim top = ReadTop(t, i)
        Dim setIdx = FindWord(t, i, "set")
        If setIdx < 0 Then Throw New TsqlError(102, "Incorrect syntax near 'UPDATE'.")
        Dim target = t(setIdx - 1).Text
        Dim fromIdx = FindWord(t, setIdx + 1, "from")
        Dim whereIdx = FindWord(t, If(fromIdx >= 0, fromIdx, setIdx) + 1, "where")
        Dim setEnd = If(fromIdx >= 0, fromIdx, If(whereIdx >= 0, whereIdx, t.Count))
        Dim sets As New List(Of Tok)
        Dim rhsNames As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For Each a In SplitCommas(t, setIdx + 1, setEnd)
            Dim eq = a.FindIndex(Function(x) x.IsOp("="))
            If eq < 1 Then Throw New TsqlError(102, "Incorrect syntax near 'SET'.")
            If sets.Count > 0 Then sets.Add(O(","))
            sets.Add(a(eq - 1))
            sets.Add(O("="))
            If a.Count = eq + 2 AndAlso a(eq + 1).Kind = TokKind.Str Then a(eq + 1).NoDate = True
            For k = eq + 1 To a.Count - 1
                sets.Add(a(k))
                If k + 1 < a.Count AndAlso a(k).IsName AndAlso a(k + 1).IsOp(".") Then rhsNames.Add(a(k).Text)
            Next
        Next
        Dim where = If(whereIdx >= 0, Slice(t, whereIdx + 1, t.Count), Nothing)
        Dim r As New List(Of Tok) From {W("UPDATE")}
        If fromIdx < 0 Then
            r.Add(t(setIdx - 1))
            r.Add(W("SET"))
            r.AddRange(sets)
            AddWhere(r, t(setIdx - 1), where, top)
            Return r
        End If
        Dim fromToks = Slice(t, fromIdx + 1, If(whereIdx >= 0, whereIdx, t.Count))
        Dim items = ParseFrom(fromToks)
        Dim tgt = TargetItem(items, target)
        If tgt Is Nothing OrElse tgt.Table Is Nothing Then
            ' the target is not among the FROM tables: SQLite's own UPDATE ... FROM
            If top IsNot Nothing Then Throw New TsqlError(102, "UPDATE TOP with a FROM that does not name the target is not supported by the SQL Server stand-in.")
            r.AddRange(Slice(t, setIdx - 1, t.Count))
            Return r
        End If
        r.Add(W(QuoteName(tgt.Table)))
        r.Add(W("AS"))
        r.Add(W(QuoteName(tgt.RefName)))
        r.Add(W("SET"))
        r.AddRange(sets)
        Dim others = items.Where(Function(x) x IsNot tgt).ToList()
        If Not others.Any(Function(x) x.RefName IsNot Nothing AndAlso rhsNames.Contains(x.RefName)) Then
            r.Add(W("WHERE"))
            r.AddRange(RowidIn(tgt.RefName, fromToks, where, top))
            Return r
        End If
        ' the new values come from the other tables: UPDATE target FROM the others, with the join conditions in WHERE
        If items.Any(Function(x) x.Join <> "" AndAlso x.Join <> "," AndAlso x.Join <> "join" AndAlso x.Join <> "inner join") Then
            Throw New TsqlError(102, "UPDATE ... FROM with an outer join is not supported by the SQL Server stand-in.")
        End If
        r.Add(W("FROM"))
        For k = 0 To others.Count - 1
            If k > 0 Then r.Add(O(","))
            r.AddRange(others(k).Source)
        Next
        Dim conds As New List(Of List(Of Tok))
        For Each it In items
            If it.OnCond.Count > 0 Then conds.Add(it.OnCond)
        Next
        If where IsNot Nothing Then conds.Add(where)
        If top IsNot Nothing Then conds.Add(RowidIn(tgt.RefName, fromToks, where, top).Prepend(O(".")).Prepend(W(QuoteName(tgt.RefName))).ToList())
        For k = 0 To conds.Count - 1
            r.Add(W(If(k = 0, "WHERE", "AND")))
            r.Add(O("("))
            r.AddRange(conds(k))
            r.Add(O(")"))
        Next
        Return r
    End Function

    Private Function TranslateDelete(t As List(Of Tok)) As List(Of Tok)
        Dim i = 1
        Dim top = ReadTop(t, i)
        If i < t.Count AndAlso t(i).IsWord("from") Then i += 1
        If i >= t.Count Then Throw New TsqlError(102, "Incorrect syntax near 'DELETE'.")
        Dim targetTok = t(i)
        i += 1
        Dim fromIdx = If(i < t.Count AndAlso t(i).IsWord("from"), i, -1)
        Dim whereIdx = FindWord(t, i, "where")
        Dim where = If(whereIdx >= 0, Slice(t, whereIdx + 1, t.Count), Nothing)
        Dim r As New List(Of Tok) From {W("DELETE"), W("FROM")}
        If fromIdx < 0 Then
            r.Add(targetTok)
            AddWhere(r, targetTok, where, top)
            Return r
        End If
        Dim fromToks = Slice(t, fromIdx + 1, If(whereIdx >= 0, whereIdx, t.Count))
        Dim tgt = TargetItem(ParseFrom(fromToks), targetTok.Text)
        If tgt Is Nothing OrElse tgt.Table Is Nothing Then Throw New TsqlError(4104, "The multi-part identifier """ & targetTok.Text & """ could not be bound.")
        r.Add(W(QuoteName(tgt.Table)))
        r.Add(W("WHERE"))
        r.AddRange(RowidIn(tgt.RefName, fromToks, where, top))
        Return r
    End Function

    Private Function TranslateInsert(t As List(Of Tok)) As List(Of Tok)
        t = New List(Of Tok)(t)
        If Not t(1).IsWord("into") Then t.Insert(1, W("INTO"))
        Dim v = FindWord(t, 2, "values")
        If v >= 0 Then
            Dim depth = 0
            For k = v + 1 To t.Count - 1
                If t(k).IsOp("(") Then depth += 1
                If t(k).IsOp(")") Then depth -= 1
                If depth = 1 AndAlso t(k).Kind = TokKind.Str Then t(k).NoDate = True
            Next
        Else
            Dim sel = FindWord(t, 2, "select")
            If sel >= 0 Then
                Dim fromIdx = FindWord(t, sel, "from")
                For k = sel + 1 To If(fromIdx < 0, t.Count, fromIdx) - 1
                    If t(k).Kind = TokKind.Str Then t(k).NoDate = True
                Next
            End If
        End If
        Return t
    End Function

    Private Sub ParseExec(t As List(Of Tok), i As Integer, s As TStmt)
        s.Kind = "exec"
        If i >= t.Count Then Throw New TsqlError(102, "Incorrect syntax near 'EXEC'.")
        s.ProcName = t(i).Text
        For Each a In SplitCommas(t, i + 1, t.Count)
            Dim name As String = Nothing
            If a.Count >= 3 AndAlso a(0).Kind = TokKind.Var AndAlso a(1).IsOp("=") Then
                name = a(0).Text
                a = a.GetRange(2, a.Count - 2)
            End If
            s.ProcArgs.Add(New KeyValuePair(Of String, List(Of Tok))(name, a))
        Next
    End Sub

    Private Sub TranslateCreate(t As List(Of Tok), s As TStmt)
        Dim what = t(1)
        If what.IsWord("table") AndAlso t(0).IsWord("create") Then
            TranslateCreateTable(t, s)
        ElseIf what.IsWord("view") Then
            Dim asIdx = FindWord(t, 2, "as")
            Dim body = Rewrite(Slice(t, asIdx + 1, t.Count))
            ' Any existing view of this name is dropped first, so CREATE VIEW on a name already in
            ' use replaces that view instead of failing as it would on SQL Server.
            s.Sqls.Add("DROP VIEW IF EXISTS " & QuoteName(t(2).Text))
            s.Sqls.Add("CREATE VIEW " & Emit(Slice(t, 2, asIdx)) & " AS " & Emit(body))
        ElseIf what.IsWord("proc", "procedure") Then
            s.Kind = "createproc"
            s.ProcName = t(2).Text
            Dim asIdx = FindWord(t, 3, "as")
            While asIdx > 0 AndAlso t(asIdx - 1).Kind = TokKind.Var
                asIdx = FindWord(t, asIdx + 1, "as")
            End While
            If asIdx < 0 Then Throw New TsqlError(102, "Incorrect syntax near '" & t(2).Text & "'.")
            Dim pStart = If(t(3).IsOp("("), 4, 3)
            Dim pEnd = If(t(3).IsOp("("), Matching(t, 3), asIdx)
            For Each p In SplitCommas(t, pStart, pEnd)
                If p.Count < 2 OrElse p(0).Kind <> TokKind.Var Then Continue For
                Dim pp As New ProcParam With {.Name = p(0).Text}
                Dim eq = p.FindIndex(Function(x) x.IsOp("="))
                Dim typeEnd = If(eq >= 0, eq, p.Count)
                Dim tk = p.GetRange(1, typeEnd - 1).Where(Function(x) Not x.IsWord("as", "output", "out", "readonly")).ToList()
                pp.Type = String.Concat(tk.Select(Function(x) x.Text)).ToLowerInvariant()
                If eq >= 0 Then pp.DefaultValue = p.GetRange(eq + 1, p.Count - eq - 1).Where(Function(x) Not x.IsWord("output", "out")).ToList()
                s.ProcParams.Add(pp)
            Next
            Dim body = Slice(t, asIdx + 1, t.Count)
            If body.Count >= 2 AndAlso body(0).IsWord("begin") AndAlso Not body(1).IsWord("tran", "transaction") AndAlso body(body.Count - 1).IsWord("end") Then
                body = Slice(body, 1, body.Count - 1)
            End If
            s.ProcBody = EmitTsql(body)
        ElseIf what.IsWord("index", "unique", "clustered", "nonclustered") AndAlso t(0).IsWord("create") Then
            Dim r As New List(Of Tok)
            For Each x In t
                If x.IsWord("clustered", "nonclustered") Then Continue For
                ' Anything after the column list that starts with WITH or ON is cut off, so index
                ' options and filegroups have no effect here.
                If x.IsWord("with", "on") AndAlso r.Any(Function(y) y.IsOp(")")) Then Exit For
                r.Add(x)
            Next
            s.Sqls.Add(Emit(r))
        Else
            ' ALTER TABLE lands here, because the table branch requires CREATE, so it raises error
            ' 102 just like every other unhandled object kind.
            Throw New TsqlError(102, t(0).Text.ToUpperInvariant() & " " & what.Text & " is not supported by the SQL Server stand-in.")
        End If
    End Sub

    ''' <summary>Base type name and its arguments, lower case: decimal(18,2); (max) is kept as (2147483647), which SQLite accepts.</summary>
    Private Function TypeText(t As List(Of Tok), ByRef i As Integer) As String
        Dim sb As New StringBuilder(t(i).Text.ToLowerInvariant())
        i += 1
        If i < t.Count AndAlso t(i).IsOp("(") Then
            Dim close = Matching(t, i)
            sb.Append("("c)
            sb.Append(String.Join(",", Slice(t, i + 1, close).Where(Function(x) Not x.IsOp(",")).Select(Function(x) If(x.IsWord("max"), "2147483647", x.Text))))
            sb.Append(")"c)
            i = close + 1
        End If
        Return sb.ToString()
    End Function

    Public Function BaseType(type As String) As String
        Dim p = type.IndexOf("("c)
        Return If(p < 0, type, type.Substring(0, p)).Trim().ToLowerInvariant()
    End Function

    Public Function IsTextType(type As String) As Boolean
        Select Case BaseType(type)
            Case "char", "varchar", "nchar", "nvarchar", "text", "ntext", "sysname"
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' CREATE TABLE: the columns keep their T-SQL type names (results are typed from them), text
    ''' columns compare as SQL Server's default collation does, and two triggers store each written
    ''' value as SQL Server would (dates in one form, char padded, numbers converted) and number
    ''' IDENTITY columns.
    ''' </summary>
    Private Sub TranslateCreateTable(t As List(Of Tok), s As TStmt)
        Dim name = t(2).Text
        Dim q = QuoteName(name)
        Dim open = 3
        If open >= t.Count OrElse Not t(open).IsOp("(") Then Throw New TsqlError(102, "Incorrect syntax near '" & name & "'.")
        Dim close = Matching(t, open)
        Dim defs As New List(Of String)
        Dim conv As New List(Of String)
        Dim identity As String = Nothing
        Dim seed = "1", incr = "1"
        For Each item In SplitCommas(t, open + 1, close)
            If item.Count = 0 Then Continue For
            Dim k = 0
            If item(0).IsWord("constraint") Then k = 2
            If item(k).IsWord("primary", "unique") Then
                Dim p = item.FindIndex(Function(x) x.IsOp("("))
                Dim cols = SplitCommas(item, p + 1, Matching(item, p)).Select(Function(c) QuoteName(c(0).Text))
                defs.Add(If(item(k).IsWord("primary"), "PRIMARY KEY", "UNIQUE") & " (" & String.Join(", ", cols) & ")")
                Continue For
            End If
            ' FOREIGN KEY and CHECK table constraints are dropped without a word, so SQLite
            ' enforces neither of them, unlike SQL Server.
            If item(k).IsWord("foreign", "check") Then Continue For
            Dim col = item(0).Text
            Dim i = 1
            Dim type = TypeText(item, i)
            Dim sb As New StringBuilder(QuoteName(col) & " " & type)
            Dim isIdentity = False
            While i < item.Count
                Dim x = item(i)
                If x.IsWord("identity") Then
                    isIdentity = True
                    identity = col
                    i += 1
                    If i < item.Count AndAlso item(i).IsOp("(") Then
                        Dim c2 = Matching(item, i)
                        Dim args = SplitCommas(item, i + 1, c2)
                        If args.Count = 2 Then
                            seed = String.Concat(args(0).Select(Function(a) a.Text))
                            incr = String.Concat(args(1).Select(Function(a) a.Text))
                        End If
                        i = c2 + 1
                    End If
                ElseIf x.IsWord("not") AndAlso i + 1 < item.Count AndAlso item(i + 1).IsWord("null") Then
                    If Not isIdentity Then sb.Append(" NOT NULL")
                    i += 2
                ElseIf x.IsWord("null") Then
                    i += 1
                ElseIf x.IsWord("constraint") Then
                    i += 2
                ElseIf x.IsWord("default") Then
                    i += 1
                    Dim e = i
                    Dim depth = 0
                    While e < item.Count
                        If item(e).IsOp("(") Then depth += 1
                        If item(e).IsOp(")") Then depth -= 1
                        If depth = 0 AndAlso e > i AndAlso item(e).IsWord("not", "null", "constraint", "primary", "unique", "identity", "collate", "check") Then Exit While
                        e += 1
                    End While
                    Dim dv = Slice(item, i, e)
                    For Each d In dv
                        If d.Kind = TokKind.Str Then d.NoCollate = True
                    Next
                    Dim dtext = Emit(dv)
                    ' A GETDATE, CURRENT_TIMESTAMP or SYSDATETIME default becomes local time to
                    ' the whole second, with no fractional part as SQL Server would store.
                    If Regex.IsMatch(dtext, "^\(*\s*(getdate|current_timestamp|sysdatetime)\b", RegexOptions.IgnoreCase) Then
                        dtext = "(strftime('%Y-%m-%d %H:%M:%S','now','localtime'))"
                    ElseIf Not dtext.StartsWith("(") Then
                        dtext = "(" & dtext & ")"
                    End If
                    sb.Append(" DEFAULT " & dtext)
                    i = e
                ElseIf x.IsWord("primary") Then
                    sb.Append(" PRIMARY KEY")
                    i += 2
                ElseIf x.IsWord("unique") Then
                    sb.Append(" UNIQUE")
                    i += 1
                ElseIf x.IsWord("collate") Then
                    i += 2
                Else
                    i += 1
                End If
            End While
            If IsTextType(type) Then sb.Append(" COLLATE TSQL")
            defs.Add(sb.ToString())
            If Not isIdentity AndAlso NeedsConversion(type) Then conv.Add(QuoteName(col) & " = tsql_conv(" & QuoteName(col) & ", '" & type & "')")
        Next
        s.Sqls.Add("CREATE TABLE " & q & " (" & String.Join(", ", defs) & ")")
        If identity IsNot Nothing Then
            Dim lit = "'" & name.Replace("'", "''") & "'"
            s.Sqls.Add("DELETE FROM tsql_identity WHERE tbl = " & lit)
            s.Sqls.Add("INSERT INTO tsql_identity (tbl, seed, incr, last) VALUES (" & lit & ", " & seed & ", " & incr & ", " & seed & " - " & incr & ")")
            s.Sqls.Add("CREATE TRIGGER " & QuoteName("tsql_identity_" & name) & " AFTER INSERT ON " & q & " WHEN NEW." & QuoteName(identity) & " IS NULL BEGIN " &
                       "UPDATE tsql_identity SET last = last + incr WHERE tbl = " & lit & "; " &
                       "UPDATE " & q & " SET " & QuoteName(identity) & " = (SELECT last FROM tsql_identity WHERE tbl = " & lit & ") WHERE rowid = NEW.rowid; END")
        End If
        If conv.Count > 0 Then
            Dim body = "UPDATE " & q & " SET " & String.Join(", ", conv) & " WHERE rowid = NEW.rowid; END"
            s.Sqls.Add("CREATE TRIGGER " & QuoteName("tsql_insert_" & name) & " AFTER INSERT ON " & q & " BEGIN " & body)
            s.Sqls.Add("CREATE TRIGGER " & QuoteName("tsql_update_" & name) & " AFTER UPDATE ON " & q & " BEGIN " & body)
        End If
    End Sub

    Private Function NeedsConversion(type As String) As Boolean
        Select Case BaseType(type)
            Case "datetime", "smalldatetime", "date", "datetime2", "int", "bigint", "smallint", "tinyint", "bit",
                 "decimal", "numeric", "money", "smallmoney", "float", "real", "char", "nchar"
                Return True
            Case "varchar", "nvarchar"
                Return Not type.Contains("2147483647")
        End Select
        Return False
    End Function
#End Region
End Module
