' Stand-in for Microsoft SQL Server (TDS front end over PostgreSQL), used because SQL Server can't be had here.
' One client connection: handshake, SQL batches, RPC (sp_executesql, procedures by name), transactions.

Public Class RpcParam
    Public Name As String
    Public Value As Object
End Class

Public Class Session
    Shared SpidCounter As Integer = 50
    Shared ReadOnly BuiltinsLock As New Object
    ReadOnly Client As TcpClient
    ReadOnly S As Stream
    ReadOnly Spid As Integer
    Dim PacketSize As Integer = 4096
    Dim Pg As NpgsqlConnection
    Dim Tx As NpgsqlTransaction
    Shared TxCounter As Long = 0
    Dim TxId As Long

    Sub New(c As TcpClient)
        Client = c : S = c.GetStream() : Spid = Interlocked.Increment(SpidCounter)
    End Sub

    Shared Function Clip(sql As String) As String
        Return If(sql.Length > 200, sql.Substring(0, 200) & "...", sql)
    End Function

    Sub Log(msg As String)
        Console.WriteLine($"{DateTime.Now:HH:mm:ss.fff} [{Spid}] {msg.Replace(vbCr, " ").Replace(vbLf, " ")}")
    End Sub

    Sub Run()
        Try
            Do
                Dim m = ReadMessage(S)
                If m Is Nothing Then Exit Do
                ' A reset-connection flag only rolls back an open transaction here, while SQL
                ' Server also resets the rest of the session state, such as temporary tables and
                ' SET options.
                If (m.Status And &H8) <> 0 AndAlso Tx IsNot Nothing Then
                    Log("reset connection: rollback")
                    Try : Tx.Rollback() : Catch : End Try
                    Tx = Nothing
                End If
                Dim w As New TdsWriter
                Dim newSize = 0
                Select Case m.Type
                    Case 18 : PreLogin(w)
                    Case 16 : newSize = Login(m.Data, w)
                    Case 1 : Batch(m.Data, w)
                    Case 3 : Rpc(m.Data, w)
                    Case 14 : TransMgr(m.Data, w)
                    Case 6
                        Log("attention")
                        w.Done(&HFD, &H20, 0, 0)
                    Case Else
                        Log("unsupported packet type " & m.Type)
                        w.ErrorToken(50000, 16, "Unsupported TDS packet type " & m.Type)
                        w.Done(&HFD, 2, 0, 0)
                End Select
                SendMessage(S, 4, w.ToArray(), PacketSize, Spid)
                If newSize < 0 Then Exit Do
                If newSize > 0 Then PacketSize = newSize
            Loop
        Catch ex As Exception
            Log("connection error: " & ex.Message)
        Finally
            Try
                If Pg IsNot Nothing Then Pg.Dispose()
            Catch
            End Try
            Client.Close()
        End Try
    End Sub

    ' PRELOGIN reply: VERSION, ENCRYPTION = not supported, INSTOPT, THREADID, MARS off.
    Sub PreLogin(w As TdsWriter)
        Dim opts As New List(Of KeyValuePair(Of Integer, Byte()))
        opts.Add(New KeyValuePair(Of Integer, Byte())(0, New Byte() {16, 0, &HF, &HA0, 0, 0}))
        opts.Add(New KeyValuePair(Of Integer, Byte())(1, New Byte() {2}))
        opts.Add(New KeyValuePair(Of Integer, Byte())(2, New Byte() {0}))
        opts.Add(New KeyValuePair(Of Integer, Byte())(3, New Byte() {}))
        opts.Add(New KeyValuePair(Of Integer, Byte())(4, New Byte() {0}))
        Dim off = opts.Count * 5 + 1
        For Each o In opts
            w.B(o.Key) : w.B(off >> 8) : w.B(off) : w.B(o.Value.Length >> 8) : w.B(o.Value.Length)
            off += o.Value.Length
        Next
        w.B(&HFF)
        For Each o In opts : w.Bytes(o.Value) : Next
    End Sub

    ' LOGIN7: any login; the database field names the PostgreSQL database. Returns the new packet size (-1: close).
    Function Login(d As Byte(), w As TdsWriter) As Integer
        Dim size = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(d, 8)))
        Dim dbOff = BitConverter.ToUInt16(d, 68), dbLen = BitConverter.ToUInt16(d, 70)
        Dim db = Encoding.Unicode.GetString(d, dbOff, dbLen * 2)
        If db = "" Then db = "postgres"
        Log("login: database " & db)
        Try
            OpenPg(db)
        Catch ex As Exception
            Log("error: " & ex.Message)
            w.ErrorToken(4060, 14, $"Cannot open database ""{db}"" requested by the login. {ex.Message}")
            w.Done(&HFD, 2, 0, 0)
            Return -1
        End Try
        w.EnvString(1, db, "master")
        w.EnvBinary(7, TdsWriter.Collation, New Byte() {})
        w.EnvString(2, "us_english", "")
        w.LoginAck()
        w.EnvString(4, size.ToString(), "4096")
        w.Done(&HFD, 0, 0, 0)
        Return size
    End Function

    Sub OpenPg(db As String)
        Dim cs As New NpgsqlConnectionStringBuilder(If(Environment.GetEnvironmentVariable("SQLSTUB_PG"),
                                                      "Host=127.0.0.1;Port=5432;Username=sl01;Password=sl01"))
        cs.Database = db : cs.Pooling = False : cs.CommandTimeout = 0
        Pg = New NpgsqlConnection(cs.ToString())
        Pg.Open()
        Exec("set search_path to dbo, public")
        Try
            Exec("set timezone to '" & TimeZoneInfo.Local.Id.Replace("'", "") & "'")
        Catch
        End Try
        Dim f = Path.Combine(AppContext.BaseDirectory, "builtins.sql")
        SyncLock BuiltinsLock
            Try
                Exec(File.ReadAllText(f))
            Catch ex As Exception
                Log("builtins.sql: " & ex.Message)
            End Try
        End SyncLock
    End Sub

    Sub Exec(sql As String)
        Using c As New NpgsqlCommand(sql, Pg, Tx)
            c.ExecuteNonQuery()
        End Using
    End Sub

    ' ---- SQL batch ----
    Sub Batch(d As Byte(), w As TdsWriter)
        Dim r As New TdsReader(d)
        r.SkipAllHeaders()
        Dim sql = Encoding.Unicode.GetString(d, r.Pos, d.Length - r.Pos)
        Log("batch: " & Clip(sql))
        If RunSql(sql, Nothing, w, False) Then
            w.Done(&HFD, 0, 0, 0)
        Else
            w.Done(&HFD, 2, 0, 0)
        End If
    End Sub

    ' Runs every statement of a T-SQL text; each ends with a DONE (DONEINPROC in an RPC) flagged MORE.
    ' Returns False after the first failing statement (an ERROR token has been written).
    Function RunSql(sql As String, prms As List(Of RpcParam), w As TdsWriter, inProc As Boolean) As Boolean
        Dim tr As Translated
        Try
            tr = Translate(sql)
        Catch ex As Exception
            Log("error: translation: " & ex.Message)
            w.ErrorToken(50000, 16, "Translation failed: " & ex.Message)
            Return False
        End Try
        For i = 0 To tr.Stmts.Count - 1
            If Not RunOne(tr.Stmts(i), tr.FirstWords(i), tr, prms, w, If(inProc, &HFF, &HFD)) Then Return False
        Next
        Return True
    End Function

    Function RunOne(sql As String, first As String, tr As Translated, prms As List(Of RpcParam), w As TdsWriter, doneTok As Integer) As Boolean
        Dim useSavepoint = Tx IsNot Nothing
        Try
            If useSavepoint Then Tx.Save("tds_stmt")
            Using cmd As New NpgsqlCommand(sql, Pg, Tx)
                cmd.CommandTimeout = 0
                If prms IsNot Nothing Then
                    For Each p In prms : cmd.Parameters.Add(MakeParam(p)) : Next
                End If
                Using rd = cmd.ExecuteReader()
                    Dim curCmd = 0
                    Select Case first
                        Case "select", "with" : curCmd = &HC1
                        Case "insert" : curCmd = &HC3
                        Case "delete" : curCmd = &HC4
                        Case "update" : curCmd = &HC5
                    End Select
                    If rd.FieldCount > 0 Then
                        Dim n = Results.Write(rd, w, tr)
                        w.Done(doneTok, &H11, If(curCmd = 0, &HC1, curCmd), n)
                    ElseIf rd.RecordsAffected >= 0 Then
                        w.Done(doneTok, &H11, If(curCmd = 0 OrElse curCmd = &HC1, &HC3, curCmd), rd.RecordsAffected)
                    Else
                        w.Done(doneTok, &H1, curCmd, 0)
                    End If
                End Using
            End Using
            If useSavepoint Then Tx.Release("tds_stmt")
            Return True
        Catch ex As Exception
            If useSavepoint Then
                Try : Tx.Rollback("tds_stmt") : Catch : End Try
            End If
            Dim msg = If(TypeOf ex Is PostgresException, DirectCast(ex, PostgresException).MessageText, ex.Message)
            Log("error: " & msg & " | in: " & Clip(sql))
            ' Every failing statement is reported as error 50000 at severity 16, unlike SQL
            ' Server, which gives each error its own number, so client code that tests
            ' SqlException.Number always sees 50000.
            w.ErrorToken(50000, 16, msg)
            Return False
        End Try
    End Function

    ' Parameter values go as text of unknown type, so PostgreSQL infers their type from context (bytes as bytea).
    Function MakeParam(p As RpcParam) As NpgsqlParameter
        Dim np As New NpgsqlParameter With {.ParameterName = p.Name.TrimStart("@"c)}
        Dim v = p.Value
        If TypeOf v Is Byte() Then
            np.NpgsqlDbType = NpgsqlDbType.Bytea : np.Value = v
            Return np
        End If
        np.NpgsqlDbType = NpgsqlDbType.Unknown
        If v Is Nothing OrElse TypeOf v Is DBNull Then
            np.Value = DBNull.Value
        ElseIf TypeOf v Is Boolean Then
            np.Value = If(CBool(v), "1", "0")
        ElseIf TypeOf v Is DateTime Then
            np.Value = CDate(v).ToString("yyyy-MM-dd HH:mm:ss.FFFFFFF", CultureInfo.InvariantCulture).TrimEnd("."c)
        ElseIf TypeOf v Is DateTimeOffset Then
            np.Value = DirectCast(v, DateTimeOffset).ToString("yyyy-MM-dd HH:mm:ss.FFFFFFFzzz", CultureInfo.InvariantCulture)
        ElseIf TypeOf v Is Double Then
            np.Value = CDbl(v).ToString("R", CultureInfo.InvariantCulture)
        Else
            np.Value = Convert.ToString(v, CultureInfo.InvariantCulture)
        End If
        Return np
    End Function

    ' ---- RPC ----
    Sub Rpc(d As Byte(), w As TdsWriter)
        Dim r As New TdsReader(d)
        r.SkipAllHeaders()
        Dim nameLen = r.U16()
        Dim proc As String
        If nameLen = &HFFFF Then
            Dim id = r.U16()
            proc = If(id = 10, "sp_executesql", "#" & id)
        Else
            proc = r.UStr(nameLen)
        End If
        r.U16()   ' option flags
        Dim prms As New List(Of RpcParam)
        Dim ok As Boolean
        Try
            While r.Pos < d.Length AndAlso d(r.Pos) <> &H80 AndAlso d(r.Pos) <> &HFF AndAlso d(r.Pos) <> &HFE
                Dim p As New RpcParam With {.Name = r.BVarChar()}
                r.U8()   ' status flags
                p.Value = ParamValue.Read(r)
                prms.Add(p)
            End While
            Dim bare = proc.Replace("[", "").Replace("]", "")
            If bare.ToLowerInvariant().EndsWith("sp_executesql") Then
                Dim stmt = CStr(prms(0).Value)
                Log("rpc sp_executesql: " & Clip(stmt))
                ok = RunSql(stmt, prms.Skip(2).ToList(), w, True)
            ElseIf proc.StartsWith("#") Then
                Log("error: unsupported rpc " & proc)
                w.ErrorToken(50000, 16, "The SQL Server stand-in does not support RPC " & proc)
                ok = False
            Else
                Dim args = String.Join(", ", prms.Select(Function(p) p.Name.TrimStart("@"c) & " => @" & p.Name.TrimStart("@"c)))
                Log("rpc " & bare & "(" & String.Join(", ", prms.Select(Function(p) p.Name)) & ")")
                ok = RunSql("CALL " & bare & "(" & args & ")", prms, w, True)
            End If
        Catch ex As Exception
            Log("error: rpc: " & ex.Message)
            w.ErrorToken(50000, 16, ex.Message)
            ok = False
        End Try
        ' The return status is always 0 here, whereas SQL Server sends the procedure's own RETURN
        ' value.
        w.B(&H79) : w.I32(0)   ' RETURNSTATUS
        w.Done(&HFE, If(ok, 0, 2), 0, 0)
    End Sub

    ' ---- transaction manager requests ----
    Sub TransMgr(d As Byte(), w As TdsWriter)
        Dim r As New TdsReader(d)
        r.SkipAllHeaders()
        Dim kind = r.U16()
        Try
            Select Case kind
                Case 5   ' TM_BEGIN_XACT
                    BeginTx(r.U8(), w)
                Case 7, 8   ' TM_COMMIT_XACT, TM_ROLLBACK_XACT
                    Dim name = TmName(r)
                    Dim flags = r.U8()
                    If kind = 8 AndAlso name <> "" Then
                        Log("rollback to savepoint " & name)
                        Tx.Rollback(name)
                    Else
                        If Tx Is Nothing Then Throw New Exception("There is no open transaction.")
                        Log(If(kind = 7, "commit", "rollback"))
                        If kind = 7 Then Tx.Commit() Else Tx.Rollback()
                        Tx = Nothing
                        w.EnvBinary(If(kind = 7, 9, 10), New Byte() {}, BitConverter.GetBytes(TxId))
                    End If
                    If (flags And 1) <> 0 Then BeginTx(r.U8(), w)
                Case 9   ' TM_SAVE_XACT
                    Dim name = TmName(r)
                    Log("save transaction " & name)
                    Tx.Save(name)
                Case Else
                    ' Other request kinds, such as the distributed transaction requests, are
                    ' answered with a plain DONE and have no effect, unlike SQL Server, which
                    ' carries them out.
                    Log("transaction request " & kind & " ignored")
            End Select
            w.Done(&HFD, 0, 0, 0)
        Catch ex As Exception
            If Tx IsNot Nothing AndAlso Tx.Connection Is Nothing Then Tx = Nothing
            Dim msg = If(TypeOf ex Is PostgresException, DirectCast(ex, PostgresException).MessageText, ex.Message)
            Log("error: " & msg)
            w.ErrorToken(50000, 16, msg)
            w.Done(&HFD, 2, 0, 0)
        End Try
    End Sub

    ' Transaction names in TM requests: a byte count, then UCS-2 text.
    Function TmName(r As TdsReader) As String
        Dim n = r.U8()
        Return Encoding.Unicode.GetString(r.Bytes(n))
    End Function

    Sub BeginTx(iso As Integer, w As TdsWriter)
        If Tx IsNot Nothing Then Throw New Exception("A transaction is already open on this connection.")
        Dim lvl = Data.IsolationLevel.ReadCommitted
        ' Read uncommitted (1) runs as read committed and snapshot (5) as repeatable read here,
        ' while SQL Server gives both levels as asked.
        If iso = 3 OrElse iso = 5 Then lvl = Data.IsolationLevel.RepeatableRead
        If iso = 4 Then lvl = Data.IsolationLevel.Serializable
        Tx = Pg.BeginTransaction(lvl)
        TxId = Interlocked.Increment(TxCounter)
        Log("begin transaction " & TxId)
        w.EnvBinary(8, BitConverter.GetBytes(TxId), New Byte() {})
    End Sub
End Class
