' Stand-in for the COM libraries ADODB (Connection, Recordset — as L_program.CFRXLOut uses them) and
' JRO (JetEngine.CompactDatabase — as L_program.СжатьБазу uses it), over the Jet stand-in in OleDb.vb.
Namespace Global.ADODB
    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Class Connection
        Public ConnectionString As String
        Friend Cn As Global.System.Data.OleDb.OleDbConnection

        Public Sub Open(Optional connectionString As String = Nothing)
            If connectionString IsNot Nothing Then Me.ConnectionString = connectionString
            Cn = New Global.System.Data.OleDb.OleDbConnection(Me.ConnectionString)
            Cn.Open()
        End Sub
        Public Sub Close()
            If Cn IsNot Nothing Then Cn.Close()
            Cn = Nothing
        End Sub
        Public ReadOnly Property State As ObjectStateEnum
            Get
                Return If(Cn IsNot Nothing AndAlso Cn.State = ConnectionState.Open, ObjectStateEnum.adStateOpen, ObjectStateEnum.adStateClosed)
            End Get
        End Property
    End Class

    Public Class Recordset
        ' The fetched rows (read by the Excel stand-in's CopyFromRecordset).
        Friend ReadOnly Property Table As DataTable

        Public ReadOnly Property RecordCount As Integer
            Get
                Return If(Table Is Nothing, -1, Table.Rows.Count)
            End Get
        End Property

        Public Sub Open(source As Object, activeConnection As Object)
            Dim t As New DataTable()
            Dim cmd As New Global.System.Data.OleDb.OleDbCommand(CStr(source), CType(activeConnection, Connection).Cn)
            Using r = cmd.ExecuteReader()
                r.FillTable(t)
            End Using
            _Table = t
        End Sub
        Public Sub Close()
            _Table = Nothing
        End Sub
    End Class
End Namespace

Namespace Global.JRO
    Public Class JetEngine
        ' A compacted copy of the source database at the target (SQLite VACUUM INTO; fails if the target exists, as Jet does).
        Public Sub CompactDatabase(SourceConnection As String, Destconnection As String)
            Dim target = Global.System.Data.OleDb.OleDbConnection.DataSource(Destconnection)
            If IO.File.Exists(target) Then Throw New IO.IOException("Database '" & target & "' already exists.")
            Using c = Global.System.Data.OleDb.OleDbConnection.OpenLite(Global.System.Data.OleDb.OleDbConnection.DataSource(SourceConnection))
                Using cmd = c.CreateCommand()
                    cmd.CommandText = "PRAGMA wal_checkpoint(TRUNCATE); VACUUM INTO '" & target.Replace("'", "''") & "';"
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub
    End Class
End Namespace
