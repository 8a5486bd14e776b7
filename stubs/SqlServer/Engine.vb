' Stand-in for SQL Server: runs the translated statements on SQLite, one connection per client.
Imports System.Globalization
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

''' <summary>A result column with its SQL Server type: int, bigint, bit, decimal(p,s), money, float, datetime, date, nvarchar(n|max), varbinary(n|max).</summary>
Friend Class Column
    Public Name As String
    Public Type As String
End Class

''' <summary>What one statement gave back: a result set, a row count, or both absent.</summary>
Friend Class Outcome
    Public Columns As List(Of Column)
    Public Rows As New List(Of Object())
    Public Cmd As Integer
    Public Count As Long = -1
End Class

Friend Class Session
    Implements IDisposable

    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly Conn As SqliteConnection
    Private TranCount As Integer
    Private ReadOnly TableTypes As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
    ''' <summary>ENVCHANGE types to report after the request: 8 begin, 9 commit, 10 rollback.</summary>
    Public ReadOnly EnvChanges As New List(Of Integer)

    Public Sub New(path As String)
        Conn = New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = path, .Pooling = False}.ToString())
        Conn.Open()
        ' Strings compare ordinally, ignoring case and trailing spaces. A SQL Server collation
        ' also ignores case and trailing spaces, but it orders text by linguistic rules, so sort
        ' order and accent handling can differ from SQL Server.
        Conn.CreateCollation("TSQL", Function(a As String, b As String) String.Compare(a.TrimEnd(" "c), b.TrimEnd(" "c), StringComparison.OrdinalIgnoreCase))
        Conn.CreateFunction("tsql_getdate", Function() DateText(DateTime.Now), False)
        Conn.CreateFunction(Of Object, Object, Object, Object)("tsql_dateadd", AddressOf DateAddOf, True)
        Conn.CreateFunction(Of Object, Object)("tsql_year", Function(d) DatePartOf(d, "y"), True)
        Conn.CreateFunction(Of Object, Object)("tsql_month", Function(d) DatePartOf(d, "m"), True)
        Conn.CreateFunction(Of Object, Object)("tsql_day", Function(d) DatePartOf(d, "d"), True)
        Conn.CreateFunction(Of Object, Object, Object)("tsql_left", Function(s, n) Part(s, n, True), True)
        Conn.CreateFunction(Of Object, Object, Object)("tsql_right", Function(s, n) Part(s, n, False), True)
        Conn.CreateFunction(Of Object, Object)("tsql_len", Function(s) If(IsNull(s), DBNull.Value, CObj(CLng(AsText(s).TrimEnd(" "c).Length))), True)
        Conn.CreateFunction(Of Object, Object, Object)("tsql_format", AddressOf FormatOf, True)
        Conn.CreateFunction(Of Object, Object, Object)("tsql_hashbytes", Function(a, v) HashOf(a, v, False), True)
        Conn.CreateFunction(Of Object, Object, Object, Object)("tsql_hashbytes", Function(a, v, u) HashOf(a, v, True), True)
        Conn.CreateFunction(Of Object, Object, Object)("tsql_round", AddressOf RoundOf, True)
        Conn.CreateFunction(Of Object, Object, Object)("tsql_conv", AddressOf ConvertTo, True)
        ' SQL Server's default LOCK_TIMEOUT of -1 waits for a lock without limit. Here a wait on a
        ' locked database gives up after 30 seconds and becomes error 1222 through ErrorOf.
        NonQuery("PRAGMA busy_timeout = 30000")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Conn.Dispose()
    End Sub

    Public ReadOnly Property InTran As Boolean
        Get
            Return TranCount > 0
        End Get
    End Property

    ''' <summary>TM_BEGIN_XACT / TM_COMMIT_XACT / TM_ROLLBACK_XACT: kind is begin, commit or rollback.</summary>
    Public Sub Transaction(kind As String)
        RunStatement(New TStmt With {.Kind = kind}, Nothing, Nothing)
    End Sub

    ''' <summary>A pooled connection taken again (RESETCONNECTION): what the last user left open is rolled back.</summary>
    Public Sub Reset()
        If TranCount > 0 Then
            TranCount = 0
            NonQuery("ROLLBACK")
        End If
    End Sub

    Public Sub NonQuery(sql As String)
        Using cmd = Conn.CreateCommand()
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
        End Using
    End Sub

#Region "Database"
    ''' <summary>Builds the database file from the T-SQL scripts (file-name order, batches split at GO lines).</summary>
    Public Shared Sub CreateDatabase(path As String, scripts As String)
        Dim dir = IO.Path.GetDirectoryName(IO.Path.GetFullPath(path))
        Directory.CreateDirectory(dir)
        Dim tmp = path & ".new"
        If File.Exists(tmp) Then File.Delete(tmp)
        Using s As New Session(tmp)
            s.NonQuery("CREATE TABLE tsql_identity (tbl TEXT PRIMARY KEY COLLATE NOCASE, seed INTEGER, incr INTEGER, last INTEGER)")
            s.NonQuery("CREATE TABLE tsql_procedures (name TEXT PRIMARY KEY COLLATE NOCASE, params TEXT, body TEXT)")
            s.NonQuery("BEGIN")
            If Directory.Exists(scripts) Then
                For Each f In Directory.GetFiles(scripts, "*.sql").OrderBy(Function(x) x, StringComparer.Ordinal)
                    Dim text = File.ReadAllText(f)
                    Dim withLastGo = text & vbLf & "GO" & vbLf
                    Dim start = 0
                    For Each m As Match In Regex.Matches(withLastGo, "^[ \t]*GO[ \t]*\r?$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                        Dim batch = withLastGo.Substring(start, m.Index - start)
                        Dim line = text.Substring(0, Math.Min(start, text.Length)).Count(Function(c) c = vbLf) + 1
                        start = m.Index + m.Length
                        If batch.Trim() = "" Then Continue For
                        Try
                            s.ExecuteBatch(batch, New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase), New List(Of Outcome))
                        Catch ex As Exception
                            Throw New Exception(IO.Path.GetFileName(f) & " (batch from line " & line & "): " & ErrorOf(ex).Message, ex)
                        End Try
                    Next
                Next
            Else
                Console.Error.WriteLine("scripts folder " & scripts & " not found: the database starts empty")
            End If
            s.NonQuery("COMMIT")
        End Using
        File.Move(tmp, path, True)
        Using s As New Session(path)
            s.NonQuery("PRAGMA journal_mode = WAL")
        End Using
    End Sub
