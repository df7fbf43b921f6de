' Part of the SQL Server stand-in: one client connection, spoken in TDS 7.4 (the subset that
' Mono's managed SqlClient uses), each request run on the connection's SQLite database.
Imports System.Net.Sockets
Imports System.Globalization

Public Class TdsSession
    Private Const PKT_BATCH As Byte = 1, PKT_RPC As Byte = 3, PKT_REPLY As Byte = 4, PKT_ATTENTION As Byte = 6
    Private Const PKT_TRANSACTION As Byte = 14, PKT_LOGIN7 As Byte = 16, PKT_PRELOGIN As Byte = 18
    Private Const DONE_MORE As UShort = 1, DONE_ERROR As UShort = 2, DONE_COUNT As UShort = &H10, DONE_ATTN As UShort = &H20
    Private Shared ReadOnly COLLATION As Byte() = {9, 4, &HD0, 0, &H34}
    Private Shared ReadOnly BASE_DATE As New DateTime(1900, 1, 1)

    Private ReadOnly _client As TcpClient
    Private ReadOnly _stream As NetworkStream
    Private _out As New MemoryStream
    ''' <summary>
    ''' The packet size stays 4096 and is announced in the login reply; the size the client asks for
    ''' in LOGIN7 is never read, whereas SQL Server takes the requested size.
    ''' </summary>
    Private _packetSize As Integer = 4096
    Private _db As SqliteConnection
    ''' <summary>The open transaction's descriptor, 0 when none is open.</summary>
    Private _tranId As Long = 0

    Public Sub New(vclient As TcpClient)
        _client = vclient
        _stream = vclient.GetStream()
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type As Byte, status As Byte
                Dim msg As Byte() = ReadMessage(type, status)
                If msg Is Nothing Then Exit Do
                ' A pooled connection asks to be reset: an open transaction ends.
                If (status And 8) <> 0 Then
                    EndTransaction("ROLLBACK")
                    WriteEnvChange(18, New Byte() {0}, New Byte() {0})
                End If
                Select Case type
                    Case PKT_PRELOGIN : WritePrelogin()
                    Case PKT_LOGIN7 : If Not Login(msg) Then Send() : Exit Do
                    Case PKT_BATCH : Dim at As Integer = SkipHeaders(msg) : Execute(Encoding.Unicode.GetString(msg, at, msg.Length - at), Nothing)
                    Case PKT_RPC : Rpc(msg)
                    Case PKT_TRANSACTION : Transaction(msg)
                    ' This only acknowledges the attention: each request here has run to
                    ' completion before the next message is read, so nothing is cancelled, unlike
                    ' SQL Server, which stops the running request.
                    Case PKT_ATTENTION : WriteDone(DONE_ATTN, 0, 0)
                    Case Else : WriteError(50000, 16, "Unsupported TDS packet type " & type.ToString()) : WriteDone(DONE_ERROR, 0, 0)
                End Select
                Send()
            Loop
        Catch ex As IOException
        Catch ex As ObjectDisposedException
        Finally
            If _db IsNot Nothing Then _db.Dispose()
            _client.Close()
        End Try
    End Sub

#Region "Packets"
    Private Function ReadMessage(ByRef vtype As Byte, ByRef vstatus As Byte) As Byte()
        Dim body As New MemoryStream
        Dim first As Boolean = True
        Do
            Dim head As Byte() = ReadExact(8)
            If head Is Nothing Then Return Nothing
            If first Then vtype = head(0) : vstatus = head(1) : first = False
            Dim len As Integer = (CInt(head(2)) << 8) Or head(3)
            Dim data As Byte() = ReadExact(len - 8)
            If data Is Nothing Then Return Nothing
            body.Write(data, 0, data.Length)
            If (head(1) And 1) <> 0 Then Return body.ToArray()
        Loop
    End Function

    Private Function ReadExact(vcount As Integer) As Byte()
        Dim buf(vcount - 1) As Byte
        Dim got As Integer = 0
        While got < vcount
            Dim n As Integer = _stream.Read(buf, got, vcount - got)
            If n = 0 Then Return Nothing
            got += n
        End While
        Return buf
    End Function

    ''' <summary>Sends what was written as one reply, split into packets of the agreed size.</summary>
    Private Sub Send()
        Dim data As Byte() = _out.ToArray()
        _out = New MemoryStream
        Dim max As Integer = _packetSize - 8
        Dim pos As Integer = 0
        Dim id As Byte = 1
        Do
            Dim n As Integer = Math.Min(max, data.Length - pos)
            Dim last As Boolean = pos + n >= data.Length
            Dim head As Byte() = {PKT_REPLY, CByte(If(last, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And &HFF), 0, 51, id, 0}
            _stream.Write(head, 0, 8)
            _stream.Write(data, pos, n)
            pos += n
            id = CByte((id + 1) And &HFF)
            If last Then Exit Do
        Loop
        _stream.Flush()
    End Sub
#End Region

#Region "Login"
    Private Sub WritePrelogin()
        ' VERSION, ENCRYPTION = not supported, INSTOPT, THREADID, MARS
        Dim opts As Byte()() = {New Byte() {16, 0, 3, &HE8, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0, 0, 0, 0}, New Byte() {0}}
        Dim offset As Integer = opts.Length * 5 + 1
        For i As Integer = 0 To opts.Length - 1
            _out.WriteByte(CByte(i))
            _out.WriteByte(CByte(offset >> 8)) : _out.WriteByte(CByte(offset And &HFF))
            _out.WriteByte(0) : _out.WriteByte(CByte(opts(i).Length))
            offset += opts(i).Length
        Next
        _out.WriteByte(&HFF)
        For Each o As Byte() In opts
            _out.Write(o, 0, o.Length)
        Next
    End Sub

    Private Shared Function LoginString(vmsg As Byte(), vat As Integer) As String
        Dim ib As Integer = BitConverter.ToUInt16(vmsg, vat)
        Dim cch As Integer = BitConverter.ToUInt16(vmsg, vat + 2)
        Return Encoding.Unicode.GetString(vmsg, ib, cch * 2)
    End Function

    Private Function Login(vmsg As Byte()) As Boolean
        Dim user As String = LoginString(vmsg, 40)
        Dim cbSspi As Integer = BitConverter.ToUInt16(vmsg, 80)
        ' An integrated login is let in without reading its security token or exchanging SSPI
        ' messages, whereas SQL Server authenticates the Windows account before it acknowledges
        ' the login.
        Dim windows As Boolean = (vmsg(25) And &H80) <> 0 OrElse cbSspi > 0
        If Not windows Then
            Dim pw As Byte() = New Byte(BitConverter.ToUInt16(vmsg, 46) * 2 - 1) {}
            Dim ib As Integer = BitConverter.ToUInt16(vmsg, 44)
            For i As Integer = 0 To pw.Length - 1
                Dim b As Integer = vmsg(ib + i) Xor &HA5
                pw(i) = CByte(((b << 4) And &HF0) Or (b >> 4))
            Next
            ' Only the login sa with the password given at start is accepted; SQL Server checks
            ' against every login it holds.
            If Not String.Equals(user, "sa", StringComparison.OrdinalIgnoreCase) OrElse Encoding.Unicode.GetString(pw) <> Program.SaPassword Then
                WriteError(18456, 14, "Login failed for user '" & user & "'.")
                WriteDone(DONE_ERROR, 0, 0)
                Return False
            End If
        End If
        Dim asked As String = LoginString(vmsg, 68)
        Dim db As String = Program.FindDatabase(asked)
        If db Is Nothing Then
            WriteError(4060, 11, "Cannot open database """ & asked & """ requested by the login. The login failed.")
            WriteDone(DONE_ERROR, 0, 0)
            Return False
        End If
        _db = Program.OpenDatabase(db)
        Using cmd As New SqliteCommand(
            "CREATE TEMP VIEW INFORMATION_SCHEMA_TABLES AS SELECT @db AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, " &
            "name COLLATE NOCASE AS TABLE_NAME, CASE type WHEN 'table' THEN 'BASE TABLE' ELSE 'VIEW' END AS TABLE_TYPE " &
            "FROM main.sqlite_master WHERE type IN ('table', 'view') AND name NOT LIKE 'sqlite!_%' ESCAPE '!';" &
            "CREATE TEMP VIEW INFORMATION_SCHEMA_COLUMNS AS SELECT @db AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, " &
            "m.name COLLATE NOCASE AS TABLE_NAME, p.name AS COLUMN_NAME, p.cid + 1 AS ORDINAL_POSITION, p.type AS DATA_TYPE " &
            "FROM main.sqlite_master AS m JOIN pragma_table_info(m.name) AS p " &
            "WHERE m.type IN ('table', 'view') AND m.name NOT LIKE 'sqlite!_%' ESCAPE '!' ORDER BY m.name, p.cid", _db)
            cmd.CommandText = cmd.CommandText.Replace("@db", "'" & db.Replace("'", "''") & "'")
            cmd.ExecuteNonQuery()
        End Using
        WriteEnvChange(1, BVarChar(db), BVarChar(String.Empty))
        WriteEnvChange(7, Prefixed(COLLATION), New Byte() {0})
        ' LOGINACK: interface SQL, TDS 7.4, program name and version
        Dim ack As New MemoryStream
        ack.WriteByte(1)
        ack.Write(New Byte() {&H74, 0, 0, 4}, 0, 4)
        Dim prog As Byte() = BVarChar("Microsoft SQL Server")
        ack.Write(prog, 0, prog.Length)
        ack.Write(New Byte() {16, 0, 3, &HE8}, 0, 4)
        WriteToken(&HAD, ack.ToArray())
        WriteEnvChange(4, BVarChar(_packetSize.ToString()), BVarChar(_packetSize.ToString()))
        WriteDone(0, 0, 0)
        Return True
    End Function
#End Region

#Region "Requests"
    Private Shared Function SkipHeaders(vmsg As Byte()) As Integer
        Return CInt(BitConverter.ToUInt32(vmsg, 0))
    End Function

    Private Sub Transaction(vmsg As Byte())
        Dim kind As Integer = BitConverter.ToUInt16(vmsg, SkipHeaders(vmsg))
        Dim old As Byte() = BitConverter.GetBytes(_tranId)
        Try
            Select Case kind
                Case 5
                    Run("BEGIN")
                    _tranId = DateTime.Now.Ticks
                    WriteEnvChange(8, Prefixed(BitConverter.GetBytes(_tranId)), New Byte() {0})
                Case 7
                    Run("COMMIT")
                    _tranId = 0
                    WriteEnvChange(9, New Byte() {0}, Prefixed(old))
                Case 8
                    Run("ROLLBACK")
                    _tranId = 0
                    WriteEnvChange(10, New Byte() {0}, Prefixed(old))
                Case Else
                    Throw New NotSupportedException("Transaction request " & kind.ToString() & " is not supported.")
            End Select
            WriteDone(0, 0, 0)
        Catch ex As Exception
            WriteError(3902, 16, ex.Message)
            WriteDone(DONE_ERROR, 0, 0)
        End Try
    End Sub

    Private Sub EndTransaction(vsql As String)
        If _tranId = 0 Then Return
        Try
            Run(vsql)
        Catch ex As SqliteException
        End Try
        _tranId = 0
    End Sub

    Private Sub Run(vsql As String)
        Using cmd As New SqliteCommand(vsql, _db)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>RPC: sp_executesql with its statement, declarations and typed parameters.</summary>
    Private Sub Rpc(vmsg As Byte())
        Dim r As New ParamReader(vmsg, SkipHeaders(vmsg))
        Dim nameLen As Integer = r.Word()
        Dim proc As String
        If nameLen = &HFFFF Then
            ' Of the numbered system procedures only sp_executesql is recognised, so sp_prepare,
            ' sp_execute and the rest fail with error 2812 below, while SQL Server runs them.
            proc = If(r.Word() = 10, "sp_executesql", "?")
        Else
            proc = r.Chars(nameLen)
        End If
        r.Word() ' option flags
        Dim names As New List(Of String), values As New List(Of Object)
        While r.More
            Dim n As String = r.Chars(r.Byte1())
            r.Byte1() ' status flags
            names.Add(n)
            values.Add(r.Value())
        End While
        If Not String.Equals(proc, "sp_executesql", StringComparison.OrdinalIgnoreCase) OrElse values.Count = 0 Then
            WriteError(2812, 16, "Could not find stored procedure '" & proc & "'.")
            WriteDone(DONE_ERROR, 0, 0)
            Return
        End If
        Dim ps As New List(Of KeyValuePair(Of String, Object))
        ' The second value, the declarations text, is not used, so parameters are bound with the
        ' .NET types they arrived as, not converted to the declared types as SQL Server does.
        For i As Integer = 2 To values.Count - 1
            ps.Add(New KeyValuePair(Of String, Object)(names(i), values(i)))
        Next
        Execute(CStr(values(0)), ps)
    End Sub

    ''' <summary>
    ''' Runs a batch on SQLite. Only what SQLite lacks of the program's T-SQL is translated:
    ''' TOP n, the Unicode literal N'...', the length (MAX), and INFORMATION_SCHEMA.TABLES / COLUMNS.
    ''' </summary>
    Private Sub Execute(vsql As String, vparams As List(Of KeyValuePair(Of String, Object)))
        Try
            ' T-SQL not covered by Translate reaches SQLite unchanged, and a statement SQLite
            ' rejects comes back with SQLite's message under error 50000 instead of SQL Server's
            ' own number and text.
            Using cmd As New SqliteCommand(Translate(vsql), _db)
                If vparams IsNot Nothing Then
                    For Each p In vparams
                        cmd.Parameters.AddWithValue(p.Key, p.Value)
                    Next
                End If
                Using rdr As SqliteDataReader = cmd.ExecuteReader()
                    Do
                        If rdr.FieldCount > 0 Then WriteResult(rdr)
                    Loop While rdr.NextResult()
                    ' One count covers the whole batch and is sent only when the batch starts with
                    ' INSERT, UPDATE or DELETE; SQL Server reports a count for each statement.
                    If Regex.IsMatch(vsql, "^\s*(INSERT|UPDATE|DELETE)\b", RegexOptions.IgnoreCase) Then
                        WriteDone(DONE_COUNT, &HC3, Math.Max(rdr.RecordsAffected, 0))
                    Else
                        WriteDone(0, &HC1, 0)
                    End If
                End Using
            End Using
        Catch ex As Exception
            WriteError(50000, 16, ex.Message)
            WriteDone(DONE_ERROR, 0, 0)
        End Try
    End Sub

    Public Shared Function Translate(vsql As String) As String
        ' TOP is rewritten only right after a SELECT at the very start of the batch; a TOP in a
        ' subquery, or in UPDATE and DELETE, reaches SQLite as it stands and fails there.
        Dim m As Match = Regex.Match(vsql, "^(\s*SELECT\s+(?:DISTINCT\s+)?)TOP\s*\(?\s*(\d+)\s*\)?\s+", RegexOptions.IgnoreCase)
        If m.Success Then
            vsql = m.Groups(1).Value & vsql.Substring(m.Length).TrimEnd().TrimEnd(";"c) & " LIMIT " & m.Groups(2).Value
        End If
        ' N'...' becomes '...' and (MAX) becomes (-1), the length SQL Server reports for MAX; string
        ' literals and names are matched whole, so an N or (MAX) inside them stays.
        vsql = Regex.Replace(vsql, "'(?:[^']|'')*'|""[^""]*""|\[[^\]]*\]|\bN(?=')|\(\s*MAX\s*\)", Function(x) If(x.Length = 1, String.Empty, If(x.Value.StartsWith("("), "(-1)", x.Value)), RegexOptions.IgnoreCase)
        Return Regex.Replace(vsql, "\bINFORMATION_SCHEMA\s*\.\s*(TABLES|COLUMNS)\b", "INFORMATION_SCHEMA_$1", RegexOptions.IgnoreCase)
    End Function
#End Region

#Region "Results"
    Private Class Column
        Public Name As String
        Public Kind As String   ' INT BIT FLT NUM DAT STR BIN
        Public Size As Integer  ' bytes for INT/FLT, max length for STR/BIN (-1 = MAX)
        Public Precision As Byte = 18
        Public Scale As Byte = 0
    End Class

    Private Sub WriteResult(vrdr As SqliteDataReader)
        Dim cols As New List(Of Column)
        Dim rows As New List(Of Object())
        While vrdr.Read()
            Dim vals(vrdr.FieldCount - 1) As Object
            vrdr.GetValues(vals)
            rows.Add(vals)
        End While
        For i As Integer = 0 To vrdr.FieldCount - 1
            Dim c As Column = FromDeclared(vrdr.GetDataTypeName(i))
            If c Is Nothing Then c = FromValues(rows, i)
            c.Name = vrdr.GetName(i)
            cols.Add(c)
        Next
        Dim w As New BinaryWriter(_out, Encoding.Unicode)
        w.Write(CByte(&H81))
        w.Write(CUShort(cols.Count))
        For Each c As Column In cols
            w.Write(0UI)
            ' Every column is declared nullable, whatever the SQLite schema says, whereas SQL
            ' Server reports each column's own nullability.
            w.Write(CUShort(1)) ' nullable
            WriteTypeInfo(w, c)
            w.Write(BVarChar(c.Name))
        Next
        For Each row As Object() In rows
            w.Write(CByte(&HD1))
            For i As Integer = 0 To cols.Count - 1
                WriteValue(w, cols(i), row(i))
            Next
        Next
        w.Flush()
        WriteDone(DONE_MORE, &HC1, 0)
    End Sub

    Private Shared Function FromDeclared(vtype As String) As Column
        Dim m As Match = Regex.Match(If(vtype, String.Empty).ToUpperInvariant(), "^\s*([A-Z0-9_]+)\s*(?:\(\s*(\w+)\s*(?:,\s*(\d+)\s*)?\))?")
        If Not m.Success Then Return Nothing
        Dim arg As String = m.Groups(2).Value
        Dim c As New Column
        Select Case m.Groups(1).Value
            Case "INT", "INTEGER" : c.Kind = "INT" : c.Size = 4
            Case "BIGINT" : c.Kind = "INT" : c.Size = 8
            Case "SMALLINT" : c.Kind = "INT" : c.Size = 2
            Case "TINYINT" : c.Kind = "INT" : c.Size = 1
            Case "BIT" : c.Kind = "BIT" : c.Size = 1
            Case "FLOAT", "DOUBLE" : c.Kind = "FLT" : c.Size = 8
            Case "REAL" : c.Kind = "FLT" : c.Size = 4
            Case "NUMERIC", "DECIMAL", "MONEY", "SMALLMONEY"
                c.Kind = "NUM"
                If m.Groups(1).Value.EndsWith("MONEY") Then c.Precision = 19 : c.Scale = 4
                If arg.Length > 0 Then c.Precision = CByte(arg)
                If m.Groups(3).Success Then c.Scale = CByte(m.Groups(3).Value)
            ' DATE and DATETIME2 columns go out as the 8-byte datetime type, with its range and
            ' 1/300-second precision, whereas SQL Server sends them as their own types.
            Case "DATETIME", "DATE", "SMALLDATETIME", "DATETIME2" : c.Kind = "DAT" : c.Size = 8
            Case "NVARCHAR", "VARCHAR", "NCHAR", "CHAR", "NTEXT", "TEXT"
                c.Kind = "STR"
                c.Size = If(IsNumeric(arg) AndAlso CInt(arg) <= 4000, CInt(arg), -1)
            Case "VARBINARY", "BINARY", "IMAGE", "BLOB"
                c.Kind = "BIN"
                c.Size = If(IsNumeric(arg) AndAlso CInt(arg) <= 8000, CInt(arg), -1)
            Case Else : Return Nothing
        End Select
        Return c
    End Function

    ''' <summary>An expression column takes its type from its values.</summary>
    Private Shared Function FromValues(vrows As List(Of Object()), vi As Integer) As Column
        Dim c As New Column With {.Kind = "STR", .Size = -1}
        For Each row As Object() In vrows
            Dim v As Object = row(vi)
            If v Is Nothing OrElse TypeOf v Is DBNull Then Continue For
            If TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Short Then
                c.Kind = "INT"
                c.Size = If(vrows.TrueForAll(Function(r) Not TypeOf r(vi) Is Long OrElse (CLng(r(vi)) >= Integer.MinValue AndAlso CLng(r(vi)) <= Integer.MaxValue)), 4, 8)
            ElseIf TypeOf v Is Double OrElse TypeOf v Is Single Then
                c.Kind = "FLT" : c.Size = 8
            ElseIf TypeOf v Is Decimal Then
                c.Kind = "NUM" : c.Precision = 38 : c.Scale = 10
            ElseIf TypeOf v Is Boolean Then
                c.Kind = "BIT" : c.Size = 1
            ElseIf TypeOf v Is DateTime Then
                c.Kind = "DAT" : c.Size = 8
            ElseIf TypeOf v Is Byte() Then
                c.Kind = "BIN"
            End If
            Exit For
        Next
        Return c
    End Function

    Private Shared Function NumericLength(vprecision As Byte) As Byte
        If vprecision <= 9 Then Return 5
        If vprecision <= 19 Then Return 9
        If vprecision <= 28 Then Return 13
        Return 17
    End Function

    Private Shared Sub WriteTypeInfo(w As BinaryWriter, c As Column)
        Select Case c.Kind
            Case "INT" : w.Write(CByte(&H26)) : w.Write(CByte(c.Size))
            Case "BIT" : w.Write(CByte(&H68)) : w.Write(CByte(1))
            Case "FLT" : w.Write(CByte(&H6D)) : w.Write(CByte(c.Size))
            Case "NUM" : w.Write(CByte(&H6C)) : w.Write(NumericLength(c.Precision)) : w.Write(c.Precision) : w.Write(c.Scale)
            Case "DAT" : w.Write(CByte(&H6F)) : w.Write(CByte(8))
            Case "STR"
                w.Write(CByte(&HE7)) : w.Write(CUShort(If(c.Size < 0, &HFFFF, Math.Max(c.Size, 1) * 2))) : w.Write(COLLATION)
            Case "BIN"
                w.Write(CByte(&HA5)) : w.Write(CUShort(If(c.Size < 0, &HFFFF, Math.Max(c.Size, 1))))
        End Select
    End Sub

    Private Shared Sub WriteValue(w As BinaryWriter, c As Column, v As Object)
        Dim isNull As Boolean = v Is Nothing OrElse TypeOf v Is DBNull
        Dim inv As CultureInfo = CultureInfo.InvariantCulture
        Select Case c.Kind
            Case "INT"
                If isNull Then w.Write(CByte(0)) : Return
                Dim n As Long = Convert.ToInt64(v, inv)
                w.Write(CByte(c.Size))
                Select Case c.Size
                    Case 1 : w.Write(CByte(n))
                    Case 2 : w.Write(CShort(n))
                    Case 4 : w.Write(CInt(n))
                    Case Else : w.Write(n)
                End Select
            Case "BIT"
                If isNull Then w.Write(CByte(0)) : Return
                w.Write(CByte(1)) : w.Write(CByte(If(CBool(v), 1, 0)))
            Case "FLT"
                If isNull Then w.Write(CByte(0)) : Return
                w.Write(CByte(c.Size))
                If c.Size = 4 Then w.Write(Convert.ToSingle(v, inv)) Else w.Write(Convert.ToDouble(v, inv))
            Case "NUM"
                If isNull Then w.Write(CByte(0)) : Return
                Dim d As Decimal = Math.Round(Convert.ToDecimal(v, inv), c.Scale, MidpointRounding.AwayFromZero)
                Dim scaled As Decimal = Decimal.Truncate(Math.Abs(d) * CDec(Math.Pow(10, c.Scale)))
                Dim bits As Integer() = Decimal.GetBits(scaled)
                Dim len As Byte = NumericLength(c.Precision)
                w.Write(len)
                w.Write(CByte(If(d < 0, 0, 1)))
                For k As Integer = 0 To (len - 1) \ 4 - 1
                    w.Write(If(k < 3, bits(k), 0))
                Next
            Case "DAT"
                If isNull Then w.Write(CByte(0)) : Return
                Dim dt As DateTime = If(TypeOf v Is DateTime, CDate(v), DateTime.Parse(v.ToString(), inv))
                Dim days As Integer = (dt.Date - BASE_DATE).Days
                Dim ticks As Long = CLng(Math.Round(dt.TimeOfDay.TotalMilliseconds * 0.3))
                If ticks >= 25920000 Then days += 1 : ticks = 0
                w.Write(CByte(8)) : w.Write(days) : w.Write(CUInt(ticks))
            Case "STR", "BIN"
                Dim data As Byte() = Nothing
                If Not isNull Then
                    If c.Kind = "BIN" Then
                        data = If(TypeOf v Is Byte(), DirectCast(v, Byte()), Encoding.UTF8.GetBytes(v.ToString()))
                    Else
                        data = Encoding.Unicode.GetBytes(If(TypeOf v Is Byte(), Encoding.UTF8.GetString(DirectCast(v, Byte())), Convert.ToString(v, inv)))
                    End If
                End If
                If c.Size >= 0 Then
                    If isNull Then w.Write(CUShort(&HFFFF)) : Return
                    w.Write(CUShort(data.Length)) : w.Write(data)
                Else
                    ' PLP: total length, one chunk, terminator
                    If isNull Then w.Write(ULong.MaxValue) : Return
                    w.Write(CULng(data.Length))
                    If data.Length > 0 Then w.Write(data.Length) : w.Write(data)
                    w.Write(0)
                End If
        End Select
    End Sub
#End Region

#Region "Tokens"
    Private Shared Function BVarChar(vtext As String) As Byte()
        Dim b As Byte() = Encoding.Unicode.GetBytes(vtext)
        Dim r(b.Length) As Byte
        r(0) = CByte(vtext.Length)
        Array.Copy(b, 0, r, 1, b.Length)
        Return r
    End Function

    Private Shared Function Prefixed(vdata As Byte()) As Byte()
        Dim r(vdata.Length) As Byte
        r(0) = CByte(vdata.Length)
        Array.Copy(vdata, 0, r, 1, vdata.Length)
        Return r
    End Function

    Private Sub WriteToken(vtoken As Byte, vdata As Byte())
        _out.WriteByte(vtoken)
        _out.WriteByte(CByte(vdata.Length And &HFF))
        _out.WriteByte(CByte(vdata.Length >> 8))
        _out.Write(vdata, 0, vdata.Length)
    End Sub

    Private Sub WriteEnvChange(vtype As Byte, vnew As Byte(), vold As Byte())
        Dim d As New List(Of Byte) From {vtype}
        d.AddRange(vnew)
        d.AddRange(vold)
        WriteToken(&HE3, d.ToArray())
    End Sub

    Private Sub WriteError(vnumber As Integer, vclass As Byte, vmessage As String)
        Dim d As New MemoryStream
        Dim w As New BinaryWriter(d, Encoding.Unicode)
        w.Write(vnumber)
        w.Write(CByte(1))
        w.Write(vclass)
        w.Write(CUShort(vmessage.Length))
        w.Write(Encoding.Unicode.GetBytes(vmessage))
        w.Write(BVarChar("localhost"))
        w.Write(BVarChar(String.Empty))
        ' The server name is always localhost and the line number always 1, whatever statement
        ' failed.
        w.Write(1)
        w.Flush()
        WriteToken(&HAA, d.ToArray())
    End Sub

    Private Sub WriteDone(vstatus As UShort, vcmd As UShort, vcount As Long)
        Dim w As New BinaryWriter(_out)
        w.Write(CByte(&HFD))
        w.Write(vstatus)
        w.Write(vcmd)
        w.Write(vcount)
        w.Flush()
    End Sub
#End Region
End Class
