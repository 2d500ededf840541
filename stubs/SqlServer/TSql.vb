' Stand-in for Microsoft SQL Server (TDS front end over PostgreSQL), used because SQL Server can't be had here.
' Translates the few T-SQL constructs the program uses into PostgreSQL, and maps result column names back
' to the spelling written in the query or in the schema file.

' One lexical token. K: "W" word, "Q" bracketed/quoted identifier, "S" string, "N" number, "P" punctuation,
' "V" @variable, " " blank, "C" comment.
Public Class Tok
    Public K As Char
    Public T As String
    Public Name As String
    Public After As String = ""   ' text emitted after T (added by the translation)
    Sub New(k As Char, t As String, Optional name As String = Nothing)
        Me.K = k : Me.T = t : Me.Name = name
    End Sub
    Function Sig() As Boolean
        Return K <> " "c AndAlso K <> "C"c
    End Function
    Function Lw() As String
        Return If(K = "W"c, T.ToLowerInvariant(), "")
    End Function
    Sub Blank()
        K = " "c : T = ""
    End Sub
End Class

Public Class Translated
    Public Stmts As New List(Of String)
    Public FirstWords As New List(Of String)
    Public Idents As New Dictionary(Of String, String)   ' lower case -> spelling in the query
End Class

Public Module TSql
    ReadOnly Reserved As New HashSet(Of String)(("all analyse analyze and any array as asc asymmetric both case cast check collate column " &
        "constraint create current_date current_role current_time current_timestamp current_user default deferrable desc " &
        "distinct do else end except false fetch for foreign from grant group having in initially intersect into lateral " &
        "leading limit localtime localtimestamp not null offset on only or order placing primary references returning " &
        "select session_user some symmetric table then to trailing true union unique user using variadic when where window with").Split(" "c))
    ReadOnly Hints As New HashSet(Of String)("nolock readuncommitted readcommitted rowlock updlock holdlock readpast tablock tablockx paglock nowait serializable repeatableread xlock".Split(" "c))
    ReadOnly ListEnd As New HashSet(Of String)("from into where group having order union except intersect limit offset window for".Split(" "c))
    ReadOnly Ops As String() = {"<=", ">=", "<>", "!=", "!<", "!>", "::", "||", "=>", ":="}

    Function IsIdChar(c As Char) As Boolean
        Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "$"c OrElse c = "#"c
    End Function

    ' [name] -> name (quoted when PostgreSQL needs it: reserved words in lower case, odd characters as written)
    Function BracketName(nm As String) As String
        ' Bracketed names are matched case-insensitively by SQL Server under its default
        ' collation, but PostgreSQL matches quoted names by case. So a reserved word such as
        ' [Order] becomes "order" in lower case, and a name with other characters keeps exactly
        ' the case written.
        If Regex.IsMatch(nm, "^[A-Za-z_][A-Za-z0-9_]*$") Then
            Return If(Reserved.Contains(nm.ToLowerInvariant()), """" & nm.ToLowerInvariant() & """", nm)
        End If
        Return """" & nm.Replace("""", """""") & """"
    End Function

    Function Tokenize(sql As String) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i = 0, n = sql.Length
        While i < n
            Dim c = sql(i)
            Dim j = i + 1
            If Char.IsWhiteSpace(c) Then
                While j < n AndAlso Char.IsWhiteSpace(sql(j)) : j += 1 : End While
                r.Add(New Tok(" "c, sql.Substring(i, j - i)))
            ElseIf c = "-"c AndAlso j < n AndAlso sql(j) = "-"c Then
                While j < n AndAlso sql(j) <> ControlChars.Lf : j += 1 : End While
                r.Add(New Tok("C"c, sql.Substring(i, j - i)))
            ElseIf c = "/"c AndAlso j < n AndAlso sql(j) = "*"c Then
                Dim e = sql.IndexOf("*/", j + 1, StringComparison.Ordinal)
                j = If(e < 0, n, e + 2)
                r.Add(New Tok("C"c, sql.Substring(i, j - i)))
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso j < n AndAlso sql(j) = "'"c) Then
                Dim st = If(c = "'"c, i, i + 1)
                j = st + 1
                Do
                    While j < n AndAlso sql(j) <> "'"c : j += 1 : End While
                    If j + 1 < n AndAlso sql(j + 1) = "'"c Then j += 2 Else Exit Do
                Loop
                j = Math.Min(j + 1, n)
                r.Add(New Tok("S"c, sql.Substring(st, j - st)))
            ElseIf c = "["c Then
                Dim sb As New StringBuilder
                Do
                    While j < n AndAlso sql(j) <> "]"c : sb.Append(sql(j)) : j += 1 : End While
                    If j + 1 < n AndAlso sql(j + 1) = "]"c Then sb.Append("]"c) : j += 2 Else Exit Do
                Loop
                j = Math.Min(j + 1, n)
                r.Add(New Tok("Q"c, BracketName(sb.ToString()), sb.ToString()))
            ElseIf c = """"c Then
                Dim e = sql.IndexOf(""""c, j)
                j = If(e < 0, n, e + 1)
                r.Add(New Tok("Q"c, sql.Substring(i, j - i), sql.Substring(i + 1, Math.Max(0, j - i - 2))))
            ElseIf c = "$"c AndAlso Regex.IsMatch(sql.Substring(i), "^\$[A-Za-z_]*\$") Then
                Dim tag = Regex.Match(sql.Substring(i), "^\$[A-Za-z_]*\$").Value
                Dim e = sql.IndexOf(tag, i + tag.Length, StringComparison.Ordinal)
                j = If(e < 0, n, e + tag.Length)
                r.Add(New Tok("S"c, sql.Substring(i, j - i)))
            ElseIf c = "@"c Then
                While j < n AndAlso (IsIdChar(sql(j)) OrElse sql(j) = "@"c) : j += 1 : End While
                r.Add(New Tok("V"c, sql.Substring(i, j - i)))
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                While j < n AndAlso IsIdChar(sql(j)) : j += 1 : End While
                r.Add(New Tok("W"c, sql.Substring(i, j - i), sql.Substring(i, j - i)))
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso j < n AndAlso Char.IsDigit(sql(j))) Then
                While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "."c) : j += 1 : End While
                r.Add(New Tok("N"c, sql.Substring(i, j - i)))
            Else
                If j < n AndAlso Ops.Contains(sql.Substring(i, 2)) Then j += 1
                r.Add(New Tok("P"c, sql.Substring(i, j - i)))
            End If
            i = j
        End While
        Return r
    End Function

    Function NextSig(t As List(Of Tok), k As Integer) As Integer
        For i = k + 1 To t.Count - 1
            If t(i).Sig() Then Return i
        Next
        Return -1
    End Function

    ' Does word w (at depth 0) begin a new statement, given the current statement's first word?
    Function StartsNew(w As String, first As String, seenMain As Boolean, prev As String) As Boolean
        If first = "create" OrElse first = "alter" OrElse first = "do" Then Return False
        If "union all except intersect on do for distinct".Split(" "c).Contains(prev) Then Return False
        Select Case w
            Case "select"
                Return Not ((first = "insert" OrElse first = "with") AndAlso Not seenMain)
            Case "insert", "update", "delete"
                Return Not (first = "with" AndAlso Not seenMain)
            Case "exec", "execute", "call", "declare"
                Return True
        End Select
        Return False
    End Function

    ' Splits a batch into statements at ';' and where a new statement plainly starts without one.
    Function SplitStatements(toks As List(Of Tok)) As List(Of List(Of Tok))
        Dim res As New List(Of List(Of Tok))
        Dim cur As New List(Of Tok)
        Dim depth = 0, first As String = Nothing, seenMain = False, prev = ""
        Dim k = 0
        While k < toks.Count
            Dim t = toks(k)
            If t.T = "(" AndAlso t.K = "P"c Then depth += 1
            If t.T = ")" AndAlso t.K = "P"c Then depth -= 1
            If depth <= 0 AndAlso t.K = "P"c AndAlso t.T = ";" Then
                If first IsNot Nothing Then res.Add(cur)
                cur = New List(Of Tok) : first = Nothing : prev = "" : depth = 0
                k += 1 : Continue While
            End If
            If depth = 0 AndAlso t.K = "W"c Then
                Dim w = t.Lw()
                If first IsNot Nothing AndAlso StartsNew(w, first, seenMain, prev) Then
                    res.Add(cur) : cur = New List(Of Tok) : first = Nothing
                End If
                If first Is Nothing Then
                    first = w : seenMain = False
                ElseIf "select values insert update delete".Split(" "c).Contains(w) Then
                    seenMain = True
                End If
            ElseIf first Is Nothing AndAlso t.Sig() Then
                first = t.T
            End If
            cur.Add(t)
            If t.Sig() Then prev = t.T.ToLowerInvariant()
            k += 1
        End While
        If first IsNot Nothing Then res.Add(cur)
        Return res
    End Function

    ' WITH (NOLOCK) and bare (NOLOCK) table hints are dropped.
    Sub DropHints(t As List(Of Tok))
        For k = 0 To t.Count - 1
            If t(k).K <> "P"c OrElse t(k).T <> "(" Then Continue For
            Dim i = NextSig(t, k)
            If i < 0 OrElse Not Hints.Contains(t(i).Lw()) Then Continue For
            Dim e = i
            While e >= 0 AndAlso t(e).T <> ")"
                If Not (Hints.Contains(t(e).Lw()) OrElse t(e).T = ",") Then Exit While
                e = NextSig(t, e)
            End While
            If e < 0 OrElse t(e).T <> ")" Then Continue For
            ' The hints are removed, not applied. So a NOLOCK read here runs at PostgreSQL's own
            ' isolation level and never reads uncommitted rows, unlike SQL Server.
            For x = k To e : t(x).Blank() : Next
            For x = k - 1 To 0 Step -1
                If t(x).Sig() Then
                    If t(x).Lw() = "with" Then t(x).Blank()
                    Exit For
                End If
            Next
        Next
    End Sub

    ' One SELECT: TOP n -> LIMIT n at the end of its query; select items "Alias = expr" -> "expr AS Alias".
    Sub FixSelect(t As List(Of Tok), k As Integer)
        Dim i = NextSig(t, k)
        If i >= 0 AndAlso (t(i).Lw() = "distinct" OrElse t(i).Lw() = "all") Then i = NextSig(t, i)
        Dim topN As String = Nothing
        If i >= 0 AndAlso t(i).Lw() = "top" Then
            Dim a = NextSig(t, i)
            t(i).Blank()
            If a >= 0 AndAlso t(a).T = "(" Then
                Dim b = NextSig(t, a), c = NextSig(t, b)
                ' Only one token is taken as the count, whereas SQL Server allows a whole
                ' expression inside the parentheses. A PERCENT or WITH TIES that follows is left
                ' in the text untranslated.
                topN = t(b).T : t(a).Blank() : t(b).Blank() : t(c).Blank() : i = NextSig(t, c)
            ElseIf a >= 0 Then
                topN = t(a).T : t(a).Blank() : i = NextSig(t, a)
            End If
        End If
        If i < 0 Then Return
        Dim depth = 0, itemStart = i, lastSig = -1
        For j = i To t.Count - 1
            Dim x = t(j)
            If x.K = "P"c AndAlso x.T = "(" Then depth += 1
            If x.K = "P"c AndAlso x.T = ")" Then
                If depth = 0 Then Exit For
                depth -= 1
            End If
            If depth = 0 AndAlso ListEnd.Contains(x.Lw()) Then Exit For
            If depth = 0 AndAlso x.K = "P"c AndAlso x.T = "," Then
                FixItem(t, itemStart, lastSig) : itemStart = j + 1 : Continue For
            End If
            If x.Sig() Then lastSig = j
        Next
        FixItem(t, itemStart, lastSig)
        If topN Is Nothing Then Return
        depth = 0 : lastSig = k
        For j = k + 1 To t.Count - 1
            If t(j).K = "P"c AndAlso t(j).T = "(" Then depth += 1
            If t(j).K = "P"c AndAlso t(j).T = ")" Then
                If depth = 0 Then Exit For
                depth -= 1
            End If
            If t(j).Sig() Then lastSig = j
        Next
        t(lastSig).After &= " LIMIT " & topN
    End Sub

    Sub FixItem(t As List(Of Tok), a As Integer, b As Integer)
        If b < 0 Then Return
        If Not t(a).Sig() Then a = NextSig(t, a)
        If a < 0 OrElse a >= b OrElse Not (t(a).K = "W"c OrElse t(a).K = "Q"c) Then Return
        Dim e = NextSig(t, a)
        If e < 0 OrElse e >= b OrElse t(e).K <> "P"c OrElse t(e).T <> "=" Then Return
        Dim name = t(a).T
        t(a).Blank() : t(e).Blank()
        t(b).After &= " AS " & name
    End Sub

    Public Function Translate(sql As String) As Translated
        Dim res As New Translated
        Dim toks = Tokenize(sql)
        For Each x In toks
            If (x.K = "W"c OrElse x.K = "Q"c) AndAlso x.Name <> "" Then
                Dim l = x.Name.ToLowerInvariant()
                Dim have As String = Nothing
                ' When a name is spelled several ways in one query, the first spelling that is not
                ' all lower case is used for every column of that name. SQL Server keeps each
                ' alias as written.
                If Not res.Idents.TryGetValue(l, have) OrElse (have = l AndAlso x.Name <> l) Then res.Idents(l) = x.Name
            End If
        Next
        For Each st In SplitStatements(toks)
            DropHints(st)
            For k = 0 To st.Count - 1
                If st(k).Lw() = "select" Then FixSelect(st, k)
            Next
            Dim sb As New StringBuilder
            For Each x In st : sb.Append(x.T).Append(x.After) : Next
            Dim s = sb.ToString().Trim()
            If s = "" Then Continue For
            res.Stmts.Add(s)
            Dim fw = st.FirstOrDefault(Function(x) x.Sig())
            res.FirstWords.Add(If(fw Is Nothing, "", fw.T.ToLowerInvariant()))
        Next
        Return res
    End Function

    ' ---- column names: query text first, then the names file (db/schema.sql) ----
    Dim namesMap As Dictionary(Of String, String)
    Dim namesStamp As DateTime
    ReadOnly namesLock As New Object

    Function NamesPath() As String
        Dim p = Environment.GetEnvironmentVariable("SQLSTUB_NAMES")
        If Not String.IsNullOrEmpty(p) Then Return Path.GetFullPath(p)
        Dim d = New DirectoryInfo(AppContext.BaseDirectory)
        While d IsNot Nothing AndAlso Not File.Exists(Path.Combine(d.FullName, "SqlServer.vbproj"))
            d = d.Parent
        End While
        Dim proj = If(d Is Nothing, AppContext.BaseDirectory, d.FullName)
        Return Path.GetFullPath(Path.Combine(proj, "..", "..", "db", "schema.sql"))
    End Function

    Function SchemaName(lower As String) As String
        SyncLock namesLock
            Dim p = NamesPath()
            If Not File.Exists(p) Then Return Nothing
            Dim stamp = File.GetLastWriteTimeUtc(p)
            If namesMap Is Nothing OrElse stamp <> namesStamp Then
                namesMap = New Dictionary(Of String, String)
                namesStamp = stamp
                For Each m As Match In Regex.Matches(File.ReadAllText(p), "[A-Za-z_][A-Za-z0-9_]*")
                    Dim l = m.Value.ToLowerInvariant()
                    Dim have As String = Nothing
                    If Not namesMap.TryGetValue(l, have) OrElse (have = l AndAlso m.Value <> l) Then namesMap(l) = m.Value
                Next
            End If
            Dim r As String = Nothing
            namesMap.TryGetValue(lower, r)
            Return r
        End SyncLock
    End Function

    ''' <summary>
    ''' SQL Server returns each column name spelled as in its alias or definition. Here a lower-case
    ''' PostgreSQL name is recased from the query text first, then from the schema file, and a name
    ''' found in neither comes back in lower case.
    ''' </summary>
    Public Function ColumnName(pgName As String, tr As Translated) As String
        If pgName = "?column?" Then Return ""
        If pgName <> pgName.ToLowerInvariant() Then Return pgName
        Dim r As String = Nothing
        If tr IsNot Nothing AndAlso tr.Idents.TryGetValue(pgName, r) Then Return r
        r = SchemaName(pgName)
        Return If(r, pgName)
    End Function
End Module