#End Region

#Region "Running"
    ''' <summary>Runs a batch (or a procedure body) statement by statement; results are added as they come.</summary>
    Public Sub ExecuteBatch(sql As String, params As Dictionary(Of String, Object), results As List(Of Outcome), Optional allowBareProc As Boolean = True)
        Try
            Dim stmts = SplitStatements(Tokenize(sql))
            Dim textVars As New HashSet(Of String)(params.Where(Function(p) TypeOf p.Value Is String).Select(Function(p) p.Key), StringComparer.OrdinalIgnoreCase)
            For k = 0 To stmts.Count - 1
                RunStatement(Translate(stmts(k), allowBareProc AndAlso k = 0, textVars), params, results)
            Next
        Catch ex As Exception
            Throw ErrorOf(ex)
        End Try
    End Sub

    Private Sub RunStatement(s As TStmt, params As Dictionary(Of String, Object), results As List(Of Outcome))
        Select Case s.Kind
            Case "sql"
                For k = 0 To s.Sqls.Count - 1
                    Dim o = Run(s.Sqls(k), params)
                    o.Cmd = s.Cmd
                    If s.Cmd = 0 Then TableTypes.Clear()
                    If o.Columns Is Nothing AndAlso (k > 0 OrElse s.Cmd = 0) Then Continue For
                    results.Add(o)
                Next
            Case "begin"
                If TranCount = 0 Then
                    ' BEGIN IMMEDIATE takes SQLite's single write lock for the whole database
                    ' file. SQL Server locks rows or pages, so here a second client's transaction
                    ' waits even when it touches other tables.
                    NonQuery("BEGIN IMMEDIATE")
                    EnvChanges.Add(8)
                End If
                TranCount += 1
            Case "commit"
                If TranCount = 0 Then Throw New TsqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
                TranCount -= 1
                If TranCount = 0 Then
                    NonQuery("COMMIT")
                    EnvChanges.Add(9)
                End If
            Case "rollback"
                If TranCount = 0 Then Throw New TsqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.")
                TranCount = 0
                NonQuery("ROLLBACK")
                EnvChanges.Add(10)
            Case "createproc"
                Using cmd = Conn.CreateCommand()
                    cmd.CommandText = "INSERT OR REPLACE INTO tsql_procedures (name, params, body) VALUES (@n, @p, @b)"
                    cmd.Parameters.AddWithValue("@n", s.ProcName)
                    cmd.Parameters.AddWithValue("@p", String.Join(vbLf, s.ProcParams.Select(Function(p) p.Name & vbTab & p.Type & vbTab & If(p.DefaultValue Is Nothing, "", EmitTsql(p.DefaultValue)))))
                    cmd.Parameters.AddWithValue("@b", s.ProcBody)
                    cmd.ExecuteNonQuery()
                End Using
            Case "dropproc"
                Using cmd = Conn.CreateCommand()
                    cmd.CommandText = "DELETE FROM tsql_procedures WHERE name = @n"
                    cmd.Parameters.AddWithValue("@n", s.ProcName)
                    cmd.ExecuteNonQuery()
                End Using
            Case "exec"
                Dim args As New List(Of KeyValuePair(Of String, Object))
                For Each a In s.ProcArgs
                    args.Add(New KeyValuePair(Of String, Object)(a.Key, ArgValue(a.Value, params)))
                Next
                ExecProc(s.ProcName, args, results)
        End Select
    End Sub

    Private Function ArgValue(t As List(Of Tok), params As Dictionary(Of String, Object)) As Object
        If t.Count = 1 Then
            Select Case t(0).Kind
                Case TokKind.Str
                    Return t(0).Text
                Case TokKind.Num
                    Return NumberOf(t(0).Text)
                Case TokKind.Var
                    If params.ContainsKey(t(0).Text) Then Return params(t(0).Text)
                    Throw New TsqlError(137, "Must declare the scalar variable """ & t(0).Text & """.")
                Case TokKind.Word
                    If t(0).IsWord("null") Then Return DBNull.Value
                    If t(0).IsWord("default") Then Return Nothing
            End Select
        ElseIf t.Count = 2 AndAlso t(0).IsOp("-") AndAlso t(1).Kind = TokKind.Num Then
            Dim v = NumberOf(t(1).Text)
            Return If(TypeOf v Is Long, CObj(-CLng(v)), CObj(-CDbl(v)))
        End If
        Throw New TsqlError(102, "Incorrect syntax near '" & EmitTsql(t) & "'.")
    End Function

    Private Shared Function NumberOf(s As String) As Object
        Dim l As Long
        If Long.TryParse(s, NumberStyles.None, Inv, l) Then Return l
        ' A literal with a decimal point becomes a Double. SQL Server reads a literal such as 1.5
        ' as an exact numeric and keeps float only for literals with an exponent.
        Return Double.Parse(s, Inv)
    End Function

    ''' <summary>Runs a procedure that src/Database created: its parameters are bound by name in each statement of its body.</summary>
    Public Sub ExecProc(name As String, args As List(Of KeyValuePair(Of String, Object)), results As List(Of Outcome))
        Dim paramText As String = Nothing, body As String = Nothing
        Using cmd = Conn.CreateCommand()
            cmd.CommandText = "SELECT params, body FROM tsql_procedures WHERE name = @n"
            cmd.Parameters.AddWithValue("@n", name)
            Using rd = cmd.ExecuteReader()
                If Not rd.Read() Then Throw New TsqlError(2812, "Could not find stored procedure '" & name & "'.")
                paramText = rd.GetString(0)
                body = rd.GetString(1)
            End Using
        End Using
        Dim decl = paramText.Split(vbLf).Where(Function(l) l <> "").Select(Function(l) l.Split(vbTab)).ToList()
        Dim values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Dim pos = 0
        For Each a In args
            Dim p As String()
            If a.Key IsNot Nothing Then
                p = decl.FirstOrDefault(Function(d) String.Equals(d(0), a.Key, StringComparison.OrdinalIgnoreCase))
                If p Is Nothing Then Throw New TsqlError(8145, a.Key & " is not a parameter for procedure " & name & ".")
            Else
                If pos >= decl.Count Then Throw New TsqlError(8144, "Procedure or function " & name & " has too many arguments specified.")
                p = decl(pos)
                pos += 1
            End If
            If a.Value IsNot Nothing Then values(p(0)) = ParamValue(a.Value, p(1))
        Next
        For Each p In decl
            If values.ContainsKey(p(0)) Then Continue For
            If p(2) = "" Then Throw New TsqlError(201, "Procedure or function '" & name & "' expects parameter '" & p(0) & "', which was not supplied.")
            values(p(0)) = ParamValue(ArgValue(Tokenize(p(2)), values), p(1))
        Next
        ExecuteBatch(body, values, results, False)
    End Sub

    Private Shared Function ParamValue(v As Object, type As String) As Object
        If IsNull(v) Then Return DBNull.Value
        If IsTextType(type) Then Return AsText(v)
        Return ConvertTo(SqliteValue(v), type)
    End Function

    ''' <summary>A client value as SQLite holds it.</summary>
    Public Shared Function SqliteValue(v As Object) As Object
        If v Is Nothing Then Return DBNull.Value
        If TypeOf v Is DateTime Then Return DateText(CDate(v))
        If TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return CDbl(v)
        If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
        If TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then Return CLng(v)
        If TypeOf v Is Guid OrElse TypeOf v Is TimeSpan OrElse TypeOf v Is DateTimeOffset Then Return v.ToString()
        Return v
    End Function

    Private Function Run(sql As String, params As Dictionary(Of String, Object)) As Outcome
        Using cmd = Conn.CreateCommand()
            cmd.CommandText = sql
            For Each kv In params
                If sql.IndexOf(kv.Key, StringComparison.OrdinalIgnoreCase) >= 0 Then
                    Dim used = Regex.Match(sql, Regex.Escape(kv.Key) & "(?![\w@#$])", RegexOptions.IgnoreCase)
                    If used.Success Then cmd.Parameters.AddWithValue(used.Value, SqliteValue(kv.Value))
                End If
            Next
            Using rd = cmd.ExecuteReader()
                Dim o As New Outcome
                If rd.FieldCount = 0 Then
                    o.Count = rd.RecordsAffected
                    Return o
                End If
                Dim n = rd.FieldCount
                Dim decl(n - 1) As String
                Dim schema = rd.GetSchemaTable()
                For i = 0 To n - 1
                    Dim table = schema.Rows(i)("BaseTableName"), col = schema.Rows(i)("BaseColumnName")
                    If Not IsNull(table) AndAlso Not IsNull(col) Then decl(i) = DeclaredType(CStr(table), CStr(col))
                Next
                While rd.Read()
                    Dim vals(n - 1) As Object
                    rd.GetValues(vals)
                    o.Rows.Add(vals)
                End While
                o.Columns = New List(Of Column)
                For i = 0 To n - 1
                    o.Columns.Add(New Column With {.Name = rd.GetName(i), .Type = If(ResultType(decl(i)), InferType(o.Rows, i))})
                Next
                o.Count = o.Rows.Count
                Return o
            End Using
        End Using
    End Function

    ''' <summary>The T-SQL type a table column was created with (as CREATE TABLE wrote it).</summary>
    Private Function DeclaredType(table As String, col As String) As String
        Dim cols As Dictionary(Of String, String) = Nothing
        If Not TableTypes.TryGetValue(table, cols) Then
            cols = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Using cmd = Conn.CreateCommand()
                cmd.CommandText = "SELECT name, type FROM pragma_table_info(@t)"
                cmd.Parameters.AddWithValue("@t", table)
                Using rd = cmd.ExecuteReader()
                    While rd.Read()
                        cols(rd.GetString(0)) = rd.GetString(1)
                    End While
                End Using
            End Using
            TableTypes(table) = cols
        End If
        Dim t As String = Nothing
        cols.TryGetValue(col, t)
        Return t
    End Function

    ''' <summary>The SQL Server type a result column of this declared type comes back as.</summary>
    Private Shared Function ResultType(decl As String) As String
        If decl Is Nothing Then Return Nothing
        Dim b = BaseType(decl)
        Select Case b
            Case "int", "bigint", "smallint", "tinyint", "bit", "money", "smallmoney", "float", "real", "datetime", "smalldatetime", "datetime2", "date"
                Return b
            Case "decimal", "numeric"
                Return If(decl.Contains("("), "decimal" & decl.Substring(decl.IndexOf("("c)), "decimal(18,0)")
            Case "char", "varchar", "nchar", "nvarchar", "sysname"
                Dim m = Regex.Match(decl, "\((\d+)\)")
                ' char and varchar columns come back as nvarchar, and a length above 4000 becomes
                ' nvarchar(max). SQL Server reports a varchar column as varchar with its own
                ' length, up to 8000.
                Return If(m.Success AndAlso CLng(m.Groups(1).Value) <= 4000, "nvarchar(" & m.Groups(1).Value & ")", If(m.Success, "nvarchar(max)", "nvarchar(1)"))
            Case "text", "ntext"
                Return "nvarchar(max)"
            Case "binary", "varbinary"
                Dim m = Regex.Match(decl, "\((\d+)\)")
                Return If(m.Success AndAlso CLng(m.Groups(1).Value) <= 8000, "varbinary(" & m.Groups(1).Value & ")", If(m.Success, "varbinary(max)", "varbinary(1)"))
            Case "image"
                Return "varbinary(max)"
        End Select
        Return Nothing
    End Function

    ''' <summary>The type of a computed column, from its values.</summary>
    Private Shared Function InferType(rows As List(Of Object()), i As Integer) As String
        Dim ints = 0, reals = 0, texts = 0, blanks = 0, blobs = 0, dates = 0, maxLen = 1
        Dim big = False
        For Each r In rows
            Dim v = r(i)
            If TypeOf v Is Long Then
                ints += 1
                If CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue Then big = True
            ElseIf TypeOf v Is Double Then
                reals += 1
            ElseIf TypeOf v Is String Then
                texts += 1
                If CStr(v).Trim() = "" Then blanks += 1
                Dim d As DateTime
                If Regex.IsMatch(CStr(v), "^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d(\.\d{3})?$") AndAlso TryParseDate(CStr(v), d) Then dates += 1
                maxLen = Math.Max(maxLen, CStr(v).Length)
            ElseIf TypeOf v Is Byte() Then
                blobs += 1
            End If
        Next
        If blobs > 0 Then Return "varbinary(max)"
        If texts > 0 AndAlso dates = texts AndAlso ints + reals = 0 Then Return "datetime"
        ' numbers outrank text (ISNULL(number, '')): blank text is then the number 0
        If texts > 0 AndAlso blanks = texts AndAlso ints + reals > 0 Then texts = 0
        If texts > 0 Then Return If(maxLen <= 4000, "nvarchar(" & maxLen & ")", "nvarchar(max)")
        If reals > 0 Then Return "float"
        Return If(big, "bigint", "int")
    End Function
