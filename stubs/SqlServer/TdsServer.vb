' Stand-in for SQL Server (stubs/SqlServer): a TDS 7.4 listener on 127.0.0.1 for the managed
' System.Data.SqlClient of Mono. It answers PRELOGIN (encryption not supported, so no TLS), LOGIN7,
' SQL batches and RPC calls (sp_executesql with parameters, or a stored procedure by name), and sends
' back result sets, row counts and errors (SqlException). The SQL itself runs in SqlEngine on SQLite.

''' <summary>
''' The server. Tests start it in-process: <c>Dim s As New TdsServer(14331, "BraleLio/sql/schema.sql") : s.Start()</c>, later <c>s.Stop()</c>.
''' </summary>
Public Class TdsServer
    Public ReadOnly Engine As SqlEngine
    Private ReadOnly listener As TcpListener
    Private ReadOnly clients As New List(Of TcpClient)
    Private running As Boolean
    Private Const PacketSize As Integer = 4096
    ' With SQLSERVER_LOG set to a file name, every request and error is appended to that file.
    Private Shared ReadOnly LogFile As String = Environment.GetEnvironmentVariable("SQLSERVER_LOG")

    Public Sub New(port As Integer, schemaFile As String, Optional dbFile As String = "")
        Engine = New SqlEngine(dbFile, schemaFile)
        listener = New TcpListener(IPAddress.Loopback, port)
    End Sub

    ''' <summary>The port listened on (the one given, or the free one chosen when 0 was given).</summary>
    Public ReadOnly Property Port As Integer
        Get
            Return CType(listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Public Sub Start()
        listener.Start()
        running = True
        Dim t As New Thread(AddressOf AcceptLoop) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Sub [Stop]()
        running = False
        listener.Stop()
        SyncLock clients
            For Each c In clients
                c.Close()
            Next
            clients.Clear()
        End SyncLock
    End Sub

    Private Sub AcceptLoop()
        While running
            Try
                Dim c = listener.AcceptTcpClient()
                SyncLock clients
                    clients.Add(c)
                End SyncLock
                Dim t As New Thread(Sub() Serve(c)) With {.IsBackground = True}
                t.Start()
            Catch ex As Exception
                If Not running Then Exit While
            End Try
        End While
    End Sub

    Private Sub Serve(c As TcpClient)
        Dim session As New SqlSession
        Try
            Dim s = c.GetStream()
            Do
                Dim type As Byte
                Dim data = ReadMessage(s, type)
                If data Is Nothing Then Exit Do
                Dim w As New TdsWriter
                Select Case type
                    Case &H12 : PreLogin(w)
                    Case &H10 : Login(w, data)
                    Case &H1 : Batch(w, data, session)
                    Case &H3 : Rpc(w, data, session)
                    Case &H6 : w.Done(&HFD, &H20, 0, 0)     ' attention: the request was already answered
                    Case Else : w.Done(&HFD, 0, 0, 0)
                End Select
                Send(s, w.ToArray)
            Loop
        Catch ex As Exception
            ' connection dropped
        Finally
            c.Close()
            SyncLock clients
                clients.Remove(c)
            End SyncLock
        End Try
    End Sub

    ' One message: the payloads of its packets up to the one marked end-of-message.
    Private Shared Function ReadMessage(s As Stream, ByRef type As Byte) As Byte()
        Dim msg As New MemoryStream
        Do
            Dim h = ReadExact(s, 8)
            If h Is Nothing Then Return Nothing
            type = h(0)
            Dim len = (CInt(h(2)) << 8) Or h(3)
            Dim body = ReadExact(s, len - 8)
            If body Is Nothing Then Return Nothing
            msg.Write(body, 0, body.Length)
            If (h(1) And 1) = 1 Then Return msg.ToArray
        Loop
    End Function

    Private Shared Function ReadExact(s As Stream, n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Dim got = 0
        While got < n
            Dim k = s.Read(b, got, n - got)
            If k <= 0 Then Return Nothing
            got += k
        End While
        Return b
    End Function

    Private Shared Sub Send(s As Stream, data As Byte())
        Dim off = 0, id = 1
        Do
            Dim n = Math.Min(PacketSize - 8, data.Length - off)
            Dim last = off + n >= data.Length
            Dim h As Byte() = {4, CByte(If(last, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And 255), 0, 0, CByte(id And 255), 0}
            s.Write(h, 0, 8)
            s.Write(data, off, n)
            off += n : id += 1
            If last Then Exit Do
        Loop
        s.Flush()
    End Sub

    Private Shared Sub PreLogin(w As TdsWriter)
        ' options VERSION, ENCRYPTION (2 = not supported), INSTOPT, MARS; 4 headers of 5 bytes + terminator = 21
        Dim opts As Byte()() = {New Byte() {11, 0, 8, 52, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0}}
        Dim tokens As Byte() = {0, 1, 2, 4}
        Dim off = 21
        For k = 0 To 3
            w.B(tokens(k)) : w.B(CByte(off >> 8)) : w.B(CByte(off And 255)) : w.B(0) : w.B(CByte(opts(k).Length))
            off += opts(k).Length
        Next
        w.B(&HFF)
        For Each o In opts
            w.Bytes(o)
        Next
    End Sub

    ''' <summary>
    ''' Any login is accepted. The user name and password in LOGIN7 are never read, and the
    ''' requested database is echoed back without checking that it exists. SQL Server instead
    ''' rejects bad credentials or an unknown database with an error.
    ''' </summary>
    Private Shared Sub Login(w As TdsWriter, data As Byte())
        Dim dbOff = BitConverter.ToUInt16(data, 68), dbLen = BitConverter.ToUInt16(data, 70)
        Dim db = If(dbLen > 0, Encoding.Unicode.GetString(data, dbOff, dbLen * 2), "master")
        w.EnvChange(1, db, "master")
        ' collation Latin1 CI_AS: the client sends it back with string parameters
        w.B(&HE3) : w.U16(8) : w.B(7) : w.B(5) : w.Bytes({9, 4, &HD0, 0, &H34}) : w.B(0)
        Dim prog = "Microsoft SQL Server"
        w.B(&HAD) : w.U16(CUShort(1 + 4 + 1 + prog.Length * 2 + 4)) : w.B(1) : w.Bytes({&H74, 0, 0, 4})
        w.BVarChar(prog) : w.Bytes({11, 0, 8, 52})
        ' The packet size announced is always 4096, whatever size the client asked for in LOGIN7,
        ' whereas SQL Server grants the size the client requests when it is within range.
        w.EnvChange(4, PacketSize.ToString, PacketSize.ToString)
        w.Done(&HFD, 0, 0, 0)
    End Sub

    Private Sub Batch(w As TdsWriter, data As Byte(), session As SqlSession)
        Dim skip = BitConverter.ToInt32(data, 0)   ' ALL_HEADERS
        Dim sql = Encoding.Unicode.GetString(data, skip, data.Length - skip)
        Answer(w, False, sql, Function() Engine.Execute(sql, Nothing, session))
    End Sub

    Private Sub Rpc(w As TdsWriter, data As Byte(), session As SqlSession)
        Dim r As New TdsReader(data)
        r.Pos = BitConverter.ToInt32(data, 0)
        Dim nameLen = r.U16
        ' Of the procedure IDs SqlClient can send in place of a name, only 10 (sp_executesql) is
        ' known here and any other becomes "?". SQL Server runs each of its special procedures,
        ' such as sp_prepare, by ID.
        Dim name = If(nameLen = &HFFFF, If(r.U16 = 10, "sp_executesql", "?"), r.Str(nameLen))
        r.U16()   ' option flags
        Dim args As New List(Of KeyValuePair(Of String, Object))
        While r.Pos < data.Length AndAlso data(r.Pos) <> &HFF AndAlso data(r.Pos) <> &H80
            Dim pn = r.Str(r.U8)
            ' The status byte is dropped, so a parameter marked for output is handled like an
            ' input one and no RETURNVALUE token is ever sent back. SQL Server returns output
            ' parameter values after the procedure runs.
            r.U8()   ' status
            args.Add(New KeyValuePair(Of String, Object)(pn, r.Value))
        End While
        If name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            Dim vars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For Each a In args.Skip(2)
                vars(a.Key) = a.Value
            Next
            Answer(w, True, CStr(args(0).Value), Function() Engine.Execute(CStr(args(0).Value), vars, session))
        Else
            Answer(w, True, "RPC " & name, Function() Engine.CallProc(name, args.ToDictionary(Function(a) a.Key, Function(a) a.Value, StringComparer.OrdinalIgnoreCase), session))
        End If
    End Sub

    ' Writes the results (DONE after each, marked "more" but the last), or the error as ERROR + DONE with the error flag.
    Private Shared Sub Answer(w As TdsWriter, isRpc As Boolean, request As String, run As Func(Of List(Of SqlResult)))
        Dim doneToken As Byte = If(isRpc, &HFF, &HFD)
        Dim results As List(Of SqlResult)
        Try
            Log(request)
            results = run()
        Catch ex As Exception
            Log("  ERROR " & ex.Message)
            Dim e = TryCast(ex, SqlError)
            w.ErrorToken(If(e Is Nothing, 50000, e.Number), ex.Message)
            w.Done(If(isRpc, &HFE, &HFD), 2, 0, 0)
            Return
        End Try
        For k = 0 To results.Count - 1
            Dim res = results(k)
            If res.Columns IsNot Nothing Then w.Rows(res)
            Dim more = isRpc OrElse k < results.Count - 1
            w.Done(doneToken, If(more, 1, 0) Or &H10, res.CurCmd, res.Count)
        Next
        If isRpc Then
            ' The return status is always 0 here, whereas SQL Server sends the value the procedure
            ' actually returned.
            w.B(&H79) : w.I32(0)   ' RETURNSTATUS
            w.Done(&HFE, 0, 0, 0)
        ElseIf results.Count = 0 Then
            w.Done(&HFD, 0, 0, 0)
        End If
    End Sub

    Private Shared Sub Log(text As String)
        If String.IsNullOrEmpty(LogFile) Then Return
        SyncLock LogFile
            File.AppendAllText(LogFile, text & vbLf)
        End SyncLock
    End Sub
End Class

''' <summary>Builds the token stream of a response.</summary>
Friend Class TdsWriter
    Private ReadOnly m As New MemoryStream
    Private Shared ReadOnly Day0 As New Date(1900, 1, 1)

    Public Function ToArray() As Byte()
        Return m.ToArray
    End Function
    Public Sub B(v As Byte)
        m.WriteByte(v)
    End Sub
    Public Sub Bytes(v As Byte())
        m.Write(v, 0, v.Length)
    End Sub
    Public Sub U16(v As Integer)
        Bytes(BitConverter.GetBytes(CUShort(v)))
    End Sub
    Public Sub I32(v As Integer)
        Bytes(BitConverter.GetBytes(v))
    End Sub
    Public Sub I64(v As Long)
        Bytes(BitConverter.GetBytes(v))
    End Sub
    Public Sub BVarChar(s As String)
        B(CByte(s.Length)) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    Public Sub EnvChange(type As Byte, newValue As String, oldValue As String)
        B(&HE3) : U16(3 + 2 * (newValue.Length + oldValue.Length)) : B(type) : BVarChar(newValue) : BVarChar(oldValue)
    End Sub

    Public Sub Done(token As Byte, status As Integer, curCmd As Integer, count As Long)
        B(token) : U16(status) : U16(curCmd) : I64(count)
    End Sub

    Public Sub ErrorToken(number As Integer, message As String)
        If message.Length > 4000 Then message = message.Substring(0, 4000)
        Dim server = "SqlServer"
        B(&HAA) : U16(4 + 1 + 1 + 2 + message.Length * 2 + 1 + server.Length * 2 + 1 + 4)
        I32(number) : B(1) : B(16)
        U16(message.Length) : Bytes(Encoding.Unicode.GetBytes(message))
        BVarChar(server) : B(0) : I32(1)
    End Sub

    ' COLMETADATA and one ROW per row.
    Public Sub Rows(res As SqlResult)
        Dim plp = res.Columns.Select(Function(c, k) c.Kind = "nvarchar" AndAlso res.Rows.Any(Function(r) TypeOf r(k) Is String AndAlso CStr(r(k)).Length > 4000)).ToArray
        B(&H81) : U16(res.Columns.Count)
        For k = 0 To res.Columns.Count - 1
            Dim c = res.Columns(k)
            I32(0) : U16(1)   ' user type, flags: nullable
            Select Case c.Kind
                Case "int" : B(&H26) : B(4)
                Case "bigint" : B(&H26) : B(8)
                Case "bit" : B(&H68) : B(1)
                Case "float" : B(&H6D) : B(8)
                Case "decimal" : B(&H6A) : B(17) : B(38) : B(CByte(c.Scale))
                Case "datetime" : B(&H6F) : B(8)
                Case Else : B(&HE7) : U16(If(plp(k), &HFFFF, 8000)) : Bytes({9, 4, &HD0, 0, &H34})
            End Select
            Dim name = If(c.Name.Length > 128, c.Name.Substring(0, 128), c.Name)
            BVarChar(name)
        Next
        For Each row In res.Rows
            B(&HD1)
            For k = 0 To res.Columns.Count - 1
                Value(res.Columns(k), row(k), plp(k))
            Next
        Next
    End Sub

    Private Sub Value(c As SqlColumn, v As Object, plp As Boolean)
        Dim isNull = v Is Nothing OrElse IsDBNull(v)
        Select Case c.Kind
            Case "int", "bigint", "bit", "float", "decimal", "datetime"
                If isNull Then B(0) : Return
        End Select
        Select Case c.Kind
            Case "int" : B(4) : I32(CInt(v))
            Case "bigint" : B(8) : I64(CLng(v))
            Case "bit" : B(1) : B(CByte(If(CBool(v), 1, 0)))
            Case "float" : B(8) : Bytes(BitConverter.GetBytes(CDbl(v)))
            Case "decimal"
                Dim d = CDec(v)
                Dim bits = Decimal.GetBits(Decimal.Truncate(Math.Abs(d) * CDec(Math.Pow(10, c.Scale))))
                B(17) : B(CByte(If(d < 0, 0, 1))) : I32(bits(0)) : I32(bits(1)) : I32(bits(2)) : I32(0)
            Case "datetime"
                Dim d = CDate(v)
                Dim days = CInt(Math.Floor((d.Date - Day0).TotalDays))
                Dim ticks = CLng(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3))
                If ticks >= 25920000 Then days += 1 : ticks = 0
                B(8) : I32(days) : I32(CInt(ticks))
            Case Else
                Dim raw = If(isNull, Nothing, Encoding.Unicode.GetBytes(CStr(v)))
                If plp Then
                    If isNull Then I64(-1) : Return
                    I64(raw.Length)
                    If raw.Length > 0 Then I32(raw.Length) : Bytes(raw)
                    I32(0)
                ElseIf isNull Then
                    U16(&HFFFF)
                Else
                    U16(raw.Length) : Bytes(raw)
                End If
        End Select
    End Sub
End Class

''' <summary>Reads RPC parameters: TYPE_INFO and value of the types SqlClient sends.</summary>
Friend Class TdsReader
    Private ReadOnly d As Byte()
    Public Pos As Integer
    Public Sub New(data As Byte())
        d = data
    End Sub
    Public Function U8() As Integer
        Pos += 1 : Return d(Pos - 1)
    End Function
    Public Function U16() As Integer
        Pos += 2 : Return BitConverter.ToUInt16(d, Pos - 2)
    End Function
    Public Function I32() As Integer
        Pos += 4 : Return BitConverter.ToInt32(d, Pos - 4)
    End Function
    Public Function Take(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Array.Copy(d, Pos, b, 0, n)
        Pos += n
        Return b
    End Function
    Public Function Str(chars As Integer) As String
        Return Encoding.Unicode.GetString(Take(chars * 2))
    End Function

    Public Function Value() As Object
        Dim t = U8()
        Select Case t
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24   ' INTN, BITN, FLTN, MONEYN, DATETIMN, GUID
                U8()
                Dim n = U8()
                Return If(n = 0, DBNull.Value, Fixed(t, Take(n)))
            Case &H30, &H32, &H34, &H38, &H7F, &H3B, &H3E, &H3D, &H3C   ' fixed-length types
                Dim size = New Dictionary(Of Integer, Integer) From {{&H30, 1}, {&H32, 1}, {&H34, 2}, {&H38, 4}, {&H7F, 8}, {&H3B, 4}, {&H3E, 8}, {&H3D, 8}, {&H3C, 8}}(t)
                Dim map = New Dictionary(Of Integer, Integer) From {{&H30, &H26}, {&H32, &H68}, {&H34, &H26}, {&H38, &H26}, {&H7F, &H26}, {&H3B, &H6D}, {&H3E, &H6D}, {&H3D, &H6F}, {&H3C, &H6E}}
                Return Fixed(map(t), Take(size))
            Case &H6A, &H6C   ' DECIMALN, NUMERICN
                U8() : U8()
                Dim scale = U8(), n = U8()
                If n = 0 Then Return DBNull.Value
                Dim sign = U8()
                Dim mag = Take(n - 1)
                Dim m(15) As Byte
                Array.Copy(mag, m, Math.Min(16, mag.Length))
                Return New Decimal(BitConverter.ToInt32(m, 0), BitConverter.ToInt32(m, 4), BitConverter.ToInt32(m, 8), sign = 0, CByte(scale))
            Case &H28   ' DATEN
                Dim n = U8()
                Return If(n = 0, DBNull.Value, CObj(New Date(1, 1, 1).AddDays(Days3(Take(3)))))
            Case &H29, &H2A, &H2B   ' TIMEN, DATETIME2N, DATETIMEOFFSETN
                Dim scale = U8(), n = U8()
                If n = 0 Then Return DBNull.Value
                Dim b = Take(n)
                Dim tl = If(scale <= 2, 3, If(scale <= 4, 4, 5))
                Dim tb(7) As Byte
                Array.Copy(b, tb, tl)
                Dim time = TimeSpan.FromTicks(CLng(BitConverter.ToInt64(tb, 0) * Math.Pow(10, 7 - scale)))
                If t = &H29 Then Return time
                Return New Date(1, 1, 1).AddDays(Days3(b.Skip(tl).Take(3).ToArray)).Add(time)
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD   ' N/VARCHAR, N/CHAR, VARBINARY, BINARY
                Dim max = U16()
                If t <> &HA5 AndAlso t <> &HAD Then Take(5)
                Dim b As Byte()
                If max = &HFFFF Then
                    b = Plp()
                Else
                    Dim n = U16()
                    b = If(n = &HFFFF, Nothing, Take(n))
                End If
                Return Decode(t, b)
            Case &H63, &H23, &H22   ' NTEXT, TEXT, IMAGE
                I32()
                If t <> &H22 Then Take(5)
                Dim n = I32()
                Return Decode(t, If(n = -1, Nothing, Take(n)))
        End Select
        Throw New SqlError("Unsupported parameter type 0x" & t.ToString("X2"))
    End Function

    Private Shared Function Days3(b As Byte()) As Integer
        Return b(0) Or (CInt(b(1)) << 8) Or (CInt(b(2)) << 16)
    End Function

    Private Function Plp() As Byte()
        Dim total = BitConverter.ToUInt64(d, Pos)
        Pos += 8
        If total = ULong.MaxValue Then Return Nothing
        Dim m As New MemoryStream
        Do
            Dim n = I32()
            If n = 0 Then Exit Do
            m.Write(Take(n), 0, n)
        Loop
        Return m.ToArray
    End Function

    Private Shared Function Decode(t As Integer, b As Byte()) As Object
        If b Is Nothing Then Return DBNull.Value
        Select Case t
            Case &HE7, &HEF, &H63 : Return Encoding.Unicode.GetString(b)
            Case &HA7, &HAF, &H23 : Return Encoding.GetEncoding(1252).GetString(b)
            Case Else : Return b
        End Select
    End Function

    Private Shared Function Fixed(t As Integer, b As Byte()) As Object
        Select Case t
            Case &H26
                Select Case b.Length
                    Case 1 : Return CInt(b(0))
                    Case 2 : Return CInt(BitConverter.ToInt16(b, 0))
                    Case 4 : Return BitConverter.ToInt32(b, 0)
                    Case Else : Return BitConverter.ToInt64(b, 0)
                End Select
            Case &H68 : Return b(0) <> 0
            Case &H6D : Return If(b.Length = 4, CDbl(BitConverter.ToSingle(b, 0)), BitConverter.ToDouble(b, 0))
            Case &H6E
                If b.Length = 4 Then Return BitConverter.ToInt32(b, 0) / 10000D
                Return ((CLng(BitConverter.ToInt32(b, 0)) << 32) Or BitConverter.ToUInt32(b, 4)) / 10000D
            Case &H6F
                If b.Length = 4 Then Return New Date(1900, 1, 1).AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
                Return New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) / 0.3))
            Case Else : Return New Guid(b)
        End Select
    End Function
End Class
