' TEMPORARY compile skeleton for ADODB and JRO
Namespace Global.ADODB
    Public Class Connection
        Public ConnectionString As String
        Public Sub Open() : End Sub
        Public Sub Close() : End Sub
    End Class
    Public Class Recordset
        Public RecordCount As Integer
        Friend ReadOnly Property Table As New DataTable
        Public Sub Open(sql As Object, cn As Object) : End Sub
        Public Sub Close() : End Sub
    End Class
End Namespace
Namespace Global.JRO
    Public Class JetEngine
        Public Sub CompactDatabase(a As String, b As String) : End Sub
    End Class
End Namespace
