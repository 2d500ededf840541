' Stand-in for Microsoft SQL Server (TDS front end over PostgreSQL), used because SQL Server can't be had here.
' Values: PostgreSQL result sets -> COLMETADATA/ROW tokens, and typed TDS RPC parameter values -> .NET values.

Public Module Results
    ReadOnly Day1 As DateTime = DateTime.MinValue

    ' Writes COLMETADATA and one ROW per row; returns the row count.
    Function Write(rd As NpgsqlDataReader, w As TdsWriter, tr As Translated) As Integer
        Dim n = rd.FieldCount
        Dim rows As New List(Of Object())
        While rd.Read()
            Dim v(n - 1) As Object
            For i = 0 To n - 1
                Try
                    v(i) = rd.GetValue(i)
                Catch
                    v(i) = rd.GetProviderSpecificValue(i).ToString()
                End Try
            Next
            rows.Add(v)
        End While
        Dim kinds(n - 1) As String, scales(n - 1) As Integer, plp(n - 1) As Boolean
        Dim schema = rd.GetColumnSchema()
        For i = 0 To n - 1
            Dim ft As Type = GetType(String)
            Try : ft = rd.GetFieldType(i) : Catch : End Try
            Dim dtn = rd.GetDataTypeName(i).ToLowerInvariant()
            Select Case True
                ' smallint and tinyint columns are reported as 4-byte int, and real as 8-byte
                ' float. SQL Server keeps each column's own type and width.
                Case ft Is GetType(Int16), ft Is GetType(Int32), ft Is GetType(Byte) : kinds(i) = "i4"
                Case ft Is GetType(Int64) : kinds(i) = "i8"
                Case ft Is GetType(Decimal) : kinds(i) = "dec"
                Case ft Is GetType(Single), ft Is GetType(Double) : kinds(i) = "flt"
                Case ft Is GetType(Boolean) : kinds(i) = "bit"
                Case ft Is GetType(DateOnly), dtn = "date" : kinds(i) = "date"
                ' Date-time offset values are sent as datetime2 in local time, not as SQL Server's
                ' datetimeoffset.
                Case ft Is GetType(DateTime), ft Is GetType(DateTimeOffset) : kinds(i) = "dt2"
                Case ft Is GetType(Byte()) : kinds(i) = "bin"
                Case Else : kinds(i) = "str"
            End Select
            If kinds(i) = "dec" Then
                If schema(i).NumericScale.HasValue AndAlso schema(i).NumericScale.Value > 0 Then scales(i) = schema(i).NumericScale.Value
                For Each row In rows
                    If TypeOf row(i) Is Decimal Then scales(i) = Math.Max(scales(i), CDec(row(i)).Scale)
                Next
            End If
            ' Whether a column is sent as a max type depends on this result's values (over 8000
            ' bytes or 4000 characters). SQL Server goes by the declared column type.
            For Each row In rows
                If TypeOf row(i) Is DBNull Then Continue For
                If kinds(i) = "bin" AndAlso DirectCast(row(i), Byte()).Length > 8000 Then plp(i) = True
                If kinds(i) = "str" AndAlso Str(row(i)).Length > 4000 Then plp(i) = True
            Next
        Next
        ' COLMETADATA
        w.B(&H81) : w.U16(n)
        For i = 0 To n - 1
            ' Every column is flagged nullable, whatever its constraints, unlike SQL Server, which
            ' reports each column's real nullability.
            w.I32(0) : w.U16(&H9)   ' user type; flags: nullable, updatable
            Select Case kinds(i)
                Case "i4" : w.B(&H26) : w.B(4)
                Case "i8" : w.B(&H26) : w.B(8)
                ' Precision is always given as 38, and the scale is the widest seen in the schema
                ' or the data. SQL Server reports the column's declared precision and scale.
                Case "dec" : w.B(&H6A) : w.B(17) : w.B(38) : w.B(scales(i))
                Case "flt" : w.B(&H6D) : w.B(8)
                Case "bit" : w.B(&H68) : w.B(1)
                Case "date" : w.B(&H28)
                Case "dt2" : w.B(&H2A) : w.B(7)
                Case "bin" : w.B(&HA5) : w.U16(If(plp(i), &HFFFF, 8000))
                Case Else : w.B(&HE7) : w.U16(If(plp(i), &HFFFF, 8000)) : w.Bytes(TdsWriter.Collation)
            End Select
            w.BVarChar(ColumnName(rd.GetName(i), tr))
        Next
        ' ROWs
        For Each row In rows
            w.B(&HD1)
            For i = 0 To n - 1
                WriteValue(w, kinds(i), scales(i), plp(i), row(i))
            Next
        Next
        Return rows.Count
    End Function

    Function Str(v As Object) As String
        If TypeOf v Is String Then Return CStr(v)
        If TypeOf v Is Char() Then Return New String(DirectCast(v, Char()))
        Return Convert.ToString(v, CultureInfo.InvariantCulture)
    End Function

    Function ToDate(v As Object) As DateTime
        If TypeOf v Is DateOnly Then Return DirectCast(v, DateOnly).ToDateTime(TimeOnly.MinValue)
        If TypeOf v Is DateTimeOffset Then Return DirectCast(v, DateTimeOffset).LocalDateTime
        Dim d = CDate(v)
        Return If(d.Kind = DateTimeKind.Utc, d.ToLocalTime(), d)
    End Function

    Sub WriteValue(w As TdsWriter, kind As String, scale As Integer, plp As Boolean, v As Object)
        Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
        Select Case kind
            Case "i4", "i8"
                If isNull Then w.B(0) : Return
                If kind = "i4" Then w.B(4) : w.I32(Convert.ToInt32(v)) Else w.B(8) : w.I64(Convert.ToInt64(v))
            Case "bit"
                If isNull Then w.B(0) Else w.B(1) : w.B(If(CBool(v), 1, 0))
            Case "flt"
                If isNull Then w.B(0) Else w.B(8) : w.Bytes(BitConverter.GetBytes(Convert.ToDouble(v)))
            Case "dec"
                If isNull Then w.B(0) : Return
                Dim d = CDec(v)
                Dim bits = Decimal.GetBits(d)
                Dim raw(12) As Byte
                For k = 0 To 2 : Buffer.BlockCopy(BitConverter.GetBytes(bits(k)), 0, raw, k * 4, 4) : Next
                Dim mag As New BigInteger(raw)
                Dim sc As Integer = d.Scale
                If scale > sc Then mag *= BigInteger.Pow(10, scale - sc)
                If scale < sc Then mag /= BigInteger.Pow(10, sc - scale)
                Dim b = mag.ToByteArray()
                Dim outB(15) As Byte
                Buffer.BlockCopy(b, 0, outB, 0, Math.Min(16, b.Length))
                w.B(17) : w.B(If(d < 0, 0, 1)) : w.Bytes(outB)
            Case "date"
                If isNull Then w.B(0) : Return
                Dim days = (ToDate(v).Date - Day1).Days
                w.B(3) : w.B(days) : w.B(days >> 8) : w.B(days >> 16)
            Case "dt2"
                If isNull Then w.B(0) : Return
                Dim dt = ToDate(v)
                Dim t = dt.TimeOfDay.Ticks
                Dim days = (dt.Date - Day1).Days
                w.B(8)
                For k = 0 To 4 : w.B(CInt((t >> (8 * k)) And &HFF)) : Next
                w.B(days) : w.B(days >> 8) : w.B(days >> 16)
            Case Else
                Dim b As Byte() = Nothing
                If Not isNull Then b = If(kind = "bin", DirectCast(v, Byte()), Encoding.Unicode.GetBytes(Str(v)))
                If plp Then
                    If b Is Nothing Then w.I64(-1) : Return
                    w.I64(b.Length)
                    If b.Length > 0 Then w.I32(b.Length) : w.Bytes(b)
                    w.I32(0)
                Else
                    If b Is Nothing Then w.U16(&HFFFF) : Return
                    w.U16(b.Length) : w.Bytes(b)
                End If
        End Select
    End Sub
End Module

Public Module ParamValue
    ReadOnly Day1 As DateTime = DateTime.MinValue
    ReadOnly Day1900 As New DateTime(1900, 1, 1)

    Function LittleEndian(b As Byte()) As Long
        Dim v As Long = 0
        For k = b.Length - 1 To 0 Step -1 : v = (v << 8) Or b(k) : Next
        Return v
    End Function

    ' Reads TYPE_INFO and the value of one RPC parameter; DBNull for NULL.
    Function Read(r As TdsReader) As Object
        Dim t = r.U8()
        Select Case t
            Case &H1F : Return DBNull.Value
            Case &H30 : Return Fixed(&H26, 1, r)
            Case &H34 : Return Fixed(&H26, 2, r)
            Case &H38 : Return Fixed(&H26, 4, r)
            Case &H7F : Return Fixed(&H26, 8, r)
            Case &H32 : Return Fixed(&H68, 1, r)
            Case &H3B : Return Fixed(&H6D, 4, r)
            Case &H3E : Return Fixed(&H6D, 8, r)
            Case &H3A : Return Fixed(&H6F, 4, r)
            Case &H3D : Return Fixed(&H6F, 8, r)
            Case &H7A : Return Fixed(&H6E, 4, r)
            Case &H3C : Return Fixed(&H6E, 8, r)
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24
                r.U8()
                Dim n = r.U8()
                Return If(n = 0, DBNull.Value, Fixed(t, n, r))
            Case &H6A, &H6C
                r.U8() : r.U8()
                Dim sc = r.U8(), n = r.U8()
                If n = 0 Then Return DBNull.Value
                Dim sign = r.U8()
                Dim mag = r.Bytes(n - 1)
                Dim raw(mag.Length) As Byte
                Buffer.BlockCopy(mag, 0, raw, 0, mag.Length)
                Dim d = CDec(New BigInteger(raw)) / CDec(BigInteger.Pow(10, sc))
                Return If(sign = 0, -d, d)
            Case &H28
                Dim n = r.U8()
                If n = 0 Then Return DBNull.Value
                Return Day1.AddDays(LittleEndian(r.Bytes(3)))
            Case &H29, &H2A, &H2B
                Dim sc = r.U8(), n = r.U8()
                If n = 0 Then Return DBNull.Value
                Dim tlen = n - If(t = &H29, 0, 3) - If(t = &H2B, 2, 0)
                Dim ticks = LittleEndian(r.Bytes(tlen)) * CLng(Math.Pow(10, 7 - sc))
                If t = &H29 Then Return New TimeSpan(ticks)
                Dim dt = Day1.AddDays(LittleEndian(r.Bytes(3))).AddTicks(ticks)
                If t = &H2A Then Return dt
                Dim off = BitConverter.ToInt16(r.Bytes(2), 0)
                Return New DateTimeOffset(dt, TimeSpan.Zero).ToOffset(TimeSpan.FromMinutes(off))
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD
                Dim maxLen = r.U16()
                If t <> &HA5 AndAlso t <> &HAD Then r.Bytes(5)
                Dim b As Byte()
                If maxLen = &HFFFF Then
                    b = r.Plp()
                Else
                    Dim n = r.U16()
                    b = If(n = &HFFFF, Nothing, r.Bytes(n))
                End If
                If b Is Nothing Then Return DBNull.Value
                If t = &HE7 OrElse t = &HEF Then Return Encoding.Unicode.GetString(b)
                ' varchar parameters are decoded as Latin-1 and their collation bytes are skipped.
                ' SQL Server uses the code page of the collation.
                If t = &HA7 OrElse t = &HAF Then Return Encoding.Latin1.GetString(b)
                Return b
            Case &H63, &H23, &H22
                r.I32()
                If t <> &H22 Then r.Bytes(5)
                Dim n = r.I32()
                If n = -1 Then Return DBNull.Value
                Dim b = r.Bytes(n)
                If t = &H63 Then Return Encoding.Unicode.GetString(b)
                If t = &H23 Then Return Encoding.Latin1.GetString(b)
                Return b
            Case &HF1
                If r.U8() <> 0 Then r.BVarChar() : r.BVarChar() : r.UStr(r.U16())
                Dim b = r.Plp()
                Return If(b Is Nothing, DBNull.Value, Encoding.Unicode.GetString(b))
        End Select
        ' Types without a case here, such as sql_variant or table-valued parameters, raise an
        ' error where SQL Server would accept them.
        Throw New NotSupportedException("TDS parameter type 0x" & t.ToString("X2") & " is not supported by the stand-in")
    End Function

    Function Fixed(t As Integer, n As Integer, r As TdsReader) As Object
        Select Case t
            Case &H26
                Select Case n
                    Case 1 : Return r.U8()
                    Case 2 : Return CInt(BitConverter.ToInt16(r.Bytes(2), 0))
                    Case 4 : Return r.I32()
                    Case Else : Return r.I64()
                End Select
            Case &H68 : Return r.U8() <> 0
            Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(r.Bytes(4), 0)), BitConverter.ToDouble(r.Bytes(8), 0))
            Case &H6E
                If n = 4 Then Return r.I32() / 10000D
                Dim hi As Long = r.I32(), lo As Long = r.U32()
                Return ((hi << 32) Or lo) / 10000D
            Case &H6F
                If n = 4 Then
                    Dim dd = r.U16(), mm = r.U16()
                    Return Day1900.AddDays(dd).AddMinutes(mm)
                End If
                Dim days = r.I32()
                Dim ticks = r.U32()
                Return Day1900.AddDays(days).AddTicks(CLng(Math.Round(ticks * 100000.0 / 3.0)))
            Case &H24 : Return New Guid(r.Bytes(16))
        End Select
        Throw New NotSupportedException("TDS type 0x" & t.ToString("X2"))
    End Function
End Module
