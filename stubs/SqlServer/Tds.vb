' Stand-in for Microsoft SQL Server (TDS front end over PostgreSQL), used because SQL Server can't be had here.
' TDS plumbing: reading client messages, building token streams, sending them as packets.

' A whole client message (one or more packets up to EOM).
Public Class TdsMessage
    Public Type As Integer
    Public Status As Integer
    Public Data As Byte()
End Class

Public Module TdsIo
    Public Function ReadExact(s As Stream, n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Dim got = 0
        While got < n
            Dim r = s.Read(b, got, n - got)
            If r <= 0 Then Return Nothing
            got += r
        End While
        Return b
    End Function

    ' Reads packets until the end-of-message bit; Nothing when the client went away.
    Public Function ReadMessage(s As Stream) As TdsMessage
        Dim m As New TdsMessage
        Dim body As New MemoryStream
        Dim first = True
        Do
            Dim h = ReadExact(s, 8)
            If h Is Nothing Then Return Nothing
            Dim len = (CInt(h(2)) << 8) Or h(3)
            If first Then m.Type = h(0) : m.Status = h(1) : first = False
            If len > 8 Then
                Dim d = ReadExact(s, len - 8)
                If d Is Nothing Then Return Nothing
                body.Write(d, 0, d.Length)
            End If
            If (h(1) And 1) <> 0 Then Exit Do
        Loop
        m.Data = body.ToArray()
        Return m
    End Function

    ' Sends a message of the given packet type, split into packets of at most packetSize bytes.
    Public Sub SendMessage(s As Stream, type As Integer, data As Byte(), packetSize As Integer, spid As Integer)
        Dim room = packetSize - 8
        Dim pos = 0
        Dim id = 1
        Do
            Dim n = Math.Min(room, data.Length - pos)
            Dim last = (pos + n >= data.Length)
            Dim p(n + 7) As Byte
            p(0) = CByte(type)
            p(1) = If(last, CByte(1), CByte(0))
            p(2) = CByte((n + 8) >> 8) : p(3) = CByte((n + 8) And &HFF)
            p(4) = CByte((spid >> 8) And &HFF) : p(5) = CByte(spid And &HFF)
            p(6) = CByte(id And &HFF) : p(7) = 0
            Buffer.BlockCopy(data, pos, p, 8, n)
            s.Write(p, 0, p.Length)
            pos += n : id += 1
            If last Then Exit Do
        Loop
        s.Flush()
    End Sub
End Module

' Little-endian reader over a message body.
Public Class TdsReader
    Public Data As Byte()
    Public Pos As Integer
    Sub New(data As Byte())
        Me.Data = data
    End Sub
    Function U8() As Integer
        Pos += 1 : Return Data(Pos - 1)
    End Function
    Function U16() As Integer
        Pos += 2 : Return Data(Pos - 2) Or (CInt(Data(Pos - 1)) << 8)
    End Function
    Function I32() As Integer
        Pos += 4 : Return BitConverter.ToInt32(Data, Pos - 4)
    End Function
    Function U32() As Long
        Pos += 4 : Return BitConverter.ToUInt32(Data, Pos - 4)
    End Function
    Function I64() As Long
        Pos += 8 : Return BitConverter.ToInt64(Data, Pos - 8)
    End Function
    Function Bytes(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Buffer.BlockCopy(Data, Pos, b, 0, n)
        Pos += n
        Return b
    End Function
    Function UStr(chars As Integer) As String
        Pos += chars * 2 : Return Encoding.Unicode.GetString(Data, Pos - chars * 2, chars * 2)
    End Function
    Function BVarChar() As String
        Return UStr(U8())
    End Function
    ' Skips the ALL_HEADERS block (TDS 7.2+) that starts batch, RPC and transaction requests.
    Sub SkipAllHeaders()
        Dim total = I32()
        Pos += total - 4
    End Sub
    ' PLP body: total length, then chunks until a zero-length chunk; Nothing for NULL.
    Function Plp() As Byte()
        Dim total = I64()
        If total = -1 Then Return Nothing
        Dim ms As New MemoryStream
        Do
            Dim n = I32()
            If n = 0 Then Exit Do
            ms.Write(Data, Pos, n) : Pos += n
        Loop
        Return ms.ToArray()
    End Function
End Class

' Token stream builder.
Public Class TdsWriter
    Public Ms As New MemoryStream
    Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}   ' Latin1_General CI_AS, code page 1252

    Sub B(v As Integer)
        Ms.WriteByte(CByte(v And &HFF))
    End Sub
    Sub U16(v As Integer)
        B(v) : B(v >> 8)
    End Sub
    Sub I32(v As Integer)
        Bytes(BitConverter.GetBytes(v))
    End Sub
    Sub I64(v As Long)
        Bytes(BitConverter.GetBytes(v))
    End Sub
    Sub Bytes(a As Byte())
        Ms.Write(a, 0, a.Length)
    End Sub
    Sub UStr(s As String)
        Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Sub BVarChar(s As String)
        B(s.Length) : UStr(s)
    End Sub
    Sub USVarChar(s As String)
        U16(s.Length) : UStr(s)
    End Sub
    Function ToArray() As Byte()
        Return Ms.ToArray()
    End Function

    ' Token with a 2-byte length in front of its body.
    Sub LenToken(token As Integer, body As TdsWriter)
        B(token) : U16(CInt(body.Ms.Length)) : Bytes(body.ToArray())
    End Sub

    Sub EnvString(type As Integer, newV As String, oldV As String)
        Dim t As New TdsWriter
        t.B(type) : t.BVarChar(newV) : t.BVarChar(oldV)
        LenToken(&HE3, t)
    End Sub
    Sub EnvBinary(type As Integer, newV As Byte(), oldV As Byte())
        Dim t As New TdsWriter
        t.B(type) : t.B(newV.Length) : t.Bytes(newV) : t.B(oldV.Length) : t.Bytes(oldV)
        LenToken(&HE3, t)
    End Sub

    Sub LoginAck()
        Dim t As New TdsWriter
        t.B(1)                                  ' SQL_TSQL
        t.Bytes(New Byte() {&H74, 0, 0, &H4})   ' TDS 7.4
        t.BVarChar("Microsoft SQL Server")
        t.Bytes(New Byte() {16, 0, &HF, &HA0})  ' 16.0.4000
        LenToken(&HAD, t)
    End Sub

    Sub ErrorToken(number As Integer, cls As Integer, msg As String)
        If msg.Length > 4000 Then msg = msg.Substring(0, 4000)
        Dim t As New TdsWriter
        t.I32(number) : t.B(1) : t.B(cls)
        t.USVarChar(msg) : t.BVarChar("SQLSTUB") : t.BVarChar("") : t.I32(1)
        LenToken(&HAA, t)
    End Sub

    ' token: &HFD DONE, &HFE DONEPROC, &HFF DONEINPROC.
    ' status: 1 MORE, 2 ERROR, &H10 COUNT, &H20 ATTN.  curCmd: &HC1 select, &HC3 insert, &HC4 delete, &HC5 update.
    Sub Done(token As Integer, status As Integer, curCmd As Integer, count As Long)
        B(token) : U16(status) : U16(curCmd) : I64(count)
    End Sub
End Class
