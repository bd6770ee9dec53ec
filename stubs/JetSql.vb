' Stand-in for the Jet 4.0 SQL dialect (part of the System.Data.OleDb stand-in in OleDb.vb):
' rewrites the Jet SQL the program sends into SQLite SQL and supplies Jet's functions
' (Year, Val, Mid, Left, Right, IsNull, Now, DateDiff, CDate, CStr, & concatenation) as SQLite functions.
Namespace Global.System.Data.OleDb

    Friend Class JetTok
        Public Kind As Char   ' W word, B [bracket], S 'string', N number, O operator, _ space
        Public Text As String
        Public Sub New(k As Char, t As String)
            Kind = k : Text = t
        End Sub
        Public Function Is_(s As String) As Boolean
            Return (Kind = "W"c OrElse Kind = "O"c) AndAlso String.Equals(Text, s, StringComparison.OrdinalIgnoreCase)
        End Function
        Public ReadOnly Property IsName As Boolean
            Get
                Return Kind = "W"c OrElse Kind = "B"c
            End Get
        End Property
    End Class

    Friend Class JetSql
        Friend Const DateFormat As String = "yyyy-MM-dd HH:mm:ss"
        Private Shared ReadOnly Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        Private Shared ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "SELECT", "FROM", "WHERE", "AND", "OR", "NOT", "ON", "IN", "AS", "BY", "HAVING", "UNION", "JOIN",
            "SET", "VALUES", "LIKE", "IS", "BETWEEN", "THEN", "ELSE", "WHEN", "CASE", "DISTINCT", "INTO", "ALL"}

        ' ---------- dates ----------
        Friend Shared Function FormatDate(d As DateTime) As String
            Return d.ToString(DateFormat, Inv)
        End Function

        ' A date as Jet would take it from text: stored form, Russian dd.MM.yyyy, or invariant.
        Friend Shared Function ToDate(v As Object, ByRef d As DateTime) As Boolean
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return False
            If TypeOf v Is DateTime Then d = CType(v, DateTime) : Return True
            If TypeOf v Is Double OrElse TypeOf v Is Long Then d = DateTime.FromOADate(CDbl(v)) : Return True
            Dim s = v.ToString().Trim()
            If DateTime.TryParseExact(s, {DateFormat, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-ddTHH:mm:ss"}, Inv, Globalization.DateTimeStyles.None, d) Then Return True
            If DateTime.TryParse(s, New Globalization.CultureInfo("ru-RU"), Globalization.DateTimeStyles.None, d) Then Return True
            Return DateTime.TryParse(s, Inv, Globalization.DateTimeStyles.None, d)
        End Function

        ' ---------- tokens ----------
        Friend Shared Function Tokenize(sql As String) As List(Of JetTok)
            Dim r As New List(Of JetTok)
            Dim i = 0, n = sql.Length
            While i < n
                Dim c = sql(i), j = i + 1
                If Char.IsWhiteSpace(c) Then
                    While j < n AndAlso Char.IsWhiteSpace(sql(j)) : j += 1 : End While
                    r.Add(New JetTok("_"c, " "))
                ElseIf c = "'"c OrElse c = """"c Then
                    While j < n
                        If sql(j) = c Then
                            If j + 1 < n AndAlso sql(j + 1) = c Then j += 2 Else Exit While
                        Else
                            j += 1
                        End If
                    End While
                    j = Math.Min(j + 1, n)
                    Dim body = sql.Substring(i + 1, Math.Max(0, j - i - 2))
                    If c = """"c Then body = body.Replace("""""", """").Replace("'", "''")
                    r.Add(New JetTok("S"c, "'" & body & "'"))
                ElseIf c = "["c Then
                    While j < n AndAlso sql(j) <> "]"c : j += 1 : End While
                    j = Math.Min(j + 1, n)
                    r.Add(New JetTok("B"c, sql.Substring(i, j - i)))
                ElseIf c = "#"c AndAlso sql.IndexOf("#"c, j) > 0 Then
                    j = sql.IndexOf("#"c, j) + 1
                    Dim d As DateTime
                    If DateTime.TryParse(sql.Substring(i + 1, j - i - 2), Inv, Globalization.DateTimeStyles.None, d) Then
                        r.Add(New JetTok("S"c, "'" & FormatDate(d) & "'"))   ' #m/d/yyyy# is month/day/year
                    Else
                        j = i + 1 : r.Add(New JetTok("O"c, "#"))
                    End If
                ElseIf Char.IsLetterOrDigit(c) OrElse c = "_"c Then
                    While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c) : j += 1 : End While
                    Dim w = sql.Substring(i, j - i)
                    If Char.IsDigit(c) AndAlso w.All(Function(ch) Char.IsDigit(ch)) Then
                        If j + 1 < n AndAlso sql(j) = "."c AndAlso Char.IsDigit(sql(j + 1)) Then
                            j += 1
                            While j < n AndAlso Char.IsDigit(sql(j)) : j += 1 : End While
                        End If
                        r.Add(New JetTok("N"c, sql.Substring(i, j - i)))
                    ElseIf Char.IsDigit(c) Then
                        r.Add(New JetTok("B"c, "[" & w & "]"))             ' digit-leading name: 1_ВидИспользованияЛесов
                    Else
                        r.Add(New JetTok("W"c, w))
                    End If
                Else
                    If j < n AndAlso {"<>", "<=", ">=", "||", "!="}.Contains(sql.Substring(i, 2)) Then j += 1
                    r.Add(New JetTok("O"c, sql.Substring(i, j - i)))
                End If
                i = j
            End While
            Return r
        End Function

        Friend Shared Function Join(t As IEnumerable(Of JetTok)) As String
            Return String.Concat(t.Select(Function(x) x.Text))
        End Function

        Private Shared Function NextNs(t As List(Of JetTok), i As Integer) As Integer
            i += 1
            While i < t.Count AndAlso t(i).Kind = "_"c : i += 1 : End While
            Return i
        End Function
        Private Shared Function PrevNs(t As List(Of JetTok), i As Integer) As Integer
            i -= 1
            While i >= 0 AndAlso t(i).Kind = "_"c : i -= 1 : End While
            Return i
        End Function
        Private Shared Function Match(t As List(Of JetTok), i As Integer) As Integer ' "(" at i -> index of ")"
            Dim d = 0
            For k = i To t.Count - 1
                If t(k).Is_("(") Then d += 1
                If t(k).Is_(")") Then d -= 1 : If d = 0 Then Return k
            Next
            Return t.Count - 1
        End Function
        Private Shared Function MatchBack(t As List(Of JetTok), i As Integer) As Integer ' ")" at i -> "("
            Dim d = 0
            For k = i To 0 Step -1
                If t(k).Is_(")") Then d += 1
                If t(k).Is_("(") Then d -= 1 : If d = 0 Then Return k
            Next
            Return 0
        End Function
        ' Index of the first word w at paren depth 0 in t(from..to).
        Private Shared Function Find(t As List(Of JetTok), w As String, from As Integer, Optional upto As Integer = -1) As Integer
            If upto < 0 Then upto = t.Count - 1
            Dim d = 0
            For k = from To upto
                If t(k).Is_("(") Then d += 1
                If t(k).Is_(")") Then d -= 1
                If d = 0 AndAlso t(k).Is_(w) Then Return k
            Next
            Return -1
        End Function

        ' ---------- the rewrite ----------
        Friend Shared Function Rewrite(sql As String, cn As OleDbConnection, args As List(Of Object)) As String
            Dim t = Tokenize(sql.Trim().TrimEnd(";"c).Trim())
            ' token-local rewrites
            For i = 0 To t.Count - 1
                Dim k = t(i)
                If k.Kind = "B"c AndAlso k.Text.Contains(".") Then            ' [A.B] -> [A].[B]
                    k.Text = "[" & k.Text.Trim("["c, "]"c).Replace(".", "].[") & "]"
                ElseIf k.Is_("!") Then
                    k.Text = "."
                ElseIf k.Kind = "N"c AndAlso i > 0 AndAlso (t(i - 1).Is_(".") OrElse (PrevNs(t, i) >= 0 AndAlso t(PrevNs(t, i)).Is_("AS"))) Then
                    k.Kind = "B"c : k.Text = "[" & k.Text & "]"                  ' AS 010001, [q].01
                ElseIf k.Kind = "W"c AndAlso NextNs(t, i) < t.Count AndAlso t(NextNs(t, i)).Is_("(") Then
                    If k.Is_("Left") Then k.Text = "JLEFT"
                    If k.Is_("Right") Then k.Text = "JRIGHT"
                    If k.Is_("IsNull") Then k.Text = "JISNULL"
                ElseIf k.Is_("*") AndAlso PrevNs(t, i) >= 0 AndAlso t(PrevNs(t, i)).Is_("DELETE") Then
                    k.Kind = "_"c : k.Text = ""                                  ' DELETE * FROM
                ElseIf k.Is_("+") AndAlso ((PrevNs(t, i) >= 0 AndAlso t(PrevNs(t, i)).Kind = "S"c) OrElse (NextNs(t, i) < t.Count AndAlso t(NextNs(t, i)).Kind = "S"c)) Then
                    k.Text = "||"                                                ' '01.' + ...
                End If
            Next
            Concat(t)
            AttachExternal(t, cn)
            OrderBeforeUnion(t)
            GroupByConstants(t)
            t = MultiTableDelete(t)
            t = UpdateStatement(t)
            Dim s = Join(t)
            If t.Count > 0 AndAlso t(0).Is_("INSERT") Then s = InsertByName(t, cn, args)
            Return s
        End Function

        ' a & b & c  ->  JCONCAT(a, b, c)   (Null & Null is Null, otherwise Null counts as '')
        Private Shared Sub Concat(t As List(Of JetTok))
            Do
                Dim amp = t.FindIndex(Function(x) x.Is_("&"))
                If amp < 0 Then Exit Do
                ' left primary
                Dim e = PrevNs(t, amp), s = e
                If t(e).Is_(")") Then
                    s = MatchBack(t, e)
                    Dim p = PrevNs(t, s)
                    If p >= 0 AndAlso t(p).Kind = "W"c AndAlso Not Keywords.Contains(t(p).Text) Then s = p
                Else
                    While s >= 2 AndAlso t(s - 1).Is_(".") AndAlso t(s - 2).IsName : s -= 2 : End While
                End If
                Dim parts As New List(Of List(Of JetTok)) From {t.GetRange(s, e - s + 1)}
                Dim last = amp
                Do
                    Dim a = NextNs(t, last), b = a
                    If t(a).Is_("(") Then
                        b = Match(t, a)
                    ElseIf t(a).Kind = "W"c AndAlso NextNs(t, a) < t.Count AndAlso t(NextNs(t, a)).Is_("(") Then
                        b = Match(t, NextNs(t, a))
                    Else
                        While b + 2 < t.Count AndAlso t(b + 1).Is_(".") AndAlso t(b + 2).IsName : b += 2 : End While
                    End If
                    parts.Add(t.GetRange(a, b - a + 1))
                    last = b
                    Dim nx = NextNs(t, b)
                    If nx < t.Count AndAlso t(nx).Is_("&") Then last = nx Else Exit Do
                Loop
                Dim repl As New List(Of JetTok) From {New JetTok("W"c, "JCONCAT"), New JetTok("O"c, "(")}
                For pi = 0 To parts.Count - 1
                    If pi > 0 Then repl.Add(New JetTok("O"c, ","))
                    repl.AddRange(parts(pi))
                Next
                repl.Add(New JetTok("O"c, ")"))
                t.RemoveRange(s, last - s + 1)
                t.InsertRange(s, repl)
            Loop
        End Sub

        ' FROM a JOIN b ... IN '<file>'  ->  ATTACH '<file>' AS extN; FROM extN.a JOIN extN.b ...
        Private Shared Sub AttachExternal(t As List(Of JetTok), cn As OleDbConnection)
            For i = 0 To t.Count - 1
                If Not t(i).Is_("IN") Then Continue For
                Dim f = NextNs(t, i)
                If f >= t.Count OrElse t(f).Kind <> "S"c Then Continue For
                Dim alias_ = cn.AttachFile(t(f).Text.Substring(1, t(f).Text.Length - 2).Replace("''", "'"))
                For k = i To f : t(k).Kind = "_"c : t(k).Text = If(k = i, " ", "") : Next
                ' back to the FROM of this SELECT
                Dim d = 0, fromAt = -1
                For k = i - 1 To 0 Step -1
                    If t(k).Is_(")") Then d += 1
                    If t(k).Is_("(") Then d -= 1
                    If d < 0 Then Exit For
                    If d = 0 AndAlso t(k).Is_("FROM") Then fromAt = k : Exit For
                Next
                If fromAt < 0 Then Continue For
                For k = fromAt To i - 1
                    If t(k).Is_("FROM") OrElse t(k).Is_("JOIN") Then
                        Dim n = NextNs(t, k)
                        While n < i AndAlso t(n).Is_("(") : n = NextNs(t, n) : End While
                        If n < i AndAlso t(n).IsName AndAlso Not t(n).Is_("SELECT") Then t(n).Text = alias_ & "." & t(n).Text
                    End If
                Next
            Next
        End Sub

        ' SELECT ... ORDER BY x UNION SELECT ...  ->  SELECT ... UNION SELECT ... ORDER BY x
        Private Shared Sub OrderBeforeUnion(t As List(Of JetTok))
            Dim o = Find(t, "ORDER", 0)
            If o < 0 Then Return
            Dim u = Find(t, "UNION", o)
            If u < 0 Then Return
            Dim ord = t.GetRange(o, u - o)
            t.RemoveRange(o, u - o)
            t.Add(New JetTok("_"c, " "))
            t.AddRange(ord)
        End Sub

        ' GROUP BY ..., 10, 0, ...: Jet groups by constants, SQLite would read column numbers; drop them.
        Private Shared Sub GroupByConstants(t As List(Of JetTok))
            For g = 0 To t.Count - 1
                If Not (t(g).Is_("GROUP") AndAlso NextNs(t, g) < t.Count AndAlso t(NextNs(t, g)).Is_("BY")) Then Continue For
                Dim start = NextNs(t, g) + 1, d = 0, k = start, itemStart = start
                Dim items As New List(Of Tuple(Of Integer, Integer))
                While k <= t.Count
                    Dim endItem = (k = t.Count)
                    If Not endItem Then
                        If t(k).Is_("(") Then d += 1
                        If t(k).Is_(")") Then d -= 1
                        If d < 0 OrElse (d = 0 AndAlso (t(k).Is_("HAVING") OrElse t(k).Is_("ORDER") OrElse t(k).Is_("UNION"))) Then endItem = True
                    End If
                    If endItem OrElse (d = 0 AndAlso t(k).Is_(",")) Then
                        items.Add(Tuple.Create(itemStart, k - 1))
                        itemStart = k + 1
                        If endItem Then Exit While
                    End If
                    k += 1
                End While
                Dim keep = items.Where(Function(it) Not t.Skip(it.Item1).Take(it.Item2 - it.Item1 + 1).Where(Function(x) x.Kind <> "_"c).All(Function(x) x.Kind = "N"c)).ToList()
                If keep.Count = items.Count Then Continue For
                Dim repl As New List(Of JetTok)
                For Each it In keep
                    If repl.Count > 0 Then repl.Add(New JetTok("O"c, ","))
                    repl.AddRange(t.GetRange(it.Item1, it.Item2 - it.Item1 + 1))
                Next
                repl.Add(New JetTok("_"c, " "))
                Dim a = items(0).Item1, b = items(items.Count - 1).Item2
                t.RemoveRange(a, b - a + 1)
                If keep.Count = 0 Then
                    t.RemoveRange(g, start - g) ' the GROUP BY words
                    t.Insert(g, New JetTok("_"c, " "))
                Else
                    t.InsertRange(a, repl)
                End If
                Return
            Next
        End Sub

        ' First table of a FROM clause and the name its rows go by (alias or table).
        Private Shared Sub FirstTable(t As List(Of JetTok), fromAt As Integer, ByRef table As String, ByRef ref As String)
            Dim n = NextNs(t, fromAt)
            While t(n).Is_("(") : n = NextNs(t, n) : End While
            table = t(n).Text : ref = table
            Dim a = NextNs(t, n)
            If a < t.Count AndAlso t(a).Is_("AS") Then ref = t(NextNs(t, a)).Text
        End Sub

        ' DELETE Base.* FROM t AS Base INNER JOIN ... WHERE w  ->  DELETE FROM t WHERE rowid IN (SELECT Base.rowid FROM ... WHERE w)
        Private Shared Function MultiTableDelete(t As List(Of JetTok)) As List(Of JetTok)
            If t.Count = 0 OrElse Not t(0).Is_("DELETE") Then Return t
            Dim f = Find(t, "FROM", 0)
            If f < 0 Then Return t
            Dim between = t.GetRange(1, f - 1).Any(Function(x) x.Kind <> "_"c)
            Dim w = Find(t, "WHERE", f)
            Dim fromEnd = If(w < 0, t.Count, w)
            Dim complex = t.GetRange(f + 1, fromEnd - f - 1).Any(Function(x) x.Is_("JOIN") OrElse x.Is_("(") OrElse x.Is_(","))
            If Not between AndAlso Not complex Then Return t
            Dim table As String = Nothing, ref As String = Nothing
            FirstTable(t, f, table, ref)
            Dim q = NextNs(t, 0)
            If between AndAlso t(q).IsName AndAlso NextNs(t, q) < f AndAlso t(NextNs(t, q)).Is_(".") Then ref = t(q).Text
            Return Tokenize("DELETE FROM " & table & " WHERE rowid IN (SELECT " & ref & ".rowid " & Join(t.Skip(f)) & ")")
        End Function

        ' UPDATE a INNER JOIN b ON ... SET a.x = b.y WHERE w  ->  correlated row-value update;
        ' UPDATE t SET t.x = ...  ->  UPDATE t SET x = ...
        Private Shared Function UpdateStatement(t As List(Of JetTok)) As List(Of JetTok)
            If t.Count = 0 OrElse Not t(0).Is_("UPDATE") Then Return t
            Dim s = Find(t, "SET", 0)
            If s < 0 Then Return t
            Dim w = Find(t, "WHERE", s)
            Dim setEnd = If(w < 0, t.Count, w)
            Dim cols As New List(Of String), vals As New List(Of String), quals As New List(Of String)
            Dim k = s + 1, st = s + 1, d = 0
            While k <= setEnd
                If k < setEnd AndAlso t(k).Is_("(") Then d += 1
                If k < setEnd AndAlso t(k).Is_(")") Then d -= 1
                If k = setEnd OrElse (d = 0 AndAlso t(k).Is_(",")) Then
                    Dim part = t.GetRange(st, k - st)
                    Dim eq = part.FindIndex(Function(x) x.Is_("="))
                    Dim lhs = part.Take(eq).Where(Function(x) x.Kind <> "_"c).ToList()
                    cols.Add(lhs.Last().Text)
                    quals.Add(If(lhs.Count >= 3, lhs(0).Text, Nothing))
                    vals.Add(Join(part.Skip(eq + 1)))
                    st = k + 1
                End If
                k += 1
            End While
            Dim spec = t.GetRange(1, s - 1)
            Dim whereTxt = If(w < 0, "", Join(t.Skip(w + 1)))
            If Not spec.Any(Function(x) x.Is_("JOIN")) Then
                Dim sets = Enumerable.Range(0, cols.Count).Select(Function(i) cols(i) & " =" & vals(i))
                Return Tokenize("UPDATE " & Join(spec) & " SET " & String.Join(", ", sets) & If(w < 0, "", " WHERE " & whereTxt))
            End If
            ' target: the table whose alias or name qualifies the first SET column
            Dim ref = quals(0), table As String = Nothing
            Dim sp = spec.Where(Function(x) x.Kind <> "_"c).ToList()
            For i = 0 To sp.Count - 1
                If ref IsNot Nothing AndAlso i + 2 < sp.Count AndAlso sp(i + 1).Is_("AS") AndAlso String.Equals(sp(i + 2).Text.Trim("["c, "]"c), ref.Trim("["c, "]"c), StringComparison.OrdinalIgnoreCase) Then table = sp(i).Text
            Next
            If table Is Nothing Then
                If ref Is Nothing Then
                    Dim first = sp.First(Function(x) x.IsName)
                    table = first.Text : ref = first.Text
                Else
                    table = ref
                End If
            End If
            Dim cond = If(w < 0, "", " AND (" & whereTxt & ")")
            Return Tokenize("UPDATE " & table & " AS JetU SET (" & String.Join(", ", cols) & ") = (SELECT " & String.Join(", ", vals) &
                            " FROM " & Join(spec) & " WHERE " & ref & ".rowid = JetU.rowid" & cond & " LIMIT 1) WHERE JetU.rowid IN (SELECT " &
                            ref & ".rowid FROM " & Join(spec) & If(w < 0, "", " WHERE " & whereTxt) & ")")
        End Function

        ' INSERT INTO t SELECT ... (no column list): Jet matches the SELECT's output names to t's fields.
        Private Shared Function InsertByName(t As List(Of JetTok), cn As OleDbConnection, args As List(Of Object)) As String
            Dim i = NextNs(t, 0)
            If Not t(i).Is_("INTO") Then Return Join(t)
            Dim tb = NextNs(t, i)
            Dim sel = NextNs(t, tb)
            If sel >= t.Count OrElse Not t(sel).Is_("SELECT") Then Return Join(t)
            Dim selectTxt = Join(t.Skip(sel))
            Dim outNames = cn.ColumnNames("SELECT * FROM (" & selectTxt & ") LIMIT 0", args)
            Dim target = cn.ColumnNames("SELECT * FROM " & t(tb).Text & " LIMIT 0", Nothing)
            Dim useCols As New List(Of String), useOut As New List(Of String)
            For Each o In outNames
                Dim bare = Text.RegularExpressions.Regex.Replace(o, ":\d+$", "")   ' SQLite names some t.* columns "name:1"
                Dim m = target.FirstOrDefault(Function(x) String.Equals(x, bare, StringComparison.OrdinalIgnoreCase))
                If m IsNot Nothing AndAlso Not useCols.Contains(m) Then useCols.Add(m) : useOut.Add(o)
            Next
            Return "INSERT INTO " & t(tb).Text & " (" & String.Join(", ", useCols.Select(Function(c) "[" & c & "]")) & ") SELECT " &
                   String.Join(", ", useOut.Select(Function(c) "[" & c & "]")) & " FROM (" & selectTxt & ")"
        End Function

        ' Jet reads an alias defined in the same SELECT list (MF:579): put the aliased expression in its place.
        Friend Shared Function InlineAlias(sql As String, name As String) As String
            Dim t = Tokenize(sql)
            Dim f = Find(t, "FROM", 0)
            If f < 0 Then Return Nothing
            Dim d = 0, st = 1, expr As List(Of JetTok) = Nothing
            For k = 1 To f
                If t(k).Is_("(") Then d += 1
                If t(k).Is_(")") Then d -= 1
                If k = f OrElse (d = 0 AndAlso t(k).Is_(",")) Then
                    Dim ns = t.GetRange(st, k - st).Where(Function(x) x.Kind <> "_"c).ToList()
                    If ns.Count >= 3 AndAlso ns(ns.Count - 2).Is_("AS") AndAlso String.Equals(ns.Last().Text, name, StringComparison.OrdinalIgnoreCase) Then
                        expr = ns.Take(ns.Count - 2).ToList()
                    End If
                    st = k + 1
                End If
            Next
            If expr Is Nothing Then Return Nothing
            Dim r As New List(Of JetTok)
            For k = 0 To t.Count - 1
                If k < f AndAlso t(k).Kind = "W"c AndAlso String.Equals(t(k).Text, name, StringComparison.OrdinalIgnoreCase) AndAlso
                   Not t(PrevNs(t, k)).Is_("AS") AndAlso Not t(PrevNs(t, k)).Is_(".") Then
                    r.Add(New JetTok("O"c, "(")) : r.AddRange(expr) : r.Add(New JetTok("O"c, ")"))
                Else
                    r.Add(t(k))
                End If
            Next
            Return Join(r)
        End Function

        ' ---------- Jet's functions ----------
        Private Shared Registered As Boolean
        Friend Shared Sub RegisterFunctions()
            If Registered Then Return
            Registered = True
            For Each ty In {GetType(FnYear), GetType(FnVal), GetType(FnMid), GetType(FnLeft), GetType(FnRight), GetType(FnIsNull),
                            GetType(FnNow), GetType(FnDateDiff), GetType(FnCDate), GetType(FnCStr), GetType(FnConcat)}
                Global.Mono.Data.Sqlite.SqliteFunction.RegisterFunction(ty)
            Next
        End Sub
        Friend Shared Function IsNull(v As Object) As Boolean
            Return v Is Nothing OrElse TypeOf v Is DBNull
        End Function
        Friend Shared Function Str(v As Object) As String
            If TypeOf v Is Double Then Return CDbl(v).ToString("R", Inv)
            Return Convert.ToString(v, Inv)
        End Function
    End Class

    ''' <summary>
    ''' Returns Null for a value that ToDate cannot read as a date, where Jet's Year gives an error
    ''' for such input.
    ''' </summary>
    <Global.Mono.Data.Sqlite.SqliteFunction(Name:="YEAR", Arguments:=1, FuncType:=Global.Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnYear
        Inherits Global.Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(a() As Object) As Object
            Dim d As DateTime
            If JetSql.ToDate(a(0), d) Then Return CLng(d.Year)
            Return DBNull.Value
        End Function
    End Class

    <Global.Mono.Data.Sqlite.SqliteFunction(Name:="VAL", Arguments:=1, FuncType:=Global.Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnVal
        Inherits Global.Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(a() As Object) As Object
            If JetSql.IsNull(a(0)) Then Return DBNull.Value
            Return Microsoft.VisualBasic.Conversion.Val(JetSql.Str(a(0)))
        End Function
    End Class

    <Global.Mono.Data.Sqlite.SqliteFunction(Name:="MID", Arguments:=-1, FuncType:=Global.Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnMid
        Inherits Global.Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(a() As Object) As Object
            If JetSql.IsNull(a(0)) Then Return DBNull.Value
            If a.Length > 2 Then Return Microsoft.VisualBasic.Strings.Mid(JetSql.Str(a(0)), CInt(a(1)), CInt(a(2)))
            Return Microsoft.VisualBasic.Strings.Mid(JetSql.Str(a(0)), CInt(a(1)))
        End Function
    End Class

    <Global.Mono.Data.Sqlite.SqliteFunction(Name:="JLEFT", Arguments:=2, FuncType:=Global.Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnLeft
        Inherits Global.Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(a() As Object) As Object
            If JetSql.IsNull(a(0)) Then Return DBNull.Value
            Return Microsoft.VisualBasic.Strings.Left(JetSql.Str(a(0)), CInt(a(1)))
        End Function
    End Class

    <Global.Mono.Data.Sqlite.SqliteFunction(Name:="JRIGHT", Arguments:=2, FuncType:=Global.Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnRight
        Inherits Global.Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(a() As Object) As Object
            If JetSql.IsNull(a(0)) Then Return DBNull.Value
            Return Microsoft.VisualBasic.Strings.Right(JetSql.Str(a(0)), CInt(a(1)))
        End Function
    End Class

    ''' <summary>
    ''' Returns 1 for Null and 0 otherwise, whereas Jet's IsNull yields its Boolean True, which is
    ''' -1, and False, which is 0. A query that compares the result with -1 or True matches no rows
    ''' here.
    ''' </summary>
    <Global.Mono.Data.Sqlite.SqliteFunction(Name:="JISNULL", Arguments:=1, FuncType:=Global.Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnIsNull
        Inherits Global.Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(a() As Object) As Object
            Return If(JetSql.IsNull(a(0)), 1L, 0L)
        End Function
    End Class

    ''' <summary>
    ''' Returns the current local time as text in the stored yyyy-MM-dd HH:mm:ss form, not as a
    ''' Date/Time value the way Jet's Now does. It therefore compares with stored dates as a string.
    ''' </summary>
    <Global.Mono.Data.Sqlite.SqliteFunction(Name:="NOW", Arguments:=0, FuncType:=Global.Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnNow
        Inherits Global.Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(a() As Object) As Object
            Return JetSql.FormatDate(DateTime.Now)
        End Function
    End Class

    ' DateDiff('d', a, b): whole days from a to b.
    <Global.Mono.Data.Sqlite.SqliteFunction(Name:="DATEDIFF", Arguments:=3, FuncType:=Global.Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnDateDiff
        Inherits Global.Mono.Data.Sqlite.SqliteFunction
        ''' <summary>
        ''' Registered with exactly three arguments, so the optional first-day-of-week and
        ''' first-week-of-year arguments that Jet's DateDiff accepts cannot be passed. A date that
        ''' ToDate cannot read gives Null here.
        ''' </summary>
        Public Overrides Function Invoke(a() As Object) As Object
            Dim d1, d2 As DateTime
            If Not JetSql.ToDate(a(1), d1) OrElse Not JetSql.ToDate(a(2), d2) Then Return DBNull.Value
            Return CLng(Microsoft.VisualBasic.DateAndTime.DateDiff(JetSql.Str(a(0)), d1, d2))
        End Function
    End Class

    ''' <summary>
    ''' Gives the date as text in the stored format rather than as a Date/Time value, as Jet's CDate
    ''' would. Input that ToDate cannot read gives Null.
    ''' </summary>
    <Global.Mono.Data.Sqlite.SqliteFunction(Name:="CDATE", Arguments:=1, FuncType:=Global.Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnCDate
        Inherits Global.Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(a() As Object) As Object
            Dim d As DateTime
            If JetSql.ToDate(a(0), d) Then Return JetSql.FormatDate(d)
            Return DBNull.Value
        End Function
    End Class

    <Global.Mono.Data.Sqlite.SqliteFunction(Name:="CSTR", Arguments:=1, FuncType:=Global.Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnCStr
        Inherits Global.Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(a() As Object) As Object
            If JetSql.IsNull(a(0)) Then Return DBNull.Value
            Return Convert.ToString(a(0))
        End Function
    End Class

    <Global.Mono.Data.Sqlite.SqliteFunction(Name:="JCONCAT", Arguments:=-1, FuncType:=Global.Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnConcat
        Inherits Global.Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(a() As Object) As Object
            If a.All(Function(x) JetSql.IsNull(x)) Then Return DBNull.Value
            Return String.Concat(a.Select(Function(x) If(JetSql.IsNull(x), "", Convert.ToString(x))))
        End Function
    End Class
End Namespace
