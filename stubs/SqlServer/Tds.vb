' Stand-in for SQL Server: the TDS 7.4 conversation with one client (what Mono's System.Data.SqlClient sends).
Imports System.IO
Imports System.Net.Sockets
Imports System.Numerics
Imports System.Text
Imports System.Threading

Friend Class ByteReader
    Private ReadOnly Data As Byte()
    Public Pos As Integer

    Public Sub New(data As Byte())
        Me.Data = data
    End Sub

    Public ReadOnly Property AtEnd As Boolean
        Get
            Return Pos >= Data.Length
        End Get
    End Property

    Public Function Peek() As Byte
        Return Data(Pos)
    End Function

    Public Function Bytes(n As Integer) As Byte()
        Dim r = New Byte(n - 1) {}
        Array.Copy(Data, Pos, r, 0, n)
        Pos += n
        Return r
    End Function

    Public Function U8() As Byte
        Pos += 1
        Return Data(Pos - 1)
    End Function

    Public Function U16() As Integer
        Pos += 2
        Return BitConverter.ToUInt16(Data, Pos - 2)
    End Function

    Public Function I32() As Integer
        Pos += 4
        Return BitConverter.ToInt32(Data, Pos - 4)
    End Function

    Public Function I64() As Long
        Pos += 8
        Return BitConverter.ToInt64(Data, Pos - 8)
    End Function

    Public Function Chars(n As Integer) As String
        Return Encoding.Unicode.GetString(Bytes(n * 2))
    End Function

    ''' <summary>Skips ALL_HEADERS at the start of a batch, RPC or transaction request.</summary>
    Public Sub SkipAllHeaders()
        Pos = BitConverter.ToInt32(Data, 0)
    End Sub
End Class

Friend Class TokenWriter
    Public ReadOnly Buf As New MemoryStream

    Public Sub U8(v As Integer)
        Buf.WriteByte(CByte(v And &HFF))
    End Sub

    Public Sub U16(v As Integer)
        Bytes(BitConverter.GetBytes(CUShort(v And &HFFFF)))
    End Sub

    Public Sub I32(v As Integer)
        Bytes(BitConverter.GetBytes(v))
    End Sub

    Public Sub I64(v As Long)
        Bytes(BitConverter.GetBytes(v))
    End Sub

    Public Sub Bytes(b As Byte())
        Buf.Write(b, 0, b.Length)
    End Sub

    Public Sub BVarChar(s As String)
        U8(s.Length)
        Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    Public Sub Done(token As Integer, status As Integer, cmd As Integer, count As Long)
        U8(token)
        U16(status)
        U16(cmd)
        I64(count)
    End Sub
End Class

Friend Class TdsConnection
    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private Shared TranCounter As Long
    Private ReadOnly Net As NetworkStream
    Private ReadOnly DbPath As String
    Private PacketSize As Integer = 4096
    Private Sess As Session
    Private TranId As Long

    Public Sub New(sock As Socket, dbPath As String)
        Net = New NetworkStream(sock, True)
        Me.DbPath = dbPath
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type As Integer, reset As Boolean
                Dim data = ReadMessage(type, reset)
                If data Is Nothing Then Exit Do
                If reset AndAlso Sess IsNot Nothing Then Sess.Reset()
                Select Case type
                    Case &H12 : Prelogin()
                    Case &H10 : Login(data)
                    Case &H1 : Batch(data)
                    Case &H3 : Rpc(data)
                    Case &HE : TransactionRequest(data)
                    Case &H6
                        Dim w As New TokenWriter
                        w.Done(&HFD, &H20, 0, 0)
                        Send(w)
                    ' Message types that SQL Server does handle, such as bulk load data (0x07) and
                    ' SSPI (0x11), get error 50000 here instead of being processed.
                    Case Else
                        Dim w As New TokenWriter
                        WriteError(w, New TsqlError(50000, "TDS message type " & type & " is not supported by the SQL Server stand-in."))
                        w.Done(&HFD, 2, 0, 0)
                        Send(w)
                End Select
            Loop
        Catch ex As IOException
        Catch ex As SocketException
        Catch ex As ObjectDisposedException
        Finally
            If Sess IsNot Nothing Then Sess.Dispose()
            Net.Dispose()
        End Try
    End Sub

#Region "Packets"
    Private Function ReadFull(buf As Byte(), n As Integer) As Boolean
        Dim got = 0
        While got < n
            Dim k = Net.Read(buf, got, n - got)
            If k <= 0 Then Return False
            got += k
        End While
        Return True
    End Function

    ''' <summary>One whole message (its packets put together); Nothing when the client has gone.</summary>
    Private Function ReadMessage(ByRef type As Integer, ByRef reset As Boolean) As Byte()
        Dim ms As New MemoryStream
        Dim first = True
        Do
            Dim hdr(7) As Byte
            If Not ReadFull(hdr, 8) Then Return Nothing
            If first Then
                type = hdr(0)
                reset = (hdr(1) And &H18) <> 0
                first = False
            End If
            Dim len = hdr(2) * 256 + hdr(3) - 8
            Dim body(len - 1) As Byte
            If len > 0 AndAlso Not ReadFull(body, len) Then Return Nothing
            ms.Write(body, 0, len)
            If (hdr(1) And 1) <> 0 Then Exit Do
        Loop
        Return ms.ToArray()
    End Function

    Private Sub Send(w As TokenWriter, Optional type As Integer = 4)
        Dim data = w.Buf.ToArray()
        Dim size = PacketSize - 8
        Dim pos = 0
        Dim id = 1
        Do
            Dim n = Math.Min(size, data.Length - pos)
            Dim last = pos + n >= data.Length
            Dim p(n + 7) As Byte
            p(0) = CByte(type)
            p(1) = CByte(If(last, 1, 0))
            p(2) = CByte((n + 8) >> 8)
            p(3) = CByte((n + 8) And &HFF)
            ' Every packet of every connection carries SPID 53 in its header, whereas SQL Server
            ' puts each session's own SPID there.
            p(5) = 53
            p(6) = CByte(id And &HFF)
            Array.Copy(data, pos, p, 8, n)
            Net.Write(p, 0, p.Length)
            pos += n
            id += 1
            If last Then Exit Do
        Loop
        Net.Flush()
    End Sub
