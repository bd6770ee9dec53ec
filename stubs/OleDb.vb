' Stand-in for System.Data.OleDb with the Microsoft.Jet.OLEDB.4.0 provider (Mono's System.Data.OleDb is not
' implemented and there is no Jet engine on Linux). The .mdb/.dat database files are SQLite files, reached through
' Mono.Data.Sqlite; the Jet SQL is rewritten by JetSql.vb. Jet's Excel ISAM (Extended Properties="Excel 8.0;…",
' SELECT … FROM [Sheet$]) reads the workbook through NPOI. Only the members the program calls.
Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        Empty = 0 : SmallInt = 2 : [Integer] = 3 : [Single] = 4 : [Double] = 5 : Currency = 6 : [Date] = 7
        [Boolean] = 11 : [Variant] = 12 : [Decimal] = 14 : BigInt = 20 : [Char] = 129 : WChar = 130 : Numeric = 131
        DBDate = 133 : DBTimeStamp = 135 : VarChar = 200 : LongVarChar = 201 : VarWChar = 202 : LongVarWChar = 203
    End Enum

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public Class OleDbConnection
        Implements IDisposable
        Public Property ConnectionString As String
        Friend Lite As Global.Mono.Data.Sqlite.SqliteConnection
        Friend ExcelFile As String
        Private ReadOnly Attached As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Sub New()
        End Sub
        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Lite IsNot Nothing OrElse ExcelFile IsNot Nothing, ConnectionState.Open, ConnectionState.Closed)
            End Get
        End Property

        ' Key=value pairs; values may be quoted with ' or ".
        Friend Shared Function Parse(cs As String) As Dictionary(Of String, String)
            Dim r As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Dim i = 0
            cs = If(cs, "")
            While i < cs.Length
                Dim eq = cs.IndexOf("="c, i)
                If eq < 0 Then Exit While
                Dim key = cs.Substring(i, eq - i).Trim().TrimStart(";"c).Trim()
                Dim j = eq + 1
                While j < cs.Length AndAlso cs(j) = " "c : j += 1 : End While
                Dim value As String
                If j < cs.Length AndAlso (cs(j) = "'"c OrElse cs(j) = """"c) Then
                    Dim q = cs.IndexOf(cs(j), j + 1)
                    If q < 0 Then q = cs.Length
                    value = cs.Substring(j + 1, q - j - 1)
                    i = cs.IndexOf(";"c, Math.Min(q, cs.Length))
                Else
                    Dim semi = cs.IndexOf(";"c, j)
                    value = If(semi < 0, cs.Substring(j), cs.Substring(j, semi - j)).Trim()
                    i = semi
                End If
                r(key) = value
                If i < 0 Then Exit While
                i += 1
            End While
            Return r
        End Function

        ' A file name as the code writes it (backslashes, relative to the current directory).
        Friend Shared Function FilePath(name As String) As String
            name = name.Trim()
            If IO.Path.DirectorySeparatorChar = "/"c Then name = name.Replace("\"c, "/"c)
            Return IO.Path.GetFullPath(IO.Path.Combine(IO.Directory.GetCurrentDirectory(), name))
        End Function

        Friend Shared Function DataSource(cs As String) As String
            Dim p = Parse(cs)
            If Not p.ContainsKey("Data Source") Then Throw New ArgumentException("Data Source missing: " & cs)
            Return FilePath(p("Data Source"))
        End Function

        Friend Shared Function OpenLite(file As String) As Global.Mono.Data.Sqlite.SqliteConnection
            If Not IO.File.Exists(file) Then Throw New IO.FileNotFoundException("Could not find file '" & file & "'.", file)
            JetSql.RegisterFunctions()
            ' WAL: a reader kept open on one connection does not block a writer on another.
            Dim c As New Global.Mono.Data.Sqlite.SqliteConnection("Data Source=" & file & ";Version=3;Journal Mode=WAL")
            c.Open()
            Using cmd = c.CreateCommand()
                cmd.CommandText = "PRAGMA busy_timeout=10000;"
                cmd.ExecuteNonQuery()
            End Using
            Return c
        End Function

        ''' <summary>
        ''' Unlike OleDbConnection, which throws InvalidOperationException when Open is called on a
        ''' connection that is already open, this stub has no such check and opens the file again.
        ''' It also ignores the Provider keyword, which the real class requires. Only Data Source
        ''' and an Extended Properties value containing Excel decide what gets opened.
        ''' </summary>
        Public Sub Open()
            Dim p = Parse(ConnectionString)
            Dim file = DataSource(ConnectionString)
            If p.ContainsKey("Extended Properties") AndAlso p("Extended Properties").IndexOf("Excel", StringComparison.OrdinalIgnoreCase) >= 0 Then
                If Not IO.File.Exists(file) Then Throw New IO.FileNotFoundException("Could not find file '" & file & "'.", file)
                ExcelFile = file
            Else
                Lite = OpenLite(file)
            End If
        End Sub

        Friend ReadOnly Readers As New List(Of OleDbDataReader)

        Public Sub Close()
            For Each r In Readers.ToArray() : r.Close() : Next   ' as Jet: closing the connection ends its readers
            If Lite IsNot Nothing Then Lite.Dispose()
            Lite = Nothing : ExcelFile = Nothing
            Attached.Clear()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Public Function BeginTransaction(isolationLevel As IsolationLevel) As OleDbTransaction
            Return New OleDbTransaction(Me, Lite.BeginTransaction(isolationLevel))
        End Function

        Public Function CreateCommand() As OleDbCommand
            Return New OleDbCommand("", Me)
        End Function

        ' Tables only (no views, no system tables), as Jet lists them for {Nothing, Nothing, Nothing, "TABLE"}.
        Public Function GetOleDbSchemaTable(schema As Guid, restrictions As Object()) As DataTable
            ' The schema Guid and the restrictions are ignored here, so every call lists the
            ' tables, unlike OleDbConnection, which returns the rowset that the Guid names,
            ' filtered by the restrictions. Jet's TABLES rowset also carries more columns, such as
            ' TABLE_GUID, DESCRIPTION and DATE_CREATED, that this table lacks.
            Dim dt As New DataTable("Tables")
            dt.Columns.Add("TABLE_CATALOG") : dt.Columns.Add("TABLE_SCHEMA") : dt.Columns.Add("TABLE_NAME") : dt.Columns.Add("TABLE_TYPE")
            Using cmd = Lite.CreateCommand()
                cmd.CommandText = "SELECT name FROM sqlite_master WHERE type='table' AND name NOT LIKE 'sqlite_%' ORDER BY name"
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        dt.Rows.Add(Nothing, Nothing, r.GetString(0), "TABLE")
                    End While
                End Using
            End Using
            Return dt
        End Function

        ' IN '<file>' of Jet: the file is attached once per connection.
        Friend Function AttachFile(name As String) As String
            Dim file = FilePath(name)
            If Attached.ContainsKey(file) Then Return Attached(file)
            If Not IO.File.Exists(file) Then Throw New IO.FileNotFoundException("Could not find file '" & file & "'.", file)
            Dim a = "ext" & (Attached.Count + 1)
            Using cmd = Lite.CreateCommand()
                cmd.CommandText = "ATTACH DATABASE '" & file.Replace("'", "''") & "' AS " & a
                cmd.ExecuteNonQuery()
            End Using
            Attached(file) = a
            Return a
        End Function

        Friend Function ColumnNames(sql As String, args As List(Of Object)) As List(Of String)
            Using cmd = Lite.CreateCommand()
                cmd.CommandText = sql
                OleDbCommand.Bind(cmd, args)
                Using r = cmd.ExecuteReader()
                    Return Enumerable.Range(0, r.FieldCount).Select(Function(i) r.GetName(i)).ToList()
                End Using
            End Using
        End Function
    End Class

    Public Class OleDbTransaction
        Implements IDisposable
        Friend Lite As Global.Mono.Data.Sqlite.SqliteTransaction
        Public ReadOnly Property Connection As OleDbConnection
        Friend Sub New(cn As OleDbConnection, tr As Global.Mono.Data.Sqlite.SqliteTransaction)
            Connection = cn : Lite = tr
        End Sub
        Public Sub Commit()
            Lite.Commit()
        End Sub
        Public Sub Rollback()
            Lite.Rollback()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Lite.Dispose()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        ''' <summary>
        ''' The real OleDbParameter infers OleDbType from Value when no type is set. In this stub it
        ''' stays Empty unless the code sets it, so JetValue gets Empty for every parameter added
        ''' through AddWithValue.
        ''' </summary>
        Public Property OleDbType As OleDbType
        Public Property Value As Object
        Public Sub New()
        End Sub
        Public Sub New(name As String, value As Object)
            ParameterName = name : Me.Value = value
        End Sub
        Public Sub New(name As String, type As OleDbType)
            ParameterName = name : OleDbType = type
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Inherits ObjectModel.Collection(Of OleDbParameter)
        Public Overloads Function Add(p As OleDbParameter) As OleDbParameter
            MyBase.Add(p)
            Return p
        End Function
        Public Overloads Function Add(name As String, type As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(name, type))
        End Function
        Public Function AddWithValue(name As String, value As Object) As OleDbParameter
            Return Add(New OleDbParameter(name, value))
        End Function
    End Class

    Public Class OleDbCommand
        Implements IDisposable
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public Property Transaction As OleDbTransaction
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub
        Public Sub New(cmdText As String)
            CommandText = cmdText
        End Sub
        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText : Me.Connection = connection
        End Sub
        Public Sub New(cmdText As String, connection As OleDbConnection, transaction As OleDbTransaction)
            CommandText = cmdText : Me.Connection = connection : Me.Transaction = transaction
        End Sub

        ' Values as Jet stores them: dates in the one fixed text form, yes/no as 1/0.
        Friend Shared Function JetValue(v As Object, type As OleDbType) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            Dim d As DateTime
            If TypeOf v Is DateTime Then Return JetSql.FormatDate(CType(v, DateTime))
            If (type = OleDbType.Date OrElse type = OleDbType.DBDate OrElse type = OleDbType.DBTimeStamp) AndAlso JetSql.ToDate(v, d) Then Return JetSql.FormatDate(d)
            If TypeOf v Is String AndAlso Text.RegularExpressions.Regex.IsMatch(CStr(v), "^\d{1,2}\.\d{1,2}\.\d{4}( \d{1,2}:\d{2}(:\d{2})?)?$") AndAlso JetSql.ToDate(v, d) Then Return JetSql.FormatDate(d)
            If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
            If TypeOf v Is Decimal Then Return CDbl(v)
            Return v
        End Function

        Friend Function Args() As List(Of Object)
            Return Parameters.Select(Function(p) JetValue(p.Value, p.OleDbType)).ToList()
        End Function

        ' ? parameters bound by position, whatever name the code gave them.
        Friend Shared Sub Bind(cmd As Global.Mono.Data.Sqlite.SqliteCommand, args As List(Of Object))
            If args Is Nothing Then Return
            For Each a In args
                cmd.Parameters.Add(New Global.Mono.Data.Sqlite.SqliteParameter() With {.Value = a})
            Next
        End Sub

        Friend Function Prepare() As Global.Mono.Data.Sqlite.SqliteCommand
            Dim a = Args()
            Dim sql = JetSql.Rewrite(CommandText, Connection, a)
            Dim cmd = Connection.Lite.CreateCommand()
            cmd.CommandText = sql
            If Transaction IsNot Nothing Then cmd.Transaction = Transaction.Lite
            Bind(cmd, a)
            Return cmd
        End Function

        ' Runs f on the rewritten command; an alias that Jet lets the same SELECT list reuse is inlined on demand.
        Friend Function Run(Of T)(cmd As Global.Mono.Data.Sqlite.SqliteCommand, f As Func(Of Global.Mono.Data.Sqlite.SqliteCommand, T)) As T
            For attempt = 1 To 10
                Try
                    Return f(cmd)
                Catch ex As Global.Mono.Data.Sqlite.SqliteException When ex.Message.Contains("no such column: ")
                    Dim name = ex.Message.Substring(ex.Message.IndexOf("no such column: ") + 16).Trim().Split({" "c, ControlChars.Lf, ControlChars.Cr}, StringSplitOptions.RemoveEmptyEntries)(0)
                    Dim s2 = JetSql.InlineAlias(cmd.CommandText, name)
                    If s2 Is Nothing Then Throw
                    cmd.CommandText = s2
                End Try
            Next
            Return f(cmd)
        End Function

        Public Function ExecuteNonQuery() As Integer
            Dim cmd = Prepare()
            Try
                Return Run(cmd, Function(c) c.ExecuteNonQuery())
            Finally
                cmd.Dispose()   ' a statement left unfinalized would keep its lock on the file
            End Try
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            If Connection.ExcelFile IsNot Nothing Then Return New OleDbDataReader(ExcelIsam.Read(Connection.ExcelFile, CommandText).CreateDataReader())
            ' The real ExecuteReader throws InvalidOperationException when the connection is
            ' missing or closed. Here Prepare dereferences Connection.Lite without checking it, so
            ' such a call fails with NullReferenceException instead.
            Dim cmd = Prepare()
            Try
                Dim r = New OleDbDataReader(Run(cmd, Function(c) CType(c.ExecuteReader(), Common.DbDataReader)), cmd, Connection)
                Connection.Readers.Add(r)
                Return r
            Catch
                cmd.Dispose()
                Throw
            End Try
        End Function

        Public Function ExecuteScalar() As Object
            Using r = ExecuteReader()
                If r.Read() Then Return r(0)
                Return Nothing
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataReader
        Implements IDisposable
        Friend R As Common.DbDataReader
        Private ReadOnly Cmd As IDisposable
        Private ReadOnly Cn As OleDbConnection
        Friend Sub New(r As Common.DbDataReader, Optional cmd As IDisposable = Nothing, Optional cn As OleDbConnection = Nothing)
            Me.R = r : Me.Cmd = cmd : Me.Cn = cn
        End Sub
        Public ReadOnly Property HasRows As Boolean
            Get
                Return R.HasRows
            End Get
        End Property
        Public ReadOnly Property FieldCount As Integer
            Get
                Return R.FieldCount
            End Get
        End Property
        Public Function Read() As Boolean
            Return R.Read()
        End Function
        ' SQLite names a column that a parenthesized join repeats "name:1"; Jet gives the plain name.
        Public Function GetName(i As Integer) As String
            Return Text.RegularExpressions.Regex.Replace(R.GetName(i), ":\d+$", "")
        End Function
        Public Function GetOrdinal(name As String) As Integer
            For i = 0 To R.FieldCount - 1
                If String.Equals(GetName(i), name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return R.GetOrdinal(name)
        End Function
        Public Function GetValue(i As Integer) As Object
            Try
                Return R.GetValue(i)
            Catch ex As FormatException      ' a declared DATE holding other text: the date it reads as, else the text
                Dim t = R.GetString(i), d As DateTime
                If t = "" Then Return DBNull.Value
                If JetSql.ToDate(t, d) Then Return d
                Return t
            End Try
        End Function
        Public Function IsDBNull(i As Integer) As Boolean
            Return R.IsDBNull(i)
        End Function
        Default Public ReadOnly Property Item(i As Integer) As Object
            Get
                Return GetValue(i)
            End Get
        End Property
        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property
        Public Sub Close()
            R.Close()
            If Cmd IsNot Nothing Then Cmd.Dispose()
            If Cn IsNot Nothing Then Cn.Readers.Remove(Me)
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ' All rows into t (Jet-like column types: the declared type, else the one type the values share).
        Friend Function FillTable(t As DataTable) As Integer
            Dim n = R.FieldCount
            Dim rows As New List(Of Object())
            While R.Read()
                Dim v(n - 1) As Object
                For i = 0 To n - 1 : v(i) = GetValue(i) : Next
                rows.Add(v)
            End While
            Dim cols(n - 1) As DataColumn
            For i = 0 To n - 1
                Dim name = GetName(i)
                If String.IsNullOrEmpty(name) Then name = "Expr" & (1000 + i)
                Dim col = t.Columns(name)
                If col Is Nothing OrElse cols.Contains(col) Then
                    If col IsNot Nothing Then
                        Dim k = 1
                        While t.Columns.Contains(name & k) : k += 1 : End While
                        name = name & k
                    End If
                    Dim ii = i
                    Dim types = rows.Select(Function(x) x(ii)).Where(Function(x) Not (TypeOf x Is DBNull)).Select(Function(x) x.GetType()).Distinct().ToList()
                    Dim ty As Type
                    If types.Count = 1 Then
                        ty = types(0)
                    ElseIf types.Count > 1 Then
                        ty = If(types.All(Function(x) x Is GetType(Long) OrElse x Is GetType(Integer) OrElse x Is GetType(Double)), GetType(Double), GetType(String))
                    Else
                        Try
                            ty = R.GetFieldType(i)
                        Catch
                            ty = GetType(String)
                        End Try
                        If ty Is Nothing OrElse ty Is GetType(Object) Then ty = GetType(String)
                    End If
                    col = t.Columns.Add(name, ty)
                End If
                cols(i) = col
            Next
            t.BeginLoadData()
            For Each v In rows
                Dim row = t.NewRow()
                For i = 0 To n - 1
                    If TypeOf v(i) Is DBNull Then Continue For
                    row(cols(i)) = If(cols(i).DataType Is GetType(String), JetSql.Str(v(i)), v(i))
                Next
                t.Rows.Add(row)
            Next
            t.EndLoadData()
            Close()
            Return rows.Count
        End Function
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable
        Public Property SelectCommand As OleDbCommand
        Public Sub New()
        End Sub
        Public Sub New(selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub
        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub
        Public Sub New(selectCommandText As String, selectConnectionString As String)
            SelectCommand = New OleDbCommand(selectCommandText, New OleDbConnection(selectConnectionString))
        End Sub

        ' Opens the connection for the fill when it is closed, as the adapter does.
        Public Function Fill(dataTable As DataTable) As Integer
            Dim cn = SelectCommand.Connection
            Dim wasClosed = cn.State = ConnectionState.Closed
            If wasClosed Then cn.Open()
            Try
                Using r = SelectCommand.ExecuteReader()
                    Return r.FillTable(dataTable)
                End Using
            Finally
                If wasClosed Then cn.Close()
            End Try
        End Function
        Public Function Fill(dataSet As DataSet, srcTable As String) As Integer
            If Not dataSet.Tables.Contains(srcTable) Then dataSet.Tables.Add(srcTable)
            Return Fill(dataSet.Tables(srcTable))
        End Function
        Public Function Fill(dataSet As DataSet) As Integer
            Return Fill(dataSet, "Table")
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ' Jet's Excel ISAM: SELECT <columns>|* FROM [Sheet$] with HDR=YES, read through NPOI.
    Friend Class ExcelIsam
        Friend Shared Function Read(file As String, sql As String) As DataTable
            ' Jet's Excel ISAM accepts WHERE, ORDER BY and other clauses. This stub matches only a
            ' column list or * taken from one sheet, and throws NotSupportedException for any
            ' other statement.
            Dim m = Text.RegularExpressions.Regex.Match(sql, "^\s*SELECT\s+(.*?)\s+FROM\s+\[?([^\]]*?)\$?\]?\s*;?\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline)
            If Not m.Success Then Throw New NotSupportedException("Excel ISAM: " & sql)
            Dim wb As NPOI.SS.UserModel.IWorkbook
            Using fs As New IO.FileStream(file, IO.FileMode.Open, IO.FileAccess.Read)
                wb = NPOI.SS.UserModel.WorkbookFactory.Create(fs)
            End Using
            Dim sh = wb.GetSheet(m.Groups(2).Value)
            If sh Is Nothing Then Throw New Exception("The Microsoft Jet database engine could not find the object '" & m.Groups(2).Value & "$'.")
            Dim all As New DataTable()
            ' The first row is always read as the header here, whatever HDR says. Jet with HDR=NO
            ' reads that row as data and names the columns F1, F2 and so on.
            Dim head = sh.GetRow(sh.FirstRowNum)
            Dim fmt As New NPOI.SS.UserModel.DataFormatter()
            For c = 0 To If(head Is Nothing, -1, head.LastCellNum - 1)
                Dim h = If(head.GetCell(c) Is Nothing, "", fmt.FormatCellValue(head.GetCell(c)).Trim())
                all.Columns.Add(If(h = "" OrElse all.Columns.Contains(h), "F" & (c + 1), h), GetType(Object))
            Next
            For rn = sh.FirstRowNum + 1 To sh.LastRowNum
                Dim row = sh.GetRow(rn)
                If row Is Nothing Then Continue For
                Dim dr = all.NewRow()
                Dim any = False
                For c = 0 To all.Columns.Count - 1
                    Dim cell = row.GetCell(c)
                    If cell Is Nothing Then Continue For
                    Dim ct = If(cell.CellType = NPOI.SS.UserModel.CellType.Formula, cell.CachedFormulaResultType, cell.CellType)
                    Dim v As Object = Nothing
                    Select Case ct
                        Case NPOI.SS.UserModel.CellType.Numeric
                            v = If(NPOI.SS.UserModel.DateUtil.IsCellDateFormatted(cell), CObj(cell.DateCellValue), CObj(cell.NumericCellValue))
                        Case NPOI.SS.UserModel.CellType.String
                            v = If(cell.StringCellValue = "", Nothing, cell.StringCellValue)
                        Case NPOI.SS.UserModel.CellType.Boolean
                            v = cell.BooleanCellValue
                    End Select
                    If v IsNot Nothing Then dr(c) = v : any = True
                Next
                If any Then all.Rows.Add(dr)
            Next
            Dim cols = m.Groups(1).Value.Trim()
            If cols = "*" Then Return all
            Dim names = cols.Split(","c).Select(Function(x) x.Trim().Trim("["c, "]"c)).ToArray()
            For Each nm In names
                If Not all.Columns.Contains(nm) Then Throw New Exception("No value given for one or more required parameters (" & nm & ").")
            Next
            Return all.DefaultView.ToTable(False, names)
        End Function
    End Class
End Namespace
