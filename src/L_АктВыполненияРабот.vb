''' <summary>
''' Numbers worksheet rows, strips double quotes and periods from text, creates output folders under
''' the current working directory, and exports an SQL query result to a new .xls workbook. The
''' export first ensures the base folder exists, then makes a sibling folder named with the year,
''' month and day (no zero padding). It deletes any earlier file of the same name, saves a fresh
''' workbook there, and fills it with a query table read from the database file in the working
''' directory. It then saves the workbook and shows Excel.
''' </summary>
Module L_АктВыполненияРабот
''' <summary>
''' Процедура нумерации
''' </summary>
Public Sub Нумерация(ByVal myWS As Object, ByVal myRow As Integer, ByVal myCol As Integer)
    Dim i As Integer
    i = 0
    ' Stops at the first row whose neighbour cell to the right is empty. For example, three filled
    ' cells in column myCol+1 get 1, 2 and 3 written beside them.
    While myWS.cells(myRow + i, myCol + 1).value IsNot Nothing
        myWS.cells(myRow + i, myCol).value = i + 1
        i = i + 1
    End While
End Sub
''' <summary>
''' Функция формирующая текст без кавычек
''' </summary>
Public Function Кавычки(ByVal myText As String)
    Dim myL As Integer
    Dim myAr() As String
    Dim myStr As String
    Dim i As Long
    myL = Len(myText)
    ' Characters are kept at indexes 1 to myL to match Mid's 1-based positions, so index 0 stays
    ' unused.
    ReDim myAr(myL)
    For i = 1 To myL
        myAr(i) = Mid(myText, i, 1)
    Next
    myStr = ""
    For i = 1 To myL
        ' Drops every double quote and every period, so A.B"C becomes ABC.
        If myAr(i) <> Chr(34) And myAr(i) <> "." Then myStr = myStr & myAr(i)
    Next i
    Кавычки = myStr
End Function
''' <summary>
''' Создание папки в которую будут помещаться все выходные документы
''' </summary>
Public Sub L_СозданиеПапки_ПодПапки()
    Dim a As String = System.IO.Directory.GetCurrentDirectory
    Dim myPath As String
    Dim myName As String
    Dim myDate As String
    Dim myOtv As Integer
    myPath = ""
    ' The base folder is made first because MkDir fails when the parent directory does not exist.
    L_СозданиеПапки()
    myDate = Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now)
    myPath = "\" & myDate
    ' Dir returns an empty string when the dated subfolder is absent, and only then is it created.
    myName = Dir(a & "\Выходные_документы" & myPath, FileAttribute.Directory)
    If Len(myName) = 0 Then
        MkDir(a & "\Выходные_документы" & myPath)
    Else
        Select Case myOtv
            Case vbYes
            Case vbNo
                MsgBox("Операция прервана пользователем.")
        End Select
    End If
End Sub
Public Sub L_СозданиеПапки()
    Dim a As String = System.IO.Directory.GetCurrentDirectory
    Dim myDate As String = Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now)
    Dim myName As String = Dir(a & "\Выходные_документы", FileAttribute.Directory)
    Dim myOtv As Integer
    If Len(myName) = 0 Then
        MkDir(a & "\Выходные_документы")
    Else
        Select Case myOtv
            Case vbYes
            Case vbNo
                MsgBox("Операция прервана пользователем.")
        End Select
    End If
End Sub
''' <summary>
''' Процедура выгрузки отчета в Excel
''' </summary>
Public Sub Выгрузить_Excel(ByVal myName As String, ByVal mySQL As String)
    Dim objWs As Object = New Object
    Dim objQ As Object = New Object
    Dim catalogs As String = System.IO.Directory.GetCurrentDirectory
    L_СозданиеПапки()
    ' This dated folder sits beside the base folder, not inside it.
    System.IO.Directory.CreateDirectory(catalogs & "\Выходные_документы_" & Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now))
    Dim objEx As Object
    Try
        ' An old file with the same name is removed first, so SaveAs writes to a free path.
        If Dir(catalogs & "/Выходные_документы_" & Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now) & "\" & myName & ".xls", FileAttribute.Normal) <> "" Then
            Kill(catalogs & "/Выходные_документы_" & Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now) & "\" & myName & ".xls")
        End If
        objEx = CreateObject("Excel.Application")
        objWs = objEx.Workbooks.Add
        objWs.SaveAs(Filename:=catalogs & "/Выходные_документы_" & Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now) & "\" & myName & ".xls")
        objQ = objEx.ActiveWorkbook.Sheets(1)
        ' Results are placed starting at row 11, column 1 of the first sheet.
        With objQ.QueryTables.Add("OLEDB;Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & catalogs & "\" &
                                  nameBD & ";", objQ.Cells(11, 1), mySQL)
            .RefreshStyle = 2
            ' Passing False makes the refresh finish before the workbook is saved.
            .Refresh(False)
        End With
        objWs.Save()
        MsgBox("Файл " & myName & ".xls сохранен по маршруту " & catalogs & "\" & "Выходные_документы_" & Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now))
        objEx.visible = True
        objQ = Nothing
        objWs = Nothing
        objEx = Nothing
        KillEXCEL()
    Catch ex As Exception
        ' Any failure shows its message, and KillEXCEL still runs.
        MsgBox(ex.Message)
        objEx = Nothing
        KillEXCEL()
    End Try
End Sub
End Module
