' Shared helpers for report export and database upkeep. CFRXLOut opens its own Jet connection to
' Параметры.nameBD and pastes a query result into a late-bound Excel worksheet. Other helpers
' shape such a sheet: column widths, copying a template row's formats downward, bold text and cell
' borders. The database side compacts the file, empties two tables and reads a column name through
' the shared connection Параметры.cn. The rest reads the machine and user names through the
' WScript.Network COM object.
Imports System
Imports System.Data.OleDb
Imports System.IO


Module L_program

    Public myCommand As New OleDbCommand
    Public mySQL As String
    Public rdr As OleDbDataReader

#Region "Выгрузка в xls"
    ''' <summary>
    ''' Writes only the data rows, with no header, with the first field at cell (myRow, myCol). The
    ''' Boolean result comes back typed as Object: True unless an exception was caught. An empty sql
    ''' opens nothing and still returns True.
    ''' </summary>
    Public Function CFRXLOut(ByVal myWS As Object, ByVal sql As String, ByVal myRow As Integer, _
                                                            ByVal myCol As Integer) As Object
        CFRXLOut = True
        Dim myConnectionString As String
        ' СжатьБазу puts the current directory in front of this same nameBD value, so both reach
        ' one file only when nameBD is a relative name.
        myConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + Параметры.nameBD
        Dim myConnection As ADODB.Connection
        myConnection = New ADODB.Connection

        'Создать подключение
        Try
            If sql <> "" Then
                myConnection.ConnectionString = myConnectionString
                myConnection.Open()

                Dim RecordSet As ADODB.Recordset
                RecordSet = New ADODB.Recordset

                RecordSet.Open(sql, myConnection)

                ' The paste runs only when the recordset reports a nonzero row count, so an empty
                ' result leaves the sheet unchanged.
                If RecordSet.RecordCount <> 0 Then
                    myWS.Cells(myRow, myCol).CopyFromRecordset(RecordSet)
                End If

                RecordSet.Close()
                myConnection.Close()
            End If
        Catch ex As Exception
            CFRXLOut = False
            ' The close runs only if the connection did not stay closed, so a failure before or
            ' inside Open does not make the handler raise a second error.
            If myConnection.State <> ADODB.ObjectStateEnum.adStateClosed Then myConnection.Close()
            MsgBox(ex.Message)
        End Try
    End Function
#End Region

#Region "Убиваем Excel"
    Public Sub KillEXCEL()
        Dim processes() As Process
        ' Ends every process named Excel that shows no window: an instance started by a report
        ' and left hidden. Workbooks the user has open, and a report already made visible, keep
        ' their window and run on.
        processes = Process.GetProcessesByName("Excel")
        For Each myproc As Process In processes
            If myproc.MainWindowHandle = IntPtr.Zero Then myproc.Kill()
        Next
    End Sub
#End Region

#Region "Сжатие базы данных"
    ''' <summary>
    ''' Compacts the database into a sibling temporary file, copies that file back over the
    ''' original, then deletes it. If CompactDatabase throws, control goes to the handler before the
    ''' copy, so the original file is never overwritten by a partial result.
    ''' </summary>
    Sub СжатьБазу()
        Try
            Dim sCurFolder As String
            Dim sDBName As String
            Dim sTmpDBName As String

            sCurFolder = Directory.GetCurrentDirectory()
            sDBName = sCurFolder + "\" + Параметры.nameBD
            ' The temporary name replaces the last four characters and reinserts them after
            ' "_Temp". For example, "D:\app\base.mdb" becomes "D:\app\base_Temp.mdb". This assumes
            ' a four-character extension such as ".mdb".
            sTmpDBName = Left(sDBName, Len(sDBName) - 4) + "_Temp" + Right(sDBName, 4)
            Dim MyCat As JRO.JetEngine
            MyCat = New JRO.JetEngine
            MyCat.CompactDatabase(" Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + _
             sDBName + ";Jet OLEDB:Engine Type=5", " Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" _
                      + sTmpDBName + ";Jet OLEDB:Engine Type=5")
            ' The copy must come before the delete: the temporary file is the only compacted copy
            ' until it has replaced the original.
            FileCopy(sTmpDBName, sDBName)
            Kill(sTmpDBName)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "Подготовка выгрузки файла"

    ''' <summary>
    ''' Gives columns 1 to 39 fixed widths for the main export layout, then leaves the cursor on A1.
    ''' </summary>
    Public Sub РедактированиеФайла(ByVal myWS As Object)
        myWS.Columns(1).ColumnWidth = 18.57
        myWS.Columns(2).ColumnWidth = 10
        myWS.Columns(3).ColumnWidth = 11
        myWS.Columns(4).ColumnWidth = 10
        myWS.Columns(5).ColumnWidth = 31
        myWS.Columns(6).ColumnWidth = 11.43
        myWS.Columns(7).ColumnWidth = 32
        myWS.Columns(8).ColumnWidth = 32
        myWS.Columns(9).ColumnWidth = 10
        myWS.Columns(10).ColumnWidth = 10
        myWS.Columns(11).ColumnWidth = 14.43
        myWS.Columns(12).ColumnWidth = 17
        myWS.Columns(13).ColumnWidth = 14
        For index As Integer = 14 To 24
            myWS.Columns(index).ColumnWidth = 11
        Next
        myWS.Columns(25).ColumnWidth = 10
        myWS.Columns(26).ColumnWidth = 13.14
        For index As Integer = 27 To 31
            myWS.Columns(index).ColumnWidth = 11
        Next
        For index As Integer = 32 To 35
            myWS.Columns(index).ColumnWidth = 10
        Next
        myWS.Columns(36).ColumnWidth = 11
        myWS.Columns(37).ColumnWidth = 31
        myWS.Columns(38).ColumnWidth = 11
        myWS.Columns(39).ColumnWidth = 72

        myWS.Range("A1").Select()
    End Sub

#End Region

#Region "Подготовка выгрузки лесорастительных показателей"
    ''' <summary>
    ''' Takes widths from the zero-based array myLen, which needs at least kol items. With kol = 3,
    ''' columns 1, 2 and 3 get myLen(0), myLen(1) and myLen(2).
    ''' </summary>
    Public Sub L_РедактированиеФайла(ByVal myWS As Object, ByVal kol As Integer, ByVal myLen As Object)
        For index As Integer = 1 To kol
            myWS.Columns(index).ColumnWidth = myLen(index - 1)
        Next
        myWS.Range("A1").Select()
    End Sub
#End Region

#Region "ФорматированиеФайла"
    ''' <summary>
    ''' Treats row 13, columns 1 to Col_1, as a template. Its formats are pasted over rows 13 to
    ''' Row_1, so every data row up to Row_1 looks like row 13.
    ''' </summary>
    Public Sub ФорматированиеФайла(ByVal myWS As Object, ByVal Row_1 As Integer, ByVal Col_1 As Integer)
        Try
            myWS.Range(myWS.cells(13, 1), myWS.cells(13, Col_1)).Copy()
            myWS.Range(myWS.cells(13, 1), myWS.cells(Row_1, Col_1)).Select()
            myWS.Range(myWS.cells(13, 1), myWS.cells(Row_1, Col_1)).PasteSpecial _
            (Paste:=-4122, Operation:=-4142, SkipBlanks:=False, Transpose:=False)

            myWS.Range("A1").Select()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "ФорматированиеФайла_QueryTables"
    ''' <summary>
    ''' Works the same way as ФорматированиеФайла, but uses row 12 as the template and selects
    ''' nothing before pasting.
    ''' </summary>
    Public Sub ФорматированиеФайла_QueryTables(ByVal myWS As Object, ByVal Row_1 As Integer, _
                                                                        ByVal Col_1 As Integer)
        Try
            myWS.Range(myWS.cells(12, 1), myWS.cells(12, Col_1)).Copy()
            myWS.Range(myWS.cells(12, 1), myWS.cells(Row_1, Col_1)).PasteSpecial _
            (Paste:=-4122, Operation:=-4142, SkipBlanks:=False, Transpose:=False)

            myWS.Range("A1").Select()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "Форматирование9 ГЛР"
    ''' <summary>
    ''' Copies the five-row block of rows 8 to 12 onto rows Row_1 to Row_1 + 4. With Row_1 = 20,
    ''' rows 20 to 24 get the formats and cell A21 is left selected.
    ''' </summary>
    Public Sub Форматирование9ГЛР(ByVal myWS As Object, ByVal Row_1 As Integer, _
                                                                 ByVal Col_1 As Integer)
        Try
            myWS.Range(myWS.cells(8, 1), myWS.cells(12, Col_1)).Copy()
            myWS.Range(myWS.cells(Row_1, 1), myWS.cells(Row_1 + 4, Col_1)).PasteSpecial _
            (Paste:=-4122, Operation:=-4142, SkipBlanks:=False, Transpose:=False)

            myWS.cells(Row_1 + 1, 1).Select()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "Get_Column"
    ''' <summary>
    ''' Runs the query on the shared Параметры.cn, which must already be open. kol is a zero-based
    ''' column ordinal, so kol = 0 returns the first column's name.
    ''' </summary>
    Public Function Get_Column(ByVal kol As Integer) As String
        Dim col As String = ""
        Try
            Dim sql As String
            Dim comm As OleDbCommand
            Dim reader As OleDbDataReader

            sql = "SELECT * FROM Выбор_L_ВР_лесн;"

            comm = New OleDbCommand(sql, Параметры.cn)
            reader = comm.ExecuteReader()

            ' The name of column kol is taken from the result's schema; on an error
            ' nothing is assigned and Nothing is returned.
            col = reader.GetName(kol)
            reader.Close()
            Get_Column = col
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
#End Region

#Region "СтрокаЖирно"
    ''' <summary>
    ''' Sets bold on row myRow from column myStr1 to column myStr2, inclusive.
    ''' </summary>
    Public Sub СтрокаЖирно(ByVal myWS As Object, ByVal myRow As Integer, ByVal myStr1 As Integer, ByVal myStr2 As Integer)
        myWS.range(myWS.cells(myRow, myStr1), myWS.cells(myRow, myStr2)).Font.Bold = True
    End Sub