#End Region

#Region "Errors"
    ''' <summary>An exception as SQL Server would report it (number and text).</summary>
    Public Shared Function ErrorOf(ex As Exception) As TsqlError
        Dim m As Match
        If TypeOf ex Is TsqlError Then
            m = Regex.Match(ex.Message, "^#(\d+)#(.*)$", RegexOptions.Singleline)
            Return If(m.Success, New TsqlError(CInt(m.Groups(1).Value), m.Groups(2).Value), DirectCast(ex, TsqlError))
        End If
        Dim sx = TryCast(ex, SqliteException)
        If sx Is Nothing Then Return New TsqlError(50000, ex.Message)
        Dim msg = sx.Message
        m = Regex.Match(msg, "^SQLite Error \d+: '(.*)'\.?$", RegexOptions.Singleline)
        If m.Success Then msg = m.Groups(1).Value
        m = Regex.Match(msg, "^#(\d+)#(.*)$", RegexOptions.Singleline)
        If m.Success Then Return New TsqlError(CInt(m.Groups(1).Value), m.Groups(2).Value)
        If sx.SqliteErrorCode = 5 OrElse sx.SqliteErrorCode = 6 Then Return New TsqlError(1222, "Lock request time out period exceeded.")
        m = Regex.Match(msg, "^no such table: (?:main\.)?(.*)$")
        If m.Success Then Return New TsqlError(208, "Invalid object name '" & m.Groups(1).Value & "'.")
        m = Regex.Match(msg, "^no such column: (.*)$")
        If m.Success Then
            If m.Groups(1).Value.Contains(".") Then Return New TsqlError(4104, "The multi-part identifier """ & m.Groups(1).Value & """ could not be bound.")
            Return New TsqlError(207, "Invalid column name '" & m.Groups(1).Value & "'.")
        End If
        m = Regex.Match(msg, "^ambiguous column name: (.*)$")
        If m.Success Then Return New TsqlError(209, "Ambiguous column name '" & m.Groups(1).Value & "'.")
        m = Regex.Match(msg, "^UNIQUE constraint failed: (\w+)\.")
        ' Every SQLite UNIQUE failure is reported as a primary-key violation, 2627, on a
        ' constraint named PK_ plus the table name. SQL Server names the real constraint and gives
        ' 2601 for a duplicate in a unique index.
        If m.Success Then Return New TsqlError(2627, "Violation of PRIMARY KEY constraint 'PK_" & m.Groups(1).Value & "'. Cannot insert duplicate key in object 'dbo." & m.Groups(1).Value & "'.")
        m = Regex.Match(msg, "^NOT NULL constraint failed: (\w+)\.(\w+)")
        If m.Success Then Return New TsqlError(515, "Cannot insert the value NULL into column '" & m.Groups(2).Value & "', table 'dbo." & m.Groups(1).Value & "'; column does not allow nulls. INSERT fails.")
        m = Regex.Match(msg, "^near ""(.*)"": syntax error")
        If m.Success Then Return New TsqlError(102, "Incorrect syntax near '" & m.Groups(1).Value & "'.")
        If msg.Contains("values were supplied") OrElse msg.Contains("values for") Then Return New TsqlError(213, "Column name or number of supplied values does not match table definition.")
        Return New TsqlError(50000, msg)
    End Function

    Private Shared Function Fail(number As Integer, message As String) As Exception
        Return New TsqlError(number, "#" & number & "#" & message)
    End Function
#End Region

#Region "Functions"
    Public Shared Function IsNull(v As Object) As Boolean
        Return v Is Nothing OrElse TypeOf v Is DBNull
    End Function

    Public Shared Function AsText(v As Object) As String
        ' A float becomes text with round-trip precision, so 1234567.0 gives "1234567". SQL
        ' Server's default float-to-varchar conversion keeps at most six significant digits,
        ' giving 1.23457e+006.
        If TypeOf v Is Double Then Return CDbl(v).ToString("R", Inv)
        If TypeOf v Is Byte() Then Return Encoding.Latin1.GetString(DirectCast(v, Byte()))
        Return Convert.ToString(v, Inv)
    End Function

    Private Shared Function DateOf(v As Object) As DateTime
        Dim d As DateTime
        If TypeOf v Is String AndAlso TryParseDate(CStr(v), d) Then Return d
        If TypeOf v Is Long OrElse TypeOf v Is Double Then Return New DateTime(1900, 1, 1).AddDays(CDbl(v))
        Throw Fail(241, "Conversion failed when converting date and/or time from character string.")
    End Function

    Private Shared Function DateAddOf(part As Object, n As Object, d As Object) As Object
        If IsNull(n) OrElse IsNull(d) Then Return DBNull.Value
        Dim x = DateOf(d)
        Dim k = CInt(Math.Truncate(CDbl(If(TypeOf n Is String, Double.Parse(CStr(n), Inv), n))))
        Select Case CStr(part).ToLowerInvariant()
            Case "year", "yy", "yyyy" : x = x.AddYears(k)
            Case "quarter", "qq", "q" : x = x.AddMonths(3 * k)
            Case "month", "mm", "m" : x = x.AddMonths(k)
            Case "day", "dd", "d", "dayofyear", "dy", "y", "weekday", "dw", "w" : x = x.AddDays(k)
            Case "week", "wk", "ww" : x = x.AddDays(7 * k)
            Case "hour", "hh" : x = x.AddHours(k)
            Case "minute", "mi", "n" : x = x.AddMinutes(k)
            Case "second", "ss", "s" : x = x.AddSeconds(k)
            Case "millisecond", "ms" : x = x.AddMilliseconds(k)
            Case Else : Throw Fail(155, "'" & CStr(part) & "' is not a recognized dateadd option.")
        End Select
        Return DateText(x)
    End Function

    Private Shared Function DatePartOf(d As Object, part As String) As Object
        If IsNull(d) Then Return DBNull.Value
        Dim x = DateOf(d)
        Return CLng(If(part = "y", x.Year, If(part = "m", x.Month, x.Day)))
    End Function

    Private Shared Function Part(s As Object, n As Object, left As Boolean) As Object
        If IsNull(s) OrElse IsNull(n) Then Return DBNull.Value
        Dim t = AsText(s)
        Dim k = CInt(Math.Min(CDbl(n), t.Length))
        If k < 0 Then Throw Fail(536, "Invalid length parameter passed to the " & If(left, "left", "right") & " function.")
        Return If(left, t.Substring(0, k), t.Substring(t.Length - k))
    End Function

    Private Shared Function FormatOf(v As Object, fmt As Object) As Object
        If IsNull(v) OrElse IsNull(fmt) Then Return DBNull.Value
        If TypeOf v Is String Then Return DateOf(v).ToString(CStr(fmt), Inv)
        Return CDbl(v).ToString(CStr(fmt), Inv)
    End Function

    Private Shared Function HashOf(alg As Object, v As Object, unicode As Boolean) As Object
        If IsNull(v) Then Return DBNull.Value
        Dim data = If(TypeOf v Is Byte(), DirectCast(v, Byte()), If(unicode, Encoding.Unicode, Encoding.Latin1).GetBytes(AsText(v)))
        Select Case CStr(alg).ToUpperInvariant()
            Case "MD5" : Return MD5.HashData(data)
            Case "SHA1" : Return SHA1.HashData(data)
            Case "SHA2_256" : Return SHA256.HashData(data)
            Case "SHA2_512" : Return SHA512.HashData(data)
        End Select
        ' Only MD5, SHA1, SHA2_256 and SHA2_512 are hashed here, and any other name gives NULL.
        ' SQL Server's HASHBYTES also hashes with MD2, MD4 and SHA.
        Return DBNull.Value
    End Function

    Private Shared Function RoundOf(v As Object, n As Object) As Object
        If IsNull(v) OrElse IsNull(n) Then Return DBNull.Value
        Dim k = CInt(n)
        If TypeOf v Is Long AndAlso k >= 0 Then Return v
        Dim d = CDec(If(TypeOf v Is String, Double.Parse(CStr(v), Inv), v))
        ' ROUND of a non-integer value always returns a Double here, so ROUND(2.675, 2) comes back
        ' as the float 2.68. SQL Server returns the input's own type, an exact decimal for a
        ' decimal argument.
        If k >= 0 Then Return CDbl(Math.Round(d, Math.Min(k, 28), MidpointRounding.AwayFromZero))
        Dim f = CDec(Math.Pow(10, -k))
        Dim r = Math.Round(d / f, MidpointRounding.AwayFromZero) * f
        Return If(TypeOf v Is Long, CObj(CLng(r)), CObj(CDbl(r)))
    End Function

    ''' <summary>A value stored into a column of the given T-SQL type, converted as SQL Server converts it (or refused with its error).</summary>
    Public Shared Function ConvertTo(v As Object, type As Object) As Object
        If IsNull(v) Then Return DBNull.Value
        Dim t = CStr(type)
        Dim b = BaseType(t)
        Select Case b
            Case "datetime", "smalldatetime", "datetime2", "date"
                Dim d As DateTime
                If TypeOf v Is String AndAlso CStr(v).Trim() = "" Then
                    d = New DateTime(1900, 1, 1)
                Else
                    d = DateOf(v)
                End If
                Return DateText(If(b = "date", d.Date, d))
            Case "int", "bigint", "smallint", "tinyint", "bit"
                Dim x As Long
                If TypeOf v Is Long Then
                    x = CLng(v)
                ElseIf TypeOf v Is Double Then
                    x = CLng(Math.Truncate(CDbl(v)))
                Else
                    Dim s = AsText(v).Trim()
                    If s = "" Then
                        x = 0
                    ElseIf b = "bit" AndAlso (s.Equals("true", StringComparison.OrdinalIgnoreCase) OrElse s.Equals("false", StringComparison.OrdinalIgnoreCase)) Then
                        x = If(s.Length = 4, 1, 0)
                    ElseIf Not Long.TryParse(s, NumberStyles.AllowLeadingSign Or NumberStyles.AllowLeadingWhite Or NumberStyles.AllowTrailingWhite, Inv, x) Then
                        Throw Fail(245, "Conversion failed when converting the varchar value '" & s & "' to data type " & b & ".")
                    End If
                End If
                If b = "bit" Then Return If(x <> 0, 1L, 0L)
                Dim max = If(b = "int", Integer.MaxValue, If(b = "smallint", Short.MaxValue, If(b = "tinyint", 255L, Long.MaxValue)))
                Dim min = If(b = "int", Integer.MinValue, If(b = "smallint", Short.MinValue, If(b = "tinyint", 0L, Long.MinValue)))
                If x > max OrElse x < min Then Throw Fail(8115, "Arithmetic overflow error converting expression to data type " & b & ".")
                Return x
            Case "decimal", "numeric", "money", "smallmoney", "float", "real"
                Dim x As Double
                If TypeOf v Is Long OrElse TypeOf v Is Double Then
                    x = CDbl(v)
                Else
                    Dim s = AsText(v).Trim()
                    ' text to money ignores commas wherever they stand: '100,200,300' is 100200300
                    If b = "money" OrElse b = "smallmoney" Then s = s.Replace(",", "")
                    If s = "" AndAlso (b = "money" OrElse b = "smallmoney" OrElse b = "float" OrElse b = "real") Then
                        x = 0
                    ElseIf Not Double.TryParse(s, NumberStyles.Float, Inv, x) Then
                        Throw Fail(8114, "Error converting data type varchar to " & If(b = "decimal", "numeric", b) & ".")
                    End If
                End If
                ' real is returned as a full double. SQL Server stores real in four bytes and so
                ' rounds it to about seven significant digits.
                If b = "float" OrElse b = "real" Then Return x
                Dim scale = 4
                If b = "decimal" OrElse b = "numeric" Then
                    Dim m = Regex.Match(t, "\((\d+)(?:,(\d+))?\)")
                    scale = If(m.Success AndAlso m.Groups(2).Success, CInt(m.Groups(2).Value), 0)
                    Dim prec = If(m.Success, CInt(m.Groups(1).Value), 18)
                    If Math.Abs(x) >= Math.Pow(10, prec - scale) Then Throw Fail(8115, "Arithmetic overflow error converting numeric to data type numeric.")
                End If
                Dim r = Math.Round(CDec(x), scale, MidpointRounding.AwayFromZero)
                ' decimal, numeric and money values are stored as Long when whole and otherwise as
                ' Double. Digits beyond about 15 significant places are therefore not exact,
                ' unlike SQL Server's exact decimal storage.
                If r = Math.Truncate(r) AndAlso Math.Abs(r) < 1000000000000000000D Then Return CLng(r)
                Return CDbl(r)
            Case "char", "nchar", "varchar", "nvarchar"
                ' binary (HASHBYTES) kept as bytes: it still compares equal with HASHBYTES and reads back as text
                If TypeOf v Is Byte() Then Return v
                Dim s = AsText(v)
                Dim m = Regex.Match(t, "\((\d+)\)")
                Dim n = If(m.Success, CInt(m.Groups(1).Value), 1)
                If s.Length > n Then
                    If s.Substring(n).Trim(" "c) <> "" Then Throw Fail(8152, "String or binary data would be truncated.")
                    s = s.Substring(0, n)
                End If
                If b = "char" OrElse b = "nchar" Then s = s.PadRight(n)
                Return s
        End Select
        Return v
    End Function
#End Region
End Class
