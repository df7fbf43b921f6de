' Part of the SQL Server stand-in: reads the typed parameter values of a TDS RPC request.
Public Class ParamReader
    Private ReadOnly _d As Byte()
    Private _p As Integer

    Public Sub New(vdata As Byte(), vstart As Integer)
        _d = vdata
        _p = vstart
    End Sub

    Public ReadOnly Property More As Boolean
        Get
            Return _p < _d.Length
        End Get
    End Property

    Public Function Byte1() As Integer
        _p += 1
        Return _d(_p - 1)
    End Function

    Public Function Word() As Integer
        _p += 2
        Return BitConverter.ToUInt16(_d, _p - 2)
    End Function

    Private Function Bytes(vcount As Integer) As Byte()
        Dim r(vcount - 1) As Byte
        Array.Copy(_d, _p, r, 0, vcount)
        _p += vcount
        Return r
    End Function

    Public Function Chars(vcount As Integer) As String
        Return Encoding.Unicode.GetString(Bytes(vcount * 2))
    End Function

    ''' <summary>One value with its TYPE_INFO; NULL comes back as DBNull.</summary>
    Public Function Value() As Object
        Dim type As Integer = Byte1()
        Select Case type
            Case &H1F : Return DBNull.Value
            Case &H30 : Return Fixed(type, 1)
            Case &H32 : Return Fixed(type, 1)
            Case &H34 : Return Fixed(type, 2)
            Case &H38 : Return Fixed(type, 4)
            Case &H7F : Return Fixed(type, 8)
            Case &H3B : Return Fixed(type, 4)
            Case &H3E : Return Fixed(type, 8)
            Case &H3D : Return Fixed(type, 8)
            Case &H3C : Return Fixed(type, 8)
            Case &H26, &H68, &H6D, &H6F, &H6E, &H24
                Byte1()
                Return Fixed(type, Byte1())
            Case &H6A, &H6C
                Byte1()
                Byte1()
                Dim scale As Integer = Byte1()
                Dim len As Integer = Byte1()
                If len = 0 Then Return DBNull.Value
                Dim positive As Boolean = Byte1() = 1
                Dim mag(15) As Byte
                Array.Copy(Bytes(len - 1), mag, len - 1)
                Return New Decimal(BitConverter.ToInt32(mag, 0), BitConverter.ToInt32(mag, 4), BitConverter.ToInt32(mag, 8), Not positive, CByte(scale))
            Case &H28
                Dim len As Integer = Byte1()
                If len = 0 Then Return DBNull.Value
                Return DayNumber(Bytes(3))
            Case &H2A
                Dim scale As Integer = Byte1()
                Dim len As Integer = Byte1()
                If len = 0 Then Return DBNull.Value
                Dim t(7) As Byte
                Array.Copy(Bytes(len - 3), t, len - 3)
                Return DayNumber(Bytes(3)).AddTicks(BitConverter.ToInt64(t, 0) * CLng(Math.Pow(10, 7 - scale)))
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD
                Dim max As Integer = Word()
                If type <> &HA5 AndAlso type <> &HAD Then Bytes(5)
                Dim data As Byte()
                If max = &HFFFF Then
                    data = Plp()
                Else
                    Dim len As Integer = Word()
                    data = If(len = &HFFFF, Nothing, Bytes(len))
                End If
                Return Text(type, data)
            Case &H63, &H23, &H22
                _p += 4
                If type <> &H22 Then Bytes(5)
                Dim len As Integer = BitConverter.ToInt32(_d, _p)
                _p += 4
                Return Text(type, If(len < 0, Nothing, Bytes(len)))
            Case Else
                ' Types outside the cases above throw, so a parameter type that SQL Server accepts
                ' but this reader lacks ends the request with an exception rather than a server
                ' error.
                Throw New NotSupportedException("TDS parameter type 0x" & type.ToString("X2") & " is not supported.")
        End Select
    End Function

    Private Function Plp() As Byte()
        Dim total As ULong = BitConverter.ToUInt64(_d, _p)
        _p += 8
        If total = ULong.MaxValue Then Return Nothing
        Dim ms As New MemoryStream
        Do
            Dim chunk As Integer = BitConverter.ToInt32(_d, _p)
            _p += 4
            If chunk = 0 Then Exit Do
            ms.Write(Bytes(chunk), 0, chunk)
        Loop
        Return ms.ToArray()
    End Function

    Private Shared Function Text(vtype As Integer, vdata As Byte()) As Object
        If vdata Is Nothing Then Return DBNull.Value
        Select Case vtype
            Case &HE7, &HEF, &H63 : Return Encoding.Unicode.GetString(vdata)
            ' The collation bytes were skipped before this point, so char and varchar text is
            ' decoded with the process's default encoding, whereas SQL Server uses the code page
            ' of the collation that came with the value.
            Case &HA7, &HAF, &H23 : Return Encoding.Default.GetString(vdata)
            Case Else : Return vdata
        End Select
    End Function

    Private Shared Function DayNumber(vdata As Byte()) As DateTime
        Return New DateTime(1, 1, 1).AddDays(vdata(0) Or (CInt(vdata(1)) << 8) Or (CInt(vdata(2)) << 16))
    End Function

    Private Function Fixed(vtype As Integer, vlen As Integer) As Object
        If vlen = 0 Then Return DBNull.Value
        Dim b As Byte() = Bytes(vlen)
        Select Case vtype
            Case &H26, &H30, &H34, &H38, &H7F
                Select Case vlen
                    Case 1 : Return b(0)
                    Case 2 : Return BitConverter.ToInt16(b, 0)
                    Case 4 : Return BitConverter.ToInt32(b, 0)
                    Case Else : Return BitConverter.ToInt64(b, 0)
                End Select
            Case &H68, &H32 : Return b(0) <> 0
            Case &H6D, &H3B, &H3E : Return If(vlen = 4, CDbl(BitConverter.ToSingle(b, 0)), BitConverter.ToDouble(b, 0))
            Case &H6F, &H3D
                If vlen = 4 Then Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
                Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) / 0.3))
            Case &H6E, &H3C
                If vlen = 4 Then Return BitConverter.ToInt32(b, 0) / 10000D
                Return ((CLng(BitConverter.ToInt32(b, 0)) << 32) Or BitConverter.ToUInt32(b, 4)) / 10000D
            Case Else : Return New Guid(b)
        End Select
    End Function
End Class