#End Region

#Region "ОчиститьТаблицы"
    ''' <summary>
    ''' Empties both tables on a connection of its own. Open is outside the Try, so a failure to
    ''' open goes up to the caller instead of to a message box.
    ''' </summary>
    Public Sub ОчиститьТаблицы()

        Dim myConnectionString As String
        myConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + Параметры.nameBD

        Dim myConnection As OleDbConnection
        myConnection = New OleDbConnection

        myConnection.ConnectionString = myConnectionString
        myConnection.Open()

        Try
            Dim myCommand As OleDbCommand
            myCommand = New OleDbCommand("delete * from  [L_ВР_лесн]", myConnection)
            myCommand.ExecuteNonQuery()

            myCommand = New OleDbCommand("delete * from  [L_ВР_лесн_уч_лес]", myConnection)
            myCommand.ExecuteNonQuery()

            myConnection.Close()
        Catch ex As Exception
            myConnection.Close()
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "Сетка"
    ''' <summary>
    ''' Gives border indices 7 to 12 of the rectangle (myRow1, myStr1)–(myRow2, myStr2) one line
    ''' style, color index and weight. Afterwards only the top-left cell is left selected.
    ''' </summary>
    Public Sub Сетка(ByVal myWS As Object, ByVal myRow1 As Integer, _
                ByVal myStr1 As Integer, ByVal myRow2 As Integer, ByVal myStr2 As Integer)
        ' Excel's Range.Select fails unless its sheet is the active one, so the sheet is selected
        ' first.
        myWS.select()
        myWS.Range(myWS.Cells(myRow1, myStr1), myWS.Cells(myRow2, myStr2)).Select()
        With myWS.Range(myWS.Cells(myRow1, myStr1), myWS.Cells(myRow2, myStr2)).Borders(7)
            .LineStyle = 1
            .ColorIndex = 0
            .Weight = 2
        End With
        With myWS.Range(myWS.Cells(myRow1, myStr1), myWS.Cells(myRow2, myStr2)).Borders(8)
            .LineStyle = 1
            .ColorIndex = 0
            .Weight = 2
        End With
        With myWS.Range(myWS.Cells(myRow1, myStr1), myWS.Cells(myRow2, myStr2)).Borders(9)
            .LineStyle = 1
            .ColorIndex = 0
            .Weight = 2
        End With
        With myWS.Range(myWS.Cells(myRow1, myStr1), myWS.Cells(myRow2, myStr2)).Borders(10)
            .LineStyle = 1
            .ColorIndex = 0
            .Weight = 2
        End With
        With myWS.Range(myWS.Cells(myRow1, myStr1), myWS.Cells(myRow2, myStr2)).Borders(11)
            .LineStyle = 1
            .ColorIndex = 0
            .Weight = 2
        End With
        With myWS.Range(myWS.Cells(myRow1, myStr1), myWS.Cells(myRow2, myStr2)).Borders(12)
            .LineStyle = 1
            .ColorIndex = 0
            .Weight = 2
        End With
        myWS.Cells(myRow1, myStr1).select()
    End Sub
#End Region

#Region "ComputerName"
    ''' <summary>
    ''' Creates a new late-bound WScript.Network object on each call and returns its ComputerName
    ''' property.
    ''' </summary>
    Public Function ComputerName() As String

        Dim objWSHNetWork As Object
        objWSHNetWork = CreateObject("WScript.Network")
        ComputerName = objWSHNetWork.ComputerName

    End Function
#End Region

#Region "UserName"
    ''' <summary>
    ''' Works like ComputerName, but returns the UserName property of a fresh WScript.Network
    ''' object.
    ''' </summary>
    Public Function UserName() As String

        Dim objWSHNetWork As Object
        objWSHNetWork = CreateObject("WScript.Network")
        UserName = objWSHNetWork.UserName

    End Function
#End Region

End Module