#End Region

#Region "Login"
    Private Sub Prelogin()
        ' VERSION, ENCRYPTION = 2 (not supported), INSTOPT, MARS
        Dim w As New TokenWriter
        Dim dataAt = 4 * 5 + 1
        Dim opts = {New Integer() {0, 6}, New Integer() {1, 1}, New Integer() {2, 1}, New Integer() {4, 1}}
        Dim off = dataAt
        For Each o In opts
            w.U8(o(0))
            w.U8(off >> 8)
            w.U8(off And &HFF)
            w.U8(0)
            w.U8(o(1))
            off += o(1)
        Next
        w.U8(&HFF)
        w.Bytes({16, 0, 0, 0, 0, 0})
        w.Bytes({2, 0, 0})
        Send(w)
    End Sub

    ''' <summary>
    ''' The user name and password are never read, so every login succeeds once the SQLite file
    ''' opens, unlike SQL Server, which authenticates. The requested database only names the reply,
    ''' because each connection opens the same file.
    ''' </summary>
    Private Sub Login(data As Byte())
        Dim r As New ByteReader(data)
        Dim requested = BitConverter.ToInt32(data, 8)
        Dim dbAt = BitConverter.ToUInt16(data, 68), dbLen = BitConverter.ToUInt16(data, 70)
        r.Pos = dbAt
        Dim database = If(dbLen > 0, r.Chars(dbLen), "master")
        If requested >= 512 AndAlso requested <= 32767 Then PacketSize = requested
        Dim w As New TokenWriter
        Try
            Sess = New Session(DbPath)
        Catch ex As Exception
            WriteError(w, New TsqlError(4060, "Cannot open database """ & database & """ requested by the login. " & ex.Message))
            w.Done(&HFD, 2, 0, 0)
            Send(w)
            Return
        End Try
        EnvString(w, 1, database, "master")
        EnvString(w, 2, "us_english", "")
        w.U8(&HE3)
        w.U16(3 + Collation.Length)
        w.U8(7)
        w.U8(Collation.Length)
        w.Bytes(Collation)
        w.U8(0)
        EnvString(w, 4, PacketSize.ToString(), "4096")
        Dim prog = "Microsoft SQL Server"
        w.U8(&HAD)
        w.U16(1 + 4 + 1 + prog.Length * 2 + 4)
        w.U8(1)
        ' LOGINACK always reports TDS 7.4 and server version 16, whatever the client asked for,
        ' where SQL Server answers with the negotiated TDS version and its own build.
        w.Bytes({&H74, 0, 0, &H4})
        w.BVarChar(prog)
        w.Bytes({16, 0, 0, 0})
        w.Done(&HFD, 0, 0, 0)
        Send(w)
    End Sub

    Private Sub EnvString(w As TokenWriter, type As Integer, newValue As String, oldValue As String)
        w.U8(&HE3)
        w.U16(1 + 1 + newValue.Length * 2 + 1 + oldValue.Length * 2)
        w.U8(type)
        w.BVarChar(newValue)
        w.BVarChar(oldValue)
    End Sub
#End Region

#Region "Requests"
    Private Sub Batch(data As Byte())
        Dim r As New ByteReader(data)
        r.SkipAllHeaders()
        Dim sql = Encoding.Unicode.GetString(data, r.Pos, data.Length - r.Pos)
        Dim results As New List(Of Outcome)
        Dim err As TsqlError = Nothing
        Try
            Sess.ExecuteBatch(sql, New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase), results)
        Catch ex As Exception
            err = Session.ErrorOf(ex)
        End Try
        Dim w = Respond(results, err, &HFD)
        If err Is Nothing Then w.Done(&HFD, 0, 0, 0)
        Send(w)
    End Sub

    Private Sub Rpc(data As Byte())
        Dim r As New ByteReader(data)
        r.SkipAllHeaders()
        Dim w As TokenWriter = Nothing
        Do
            Dim nameLen = r.U16()
            Dim procId = -1
            Dim procName As String = Nothing
            If nameLen = &HFFFF Then procId = r.U16() Else procName = r.Chars(nameLen)
            r.U16()
            Dim pars As New List(Of KeyValuePair(Of String, Object))
            Dim err As TsqlError = Nothing
            Try
                While Not r.AtEnd AndAlso r.Peek() <> &HFF AndAlso r.Peek() <> &HFE AndAlso r.Peek() <> &H80
                    Dim name = r.Chars(r.U8())
                    ' The status flags are read and dropped, so an output parameter is never sent
                    ' back in a RETURNVALUE token as SQL Server would send it.
                    r.U8()
                    pars.Add(New KeyValuePair(Of String, Object)(If(name = "", Nothing, name), ReadValue(r)))
                End While
            Catch ex As Exception
                err = Session.ErrorOf(ex)
            End Try
            Dim results As New List(Of Outcome)
            If err Is Nothing Then
                Try
                    ' sp_executesql is the only procedure recognised by ID. Other system
                    ' procedures that SQL Server accepts by ID, such as sp_prepare, raise error
                    ' 2812 here. The declaration string in the second argument is skipped, so
                    ' declared types are not applied.
                    If procId = 10 OrElse String.Equals(procName, "sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                        Dim params As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                        For k = 2 To pars.Count - 1
                            params(pars(k).Key) = pars(k).Value
                        Next
                        Sess.ExecuteBatch(CStr(pars(0).Value), params, results)
                    ElseIf procName IsNot Nothing Then
                        Sess.ExecProc(procName, pars, results)
                    Else
                        Throw New TsqlError(2812, "System procedure " & procId & " is not supported by the SQL Server stand-in.")
                    End If
                Catch ex As Exception
                    err = Session.ErrorOf(ex)
                End Try
            End If
            Dim part = Respond(results, err, &HFF)
            If w Is Nothing Then w = part Else w.Bytes(part.Buf.ToArray())
            Dim more = Not r.AtEnd
            If err Is Nothing Then
                ' The return status is always 0, where SQL Server returns the procedure's RETURN
                ' value.
                w.U8(&H79)
                w.I32(0)
                w.Done(&HFE, If(more, 1, 0), 0, 0)
            Else
                w.Done(&HFE, If(more, 3, 2), 0, 0)
            End If
            If Not more Then Exit Do
            r.U8()
        Loop
        Send(w)
    End Sub

    Private Sub TransactionRequest(data As Byte())
        Dim r As New ByteReader(data)
        r.SkipAllHeaders()
        Dim kind = r.U16()
        Dim err As TsqlError = Nothing
        Try
            ' Only begin, commit and rollback are handled. Save points and the other request kinds
            ' that SQL Server supports get error 50000, and the isolation level and transaction
            ' name are ignored.
            Select Case kind
                Case 5 : Sess.Transaction("begin")
                Case 7 : Sess.Transaction("commit")
                Case 8 : Sess.Transaction("rollback")
                Case Else : Throw New TsqlError(50000, "Transaction request " & kind & " is not supported by the SQL Server stand-in.")
            End Select
        Catch ex As Exception
            err = Session.ErrorOf(ex)
        End Try
        Dim w = Respond(New List(Of Outcome), err, &HFD)
        If err Is Nothing Then w.Done(&HFD, 0, 0, 0)
        Send(w)
    End Sub

    ''' <summary>Transaction changes, then each result set or row count, then the error if there was one.</summary>
    Private Function Respond(results As List(Of Outcome), err As TsqlError, doneToken As Integer) As TokenWriter
        Dim w As New TokenWriter
        For Each e In Sess.EnvChanges
            If e = 8 Then TranId = Interlocked.Increment(TranCounter)
            w.U8(&HE3)
            w.U16(11)
            w.U8(e)
            If e = 8 Then
                w.U8(8)
                w.I64(TranId)
                w.U8(0)
            Else
                w.U8(0)
                w.U8(8)
                w.I64(TranId)
            End If
        Next
        Sess.EnvChanges.Clear()
        Try
            Dim body As New TokenWriter
            For Each o In results
                If o.Columns IsNot Nothing Then
                    ColumnMetadata(body, o.Columns)
                    For Each row In o.Rows
                        body.U8(&HD1)
                        For i = 0 To o.Columns.Count - 1
                            WriteValue(body, o.Columns(i).Type, row(i))
                        Next
                    Next
                End If
                body.Done(doneToken, 1 Or If(o.Count >= 0, &H10, 0), o.Cmd, Math.Max(o.Count, 0))
            Next
            w.Bytes(body.Buf.ToArray())
        Catch ex As Exception
            If err Is Nothing Then err = Session.ErrorOf(ex)
        End Try
        If err IsNot Nothing Then
            WriteError(w, err)
            If doneToken = &HFD Then w.Done(&HFD, 2, 0, 0)
        End If
        Return w
    End Function

    Private Sub WriteError(w As TokenWriter, err As TsqlError)
        Dim msg = err.Message
        w.U8(&HAA)
        w.U16(4 + 1 + 1 + 2 + msg.Length * 2 + 1 + 1 + 4)
        w.I32(err.Number)
        w.U8(1)
        w.U8(16)
        w.U16(msg.Length)
        w.Bytes(Encoding.Unicode.GetBytes(msg))
        w.U8(0)
        w.U8(0)
        w.I32(1)
    End Sub
