' Builds an Excel summary report of land-use contracts for one right-of-use kind code (Num), with
' one row per forestry and a totals row, from the same OleDb database the rest of the module uses.
' The sub first checks that the template exists and that any contract carries the code. It then
' reads the region and reporting-period header, opens the template through late-bound Excel
' automation, and writes the header cells. Next it writes the per-forestry rows and the totals row
' through CFRXLOut, formats the sheet and saves it under a dated output folder. The shared
' Параметры.myWB and Параметры.myWS fields carry the open workbook and sheet into the helper
' calls.
Imports System.Data.OleDb

Partial Module L_Аналитика

    Public Sub L_ОбщиеСведения_СВОД(Num As Integer)
        Dim sSQL As String = ""
        Dim NameFormOut As String = ""
        ' The Using block disposes the connection on every exit path, including the early Exit Sub
        ' when the template is missing and the path through the Catch.
        Using cnConnection As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            Try
                ' row starts at 13 but is reset to 10 inside the report loop before any use, so
                ' the data block always starts at row 10.
                Dim row As Integer = 13
                Dim numTask As Integer = 1
                Dim NomPП As Integer = 0

                Dim dir As String = System.IO.Directory.GetCurrentDirectory
                Dim Период_ = ""
                Dim ИтогоПО = ""

                Dim ДатаДоговора_Год As String
                Dim dirLesPdf As String

                ' The folder helper runs before the template check, so it runs even when the sub
                ' then exits for lack of a template.
                Call L_АктВыполненияРабот.L_СозданиеПапки_ПодПапки()

                Dim NameFileEXEL As String = dir + "\Шаблоны\1_Общие сведения_СВОД_субъект.xlsx"
                ' FileSystem.Dir returns an empty string when no file matches, which is how a
                ' missing template is detected.
                If FileSystem.Dir(NameFileEXEL) = "" Then
                    MsgBox("В текущей директории не найден файл шаблона 1_Общие сведения_СВОД_субъект.xlsx")
                    Exit Sub
                End If

                cnConnection.Open()

                ' Num is an Integer embedded as a quoted literal, so the contract code column is
                ' compared as text ('1', '2', and so on).
                sSQL = "SELECT distinct Договоры.КодВидПраваПользования, Сп_ВидПраваПользования.ВидПраваПользования  FROM Договоры INNER JOIN Сп_ВидПраваПользования ON Договоры.КодВидПраваПользования = Сп_ВидПраваПользования.КодВидПраваПользования   WHERE Договоры.КодВидПраваПользования='" & Num & "'"
                Dim cm As New OleDbCommand(sSQL, cnConnection)
                Dim dr As OleDbDataReader = cm.ExecuteReader()

                NomPП = 0
                ' Rows are only counted here; the count decides between building the report and
                ' showing the "no data" message.
                Do While dr.Read()
                    NomPП = NomPП + 1
                Loop
                dr.Close()

                If NomPП <> 0 Then

                    ДатаДоговора_Год = Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now)


                    ' Month and day are not zero-padded, so single-digit values give a one-digit
                    ' folder part. The same expression is rebuilt for the final message, so both
                    ' paths agree unless the date changes mid-run.
                    dirLesPdf = dir + "\Выходные_документы\" & Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now)
                    ' Num is compared with string literals, so VB converts between Integer and
                    ' String; codes 1 to 5 each select a different output file name.
                    If Num = "1" Then
                        NameFormOut = dirLesPdf & "\6-ОИП_аренда_1_ОбщиеСведения.xlsx"
                    ElseIf Num = "2" Then
                        NameFormOut = dirLesPdf & "\6-ОИП_ПБП_1_ОбщиеСведения.xlsx"
                    ElseIf Num = "3" Then
                        NameFormOut = dirLesPdf & "\6-ОИП_БП_1_ОбщиеСведения.xlsx"
                    ElseIf Num = "4" Then
                        NameFormOut = dirLesPdf & "\6-ОИП_сервитут_1_ОбщиеСведения.xlsx"
                    ElseIf Num = "5" Then
                        NameFormOut = dirLesPdf & "\6-ОИП_пуб_серв_1_ОбщиеСведения.xlsx"
                    End If
                    ' An earlier report of the same name is deleted first so that SaveAs does not
                    ' meet an existing file. A delete that fails because the file is open is
                    ' reported by the error-55 branch below.
                    If FileSystem.Dir(NameFormOut) <> "" Then
                        ' Удаляем файл 
                        Kill(NameFormOut)
                    End If

                    sSQL = "SELECT Словарь_СубъектовРФ.НаименованиеСубъектаРФ, с_Вход.Год, Сп_ПериодОтчёта.Наименование  FROM (с_Вход INNER JOIN Словарь_СубъектовРФ ON с_Вход.КодСубъектаРФ = Словарь_СубъектовРФ.КодСубъектаРФ) INNER JOIN Сп_ПериодОтчёта ON с_Вход.Период = Сп_ПериодОтчёта.КодПериодаОтчёта;"
                    cm = New OleDbCommand(sSQL, cnConnection)
                    dr = cm.ExecuteReader()
                    ' All rows are read, but each pass overwrites the variables, so only the last
                    ' row's period and region reach the sheet.
                    Do While dr.Read()
                        Период_ = "за " & dr(2) & " " & dr(1) & " года"
                        ИтогоПО = dr(0)
                    Loop
                    dr.Close()

                    ' The distinct query is run a second time because the first reader was
                    ' consumed for counting. Each row it returns produces one workbook saved to
                    ' the same NameFormOut.
                    sSQL = "SELECT distinct Договоры.КодВидПраваПользования, Сп_ВидПраваПользования.ВидПраваПользования  FROM Договоры INNER JOIN Сп_ВидПраваПользования ON Договоры.КодВидПраваПользования = Сп_ВидПраваПользования.КодВидПраваПользования   WHERE Договоры.КодВидПраваПользования='" & Num & "'"
                    cm = New OleDbCommand(sSQL, cnConnection)
                    dr = cm.ExecuteReader()
                    ' Excel is created once and reused for every loop pass. It is only quit after
                    ' the loop, so an exception inside the loop leaves it to the Catch branch.
                    Dim myOEXL = CreateObject("Excel.Application")
                    Do While dr.Read()
                        ' Both data blocks are written relative to row: the forestry rows start at
                        ' 10, and the totals row goes directly under them.
                        row = 10

                        Параметры.myWB = myOEXL.Workbooks.Open(filename:=NameFileEXEL)
                        Параметры.myWS = myOEXL.ActiveWorkbook.Sheets("Общие сведения_СВОД_субъект")

                        Параметры.myWS.cells(2, 2).value = dr(1)
                        Параметры.myWS.cells(3, 2).value = Период_
                        Параметры.myWS.cells(4, 2).value = ИтогоПО

                        'Получаем общие сведение 1_ОбщиеСведения
                        sSQL = "SELECT Словарь_Лесничеств.НаименованиеЛесничества, Count(Договоры.НомерДоговора) AS [Count-НомерДоговора], Sum(Договоры.SqrAll) AS [Sum-SqrAll], Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='1',1,0)) AS Кол01, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='1',[SqrAll],0)) AS Площ01, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='2',1,0)) AS Кол02, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='2',[SqrAll],0)) AS Площ02, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='3',1,0)) AS Кол03, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='3',[SqrAll],0)) AS Площ03, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='4',1,0)) AS Кол04, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='4',[SqrAll],0)) AS Площ04, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='5',1,0)) AS Кол05, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='5',[SqrAll],0)) AS Площ05, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='6',1,0)) AS Кол06, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='6',[SqrAll],0)) AS Площ06, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='7',1,0)) AS Кол07, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='7',[SqrAll],0)) AS Площ07, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='8',1,0)) AS Кол08, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='8',[SqrAll],0)) AS Площ08, Count([НомерАктаПП] & [ДатаАктаПП]) AS КолАктПП, Sum(IIf([НаличиеПроектаОсвоения]=0,0,1)) AS КолПроектов, Sum(IIf(IsNull([ДатаВыдачиПоложительного]),0,1)) AS КолПолЗакл, Sum([1_ВидИспользованияЛесов].[01]) AS [Sum-01], Sum([1_ВидИспользованияЛесов].[02]) AS [Sum-02], Sum([1_ВидИспользованияЛесов].[03]) AS [Sum-03], Sum([1_ВидИспользованияЛесов].[04]) AS [Sum-04], Sum([1_ВидИспользованияЛесов].[05]) AS [Sum-05], Sum([1_ВидИспользованияЛесов].[06]) AS [Sum-06], Sum([1_ВидИспользованияЛесов].[20]) AS [Sum-20], Sum([1_ВидИспользованияЛесов].[07]) AS [Sum-07], Sum([1_ВидИспользованияЛесов].[08]) AS [Sum-08], Sum([1_ВидИспользованияЛесов].[09]) AS [Sum-09], Sum([1_ВидИспользованияЛесов].[10]) AS [Sum-10], Sum([1_ВидИспользованияЛесов].[11]) AS [Sum-11], Sum([1_ВидИспользованияЛесов].[12]) AS [Sum-12], Sum([1_ВидИспользованияЛесов].[13]) AS [Sum-13], Sum([1_ВидИспользованияЛесов].[14]) AS [Sum-14], Sum([1_ВидИспользованияЛесов].[15]) AS [Sum-15], Sum([1_ВидИспользованияЛесов].[16]) AS [Sum-16], Sum([1_ВидИспользованияЛесов].[17]) AS [Sum-17], Sum([1_ВидИспользованияЛесов].[18]) AS [Sum-18], Sum([1_ВидИспользованияЛесов].[19]) AS [Sum-19]  FROM (((1_ВидИспользованияЛесов RIGHT JOIN Договоры ON ([1_ВидИспользованияЛесов].ДатаДоговора = Договоры.ДатаДоговора) AND ([1_ВидИспользованияЛесов].НомерДоговора = Договоры.НомерДоговора) AND ([1_ВидИспользованияЛесов].КодЛесничества = Договоры.КодЛесничества) AND ([1_ВидИспользованияЛесов].КодСубъектаРФ = Договоры.КодСубъектаРФ)) INNER JOIN Словарь_Лесничеств ON (Договоры.КодЛесничества = Словарь_Лесничеств.КодЛесничества) AND (Договоры.КодСубъектаРФ = Словарь_Лесничеств.КодСубъектаРФ)) INNER JOIN Сп_ОснованиеПредоставленияУчастка ON Договоры.КодОснованияПредоставленияУчастка = Сп_ОснованиеПредоставленияУчастка.КодОснованияПредоставленияУчастка) INNER JOIN Сп_ВидПраваПользования ON Договоры.КодВидПраваПользования = Сп_ВидПраваПользования.КодВидПраваПользования  WHERE(((Сп_ВидПраваПользования.КодВидПраваПользования) = '" & Num & "'))  GROUP BY Словарь_Лесничеств.НаименованиеЛесничества;"

                        ' The progress form is shown and relabelled on each pass; it is closed
                        ' only on the success path.
                        My.Forms.L_Выполнение_ПБ.Show()
                        My.Forms.L_Выполнение_ПБ.LabelFile.Text = "Заполнение 6-ОИП_1_ОбщиеСведения " & vbNewLine & dr(1)

                        ' The column order of the SELECT sets the sheet's column order. Sum-20
                        ' sits between Sum-06 and Sum-07, and the layout is treated as 42 columns
                        ' wide.
                        Call CFRXLOut(Параметры.myWS, sSQL, row, numTask)

                        ' The same grouped query is executed again only to count its rows, which
                        ' CFRXLOut does not report back here.
                        cm = New OleDbCommand(sSQL, cnConnection)
                        Dim r1 As OleDbDataReader = cm.ExecuteReader()

                        Dim NomLes As Integer = 0
                        Do While r1.Read()
                            NomLes = NomLes + 1
                        Loop
                        r1.Close()

                        ' Example: starting at row 10 with three forestries, the forestry rows
                        ' fill 10 to 12, and row becomes 13 for the totals line.
                        row = row + NomLes

                        ' This query repeats the per-forestry aggregates but groups by the
                        ' constant label 'Итого ', so it yields a single totals row over all
                        ' forestries with this code.
                        sSQL = "SELECT 'Итого ' as НаименованиеЛесничества, Count(Договоры.НомерДоговора) AS [Count-НомерДоговора], Sum(Договоры.SqrAll) AS [Sum-SqrAll], Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='1',1,0)) AS Кол01, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='1',[SqrAll],0)) AS Площ01, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='2',1,0)) AS Кол02, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='2',[SqrAll],0)) AS Площ02, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='3',1,0)) AS Кол03, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='3',[SqrAll],0)) AS Площ03, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='4',1,0)) AS Кол04, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='4',[SqrAll],0)) AS Площ04, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='5',1,0)) AS Кол05, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='5',[SqrAll],0)) AS Площ05, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='6',1,0)) AS Кол06, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='6',[SqrAll],0)) AS Площ06, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='7',1,0)) AS Кол07, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='7',[SqrAll],0)) AS Площ07, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='8',1,0)) AS Кол08, Sum(IIf([Договоры].[КодОснованияПредоставленияУчастка]='8',[SqrAll],0)) AS Площ08, Count([НомерАктаПП] & [ДатаАктаПП]) AS КолАктПП, Sum(IIf([НаличиеПроектаОсвоения]=0,0,1)) AS КолПроектов, Sum(IIf(IsNull([ДатаВыдачиПоложительного]),0,1)) AS КолПолЗакл, Sum([1_ВидИспользованияЛесов].[01]) AS [Sum-01], Sum([1_ВидИспользованияЛесов].[02]) AS [Sum-02], Sum([1_ВидИспользованияЛесов].[03]) AS [Sum-03], Sum([1_ВидИспользованияЛесов].[04]) AS [Sum-04], Sum([1_ВидИспользованияЛесов].[05]) AS [Sum-05], Sum([1_ВидИспользованияЛесов].[06]) AS [Sum-06], Sum([1_ВидИспользованияЛесов].[20]) AS [Sum-20], Sum([1_ВидИспользованияЛесов].[07]) AS [Sum-07], Sum([1_ВидИспользованияЛесов].[08]) AS [Sum-08], Sum([1_ВидИспользованияЛесов].[09]) AS [Sum-09], Sum([1_ВидИспользованияЛесов].[10]) AS [Sum-10], Sum([1_ВидИспользованияЛесов].[11]) AS [Sum-11], Sum([1_ВидИспользованияЛесов].[12]) AS [Sum-12], Sum([1_ВидИспользованияЛесов].[13]) AS [Sum-13], Sum([1_ВидИспользованияЛесов].[14]) AS [Sum-14], Sum([1_ВидИспользованияЛесов].[15]) AS [Sum-15], Sum([1_ВидИспользованияЛесов].[16]) AS [Sum-16], Sum([1_ВидИспользованияЛесов].[17]) AS [Sum-17], Sum([1_ВидИспользованияЛесов].[18]) AS [Sum-18], Sum([1_ВидИспользованияЛесов].[19]) AS [Sum-19]  FROM (((1_ВидИспользованияЛесов RIGHT JOIN Договоры ON ([1_ВидИспользованияЛесов].ДатаДоговора = Договоры.ДатаДоговора) AND ([1_ВидИспользованияЛесов].НомерДоговора = Договоры.НомерДоговора) AND ([1_ВидИспользованияЛесов].КодЛесничества = Договоры.КодЛесничества) AND ([1_ВидИспользованияЛесов].КодСубъектаРФ = Договоры.КодСубъектаРФ)) INNER JOIN Словарь_Лесничеств ON (Договоры.КодЛесничества = Словарь_Лесничеств.КодЛесничества) AND (Договоры.КодСубъектаРФ = Словарь_Лесничеств.КодСубъектаРФ)) INNER JOIN Сп_ОснованиеПредоставленияУчастка ON Договоры.КодОснованияПредоставленияУчастка = Сп_ОснованиеПредоставленияУчастка.КодОснованияПредоставленияУчастка) INNER JOIN Сп_ВидПраваПользования ON Договоры.КодВидПраваПользования = Сп_ВидПраваПользования.КодВидПраваПользования  WHERE(((Сп_ВидПраваПользования.КодВидПраваПользования) = '" & Num & "'))  GROUP BY 'Итого '"

                        Call CFRXLOut(Параметры.myWS, sSQL, row, numTask)

                        ' Formatting and bolding target the totals row only, across columns 1 to
                        ' 42.
                        Call ФорматированиеФайла_QueryTables(Параметры.myWS, row, 42)
                        Call СтрокаЖирно(Параметры.myWS, row, 1, 42)

                        ' Continuing the example: the totals sit at row 13, and row becomes 14,
                        ' the first row below the table.
                        row = row + 1

                        My.Forms.L_Выполнение_ПБ.LabelFile.Text = "Сохранение файла 6-ОИП_1_ОбщиеСведения " & vbNewLine & dr(1)

                        ' The grid spans row 11 to row - 1, which in the example is rows 11 to 13,
                        ' the last being the totals row.
                        Call Сетка(Параметры.myWS, 11, 1, row - 1, 42)

                        ' The signature block starts one blank row below the table, at row 15 in
                        ' the example, anchored at column 31.
                        L_Подпись(Параметры.myWS, row + 1, 31)

                        Параметры.myWS.cells(1, 1).select()
                        ' Selecting A1 first means the workbook is saved with its selection at the
                        ' top of the sheet.
                        myOEXL.ActiveWorkbook.SaveAs(NameFormOut)
                        ' Closing the workbook inside the loop lets the next pass reopen the
                        ' template cleanly from its file.
                        myOEXL.ActiveWorkbook.close()
                        Параметры.myWB = Nothing
                    Loop
                    dr.Close()

                    ' Excel is quit once after every report has been saved, then the reference is
                    ' released.
                    myOEXL.quit()
                    myOEXL = Nothing

                    cnConnection.Close()

                    My.Forms.L_Выполнение_ПБ.Close()

                    ' The message rebuilds the folder name from the current date rather than
                    ' reusing dirLesPdf.
                    MsgBox("Файлы сохранены в папку \Выходные_документы\" & Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now) & "\")
                Else
                    MsgBox("Нет данных!!!")
                End If
            Catch ex As Exception
                ' Err is populated inside a VB Catch, so its number is checked. Number 55 is
                ' reported as the output file being open in another program.
                If Err.Number = 55 Then
                    MsgBox("Файл с именем " & IO.Path.GetFileName(NameFormOut) & " открыт. Закройте файл и повторите операцию.")
                Else
                    ' Every other error shows its number and message and calls KillEXCEL; the
                    ' error-55 branch does not call it.
                    MsgBox(Err.Number & ": " & ex.Message)
                    Call KillEXCEL()
                End If
                ' The connection is closed explicitly here as well, before the Using block
                ' disposes it.
                cnConnection.Close()
            End Try
        End Using
    End Sub

End Module