#End Region

#Region "Values"
    ''' <summary>A parameter value (TYPE_INFO then the value) as a .NET value.</summary>
    Private Function ReadValue(r As ByteReader) As Object
        Dim t = r.U8()
        Select Case t
            Case &H1F : Return DBNull.Value
            Case &H30, &H32 : Return CLng(r.U8())
            Case &H34 : Return CLng(BitConverter.ToInt16(r.Bytes(2), 0))
            Case &H38 : Return CLng(r.I32())
            Case &H7F : Return r.I64()
            Case &H3B : Return CDbl(BitConverter.ToSingle(r.Bytes(4), 0))
            Case &H3E : Return BitConverter.ToDouble(r.Bytes(8), 0)
            Case &H3C : Return Money(r, 8)
            Case &H7A : Return Money(r, 4)
            Case &H3D : Return DateTimeOf(r, 8)
            Case &H3A : Return DateTimeOf(r, 4)
            Case &H26, &H68, &H6D, &H6E, &H6F
                r.U8()
                Dim len = r.U8()
                If len = 0 Then Return DBNull.Value
                Select Case t
                    Case &H26, &H68
                        Dim b = r.Bytes(len)
                        Return If(len = 1, CLng(b(0)), If(len = 2, CLng(BitConverter.ToInt16(b, 0)), If(len = 4, CLng(BitConverter.ToInt32(b, 0)), BitConverter.ToInt64(b, 0))))
                    Case &H6D
                        Return If(len = 4, CDbl(BitConverter.ToSingle(r.Bytes(4), 0)), BitConverter.ToDouble(r.Bytes(8), 0))
                    Case &H6E
                        Return Money(r, len)
                    Case Else
                        Return DateTimeOf(r, len)
                End Select
            Case &H6A, &H6C
                r.U8()
                r.U8()
                Dim scale = r.U8()
                Dim len = r.U8()
                If len = 0 Then Return DBNull.Value
                Dim sign = r.U8()
                Dim mag = New BigInteger(r.Bytes(len - 1).Concat({CByte(0)}).ToArray())
                Dim d = CDec(mag) / CDec(Math.Pow(10, scale))
                Return If(sign = 0, -d, d)
            Case &H28
                Dim len = r.U8()
                If len = 0 Then Return DBNull.Value
                Return DateTime.MinValue.AddDays(Days3(r))
            Case &H29, &H2A, &H2B
                Dim scale = r.U8()
                Dim len = r.U8()
                If len = 0 Then Return DBNull.Value
                Dim timeLen = If(scale <= 2, 3, If(scale <= 4, 4, 5))
                Dim tb = r.Bytes(timeLen).Concat(New Byte(7 - timeLen) {}).ToArray()
                Dim ticks = BitConverter.ToInt64(tb, 0) * CLng(Math.Pow(10, 7 - scale))
                If t = &H29 Then Return New TimeSpan(ticks)
                Dim d = DateTime.MinValue.AddDays(Days3(r)).AddTicks(ticks)
                If t = &H2B Then d = d.AddMinutes(BitConverter.ToInt16(r.Bytes(2), 0))
                Return d
            Case &H24
                r.U8()
                Dim len = r.U8()
                If len = 0 Then Return DBNull.Value
                Return New Guid(r.Bytes(16))
            Case &HA5, &HAD, &HA7, &HAF, &HE7, &HEF
                Dim max = r.U16()
                Dim isChar = t = &HA7 OrElse t = &HAF
                Dim isNChar = t = &HE7 OrElse t = &HEF
                If isChar OrElse isNChar Then r.Bytes(5)
                Dim b As Byte()
                If max = &HFFFF Then
                    b = ReadPlp(r)
                Else
                    Dim len = r.U16()
                    b = If(len = &HFFFF, Nothing, r.Bytes(len))
                End If
                If b Is Nothing Then Return DBNull.Value
                If isNChar Then Return Encoding.Unicode.GetString(b)
                ' char and varchar parameters are decoded as Latin-1 and the collation skipped
                ' above is ignored, where SQL Server uses the collation's code page.
                If isChar Then Return Encoding.Latin1.GetString(b)
                Return b
            Case &H22, &H23, &H63
                r.I32()
                If t <> &H22 Then r.Bytes(5)
                Dim len = r.I32()
                If len = -1 Then Return DBNull.Value
                Dim b = r.Bytes(len)
                If t = &H63 Then Return Encoding.Unicode.GetString(b)
                If t = &H23 Then Return Encoding.Latin1.GetString(b)
                Return b
        End Select
        ' Types not listed, such as xml, sql_variant or table-valued parameters, fail here, though
        ' SQL Server accepts them.
        Throw New TsqlError(8016, "The parameter type 0x" & t.ToString("X2") & " is not supported by the SQL Server stand-in.")
    End Function

    Private Shared Function ReadPlp(r As ByteReader) As Byte()
        Dim total = r.I64()
        If total = -1 Then Return Nothing
        Dim ms As New MemoryStream
        Do
            Dim n = r.I32()
            If n = 0 Then Exit Do
            ms.Write(r.Bytes(n), 0, n)
        Loop
        Return ms.ToArray()
    End Function

    Private Shared Function Days3(r As ByteReader) As Integer
        Dim b = r.Bytes(3)
        Return b(0) Or (b(1) << 8) Or (b(2) << 16)
    End Function

    Private Shared Function Money(r As ByteReader, len As Integer) As Decimal
        If len = 4 Then Return CDec(r.I32()) / 10000D
        Dim hi = CLng(r.I32())
        Dim lo = r.I32() And &HFFFFFFFFL
        Return CDec((hi << 32) Or lo) / 10000D
    End Function

    Private Shared Function DateTimeOf(r As ByteReader, len As Integer) As DateTime
        Dim baseDay = New DateTime(1900, 1, 1)
        If len = 4 Then
            Dim days = r.U16()
            Return baseDay.AddDays(days).AddMinutes(r.U16())
        End If
        Dim d = r.I32()
        Dim ticks = CUInt(r.I32() And &HFFFFFFFFL)
        Return baseDay.AddDays(d).AddMilliseconds(Math.Round(ticks * 10 / 3.0))
    End Function

    Private Shared Sub ColumnMetadata(w As TokenWriter, cols As List(Of Column))
        w.U8(&H81)
        w.U16(cols.Count)
        For Each c In cols
            w.I32(0)
            ' Every column gets user type 0 and flags 0x9, which mark it nullable whatever the
            ' column allows, whereas SQL Server sends each column's real flags.
            w.U16(&H9)
            Dim b = BaseType(c.Type)
            Select Case b
                Case "int", "bigint", "smallint", "tinyint"
                    w.U8(&H26)
                    w.U8(IntSize(b))
                Case "bit"
                    w.U8(&H68)
                    w.U8(1)
                Case "decimal"
                    Dim ps = c.Type.Substring(c.Type.IndexOf("("c) + 1).TrimEnd(")"c).Split(","c)
                    w.U8(&H6A)
                    w.U8(17)
                    w.U8(CInt(ps(0)))
                    w.U8(If(ps.Length > 1, CInt(ps(1)), 0))
                Case "money", "smallmoney"
                    w.U8(&H6E)
                    w.U8(If(b = "money", 8, 4))
                Case "float", "real"
                    w.U8(&H6D)
                    w.U8(If(b = "float", 8, 4))
                ' datetime2 is sent as an 8-byte datetime, so precision finer than 1/300 s is
                ' lost, unlike SQL Server, which sends datetime2 with its own type and scale.
                Case "datetime", "smalldatetime", "datetime2"
                    w.U8(&H6F)
                    w.U8(8)
                Case "date"
                    w.U8(&H28)
                Case "varbinary"
                    w.U8(&HA5)
                    w.U16(MaxLen(c.Type, 1))
                ' Any type not listed above, varchar and char included, is sent as nvarchar,
                ' whereas SQL Server keeps varchar columns as varchar.
                Case Else
                    w.U8(&HE7)
                    w.U16(MaxLen(c.Type, 2))
                    w.Bytes(Collation)
            End Select
            w.BVarChar(c.Name)
        Next
    End Sub

    Private Shared Function IntSize(b As String) As Integer
        Return If(b = "bigint", 8, If(b = "smallint", 2, If(b = "tinyint", 1, 4)))
    End Function

    Private Shared Function MaxLen(type As String, unit As Integer) As Integer
        If type.Contains("max") Then Return &HFFFF
        Return CInt(type.Substring(type.IndexOf("("c) + 1).TrimEnd(")"c)) * unit
    End Function

    ''' <summary>One value of a ROW token, converted from what SQLite holds to the column's SQL Server type.</summary>
    Private Shared Sub WriteValue(w As TokenWriter, type As String, v As Object)
        Dim b = BaseType(type)
        Dim isMax = type.Contains("max")
        If Session.IsNull(v) Then
            Select Case b
                Case "varbinary", "nvarchar"
                    If isMax Then w.I64(-1) Else w.U16(&HFFFF)
                Case Else
                    w.U8(0)
            End Select
            Return
        End If
        Select Case b
            Case "int", "bigint", "smallint", "tinyint"
                Dim x = CLng(Session.ConvertTo(v, b))
                Dim size = IntSize(b)
                w.U8(size)
                w.Bytes(BitConverter.GetBytes(x).Take(size).ToArray())
            Case "bit"
                w.U8(1)
                w.U8(CInt(Session.ConvertTo(v, "bit")))
            Case "decimal"
                Dim scale = CInt(type.Substring(type.IndexOf(","c) + 1).TrimEnd(")"c))
                Dim d = Math.Round(DecimalOf(v), scale, MidpointRounding.AwayFromZero)
                Dim unscaled = New BigInteger(Decimal.Truncate(Math.Abs(d) * CDec(Math.Pow(10, scale))))
                Dim mag = unscaled.ToByteArray()
                w.U8(17)
                w.U8(If(d < 0, 0, 1))
                Dim bytes(15) As Byte
                Array.Copy(mag, bytes, Math.Min(16, mag.Length))
                w.Bytes(bytes)
            Case "money", "smallmoney"
                Dim x = CLng(Math.Round(DecimalOf(v) * 10000D, MidpointRounding.AwayFromZero))
                If b = "money" Then
                    w.U8(8)
                    w.I32(CInt(x >> 32))
                    w.I32(BitConverter.ToInt32(BitConverter.GetBytes(x), 0))
                Else
                    w.U8(4)
                    w.I32(CInt(x))
                End If
            Case "float", "real"
                Dim x = CDbl(LongOrDouble(v))
                If b = "float" Then
                    w.U8(8)
                    w.Bytes(BitConverter.GetBytes(x))
                Else
                    w.U8(4)
                    w.Bytes(BitConverter.GetBytes(CSng(x)))
                End If
            Case "datetime", "smalldatetime", "datetime2"
                Dim d As DateTime
                TryParseDate(CStr(Session.ConvertTo(v, "datetime")), d)
                Dim baseDay = New DateTime(1900, 1, 1)
                w.U8(8)
                w.I32(CInt((d.Date - baseDay).TotalDays))
                w.I32(CInt(Math.Round(d.TimeOfDay.TotalMilliseconds * 3 / 10)))
            Case "date"
                Dim d As DateTime
                TryParseDate(CStr(Session.ConvertTo(v, "date")), d)
                Dim days = CInt((d.Date - DateTime.MinValue).TotalDays)
                w.U8(3)
                w.Bytes({CByte(days And &HFF), CByte((days >> 8) And &HFF), CByte((days >> 16) And &HFF)})
            Case Else
                Dim data As Byte()
                If b = "varbinary" Then
                    data = If(TypeOf v Is Byte(), DirectCast(v, Byte()), Encoding.Latin1.GetBytes(Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)))
                Else
                    data = Encoding.Unicode.GetBytes(Session.AsText(v))
                End If
                If isMax Then
                    w.I64(data.Length)
                    If data.Length > 0 Then
                        w.I32(data.Length)
                        w.Bytes(data)
                    End If
                    w.I32(0)
                Else
                    w.U16(data.Length)
                    w.Bytes(data)
                End If
        End Select
    End Sub

    Private Shared Function LongOrDouble(v As Object) As Object
        If TypeOf v Is Long OrElse TypeOf v Is Double Then Return v
        Return Session.ConvertTo(v, "float")
    End Function

    Private Shared Function DecimalOf(v As Object) As Decimal
        Return CDec(LongOrDouble(v))
    End Function
#End Region
End Class
