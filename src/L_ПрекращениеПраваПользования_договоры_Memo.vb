' Builds the 6-ОИП "termination of usage right" contract report in Excel from the OLE DB database.
' It first counts the distinct forestries that have contracts; only if there are any does it open
' the template through COM automation. It then loads the joined contract and termination rows into
' the sheet with a query table, runs the same query again through OleDb to count those rows, and
' uses that count to place formatting, the grid and the signature. It fills the period and region
' header, then saves the workbook into a day-named output folder. It relies on module-level myWB,
' myWS, strConnBD, strBD and nameBD.
Imports ADODB
Imports System.Data.OleDb

Module L_Аналитика


#Region "Пользователь 6-ОИП_Договоры_8_Прекращение права пользования"
    Public Sub L_ПрекращениеПраваПользования_договоры_Memo()
        L_program.СжатьБазу()
        Dim zapros As String = ""
        Using con As New OleDbConnection(String.Format(strConnBD, strBD))
            Try

                ' First data row of the template. After counting, it becomes one past the last
                ' data row: with 4 rows it is 13, so formatting ends at row 12 and the signature
                ' goes at row 14.
                Dim celbeg = 9
                Dim kol = 1, i As Integer = 0
                Dim path As String = IO.Directory.GetCurrentDirectory
                ' Holds the widths of columns A to O in row 9, read before the query table inserts
                ' rows and passed on to L_РедактированиеФайла.
                Dim cw(14) As Decimal

                Call L_СозданиеПапки_ПодПапки()            'Проверка помещения файлов для выходных файлов

                Dim namemyWB = path & "\Шаблоны\8_Прекращение права пользования_Договоры_субъект.xlsx"
                If Dir(namemyWB) = "" Then
                    MsgBox("В текущей директории не найден файл шаблона 8_Прекращение права пользования_Договоры_субъект.xlsx")
                    Exit Sub
                End If

                con.Open()

                ' This query only checks whether any data exists. Its rows are counted and
                ' discarded, and a zero count skips Excel entirely and shows the no-data message.
                zapros = "SELECT DISTINCT Словарь_Лесничеств.НаименованиеЛесничества, Словарь_Лесничеств.КодЛесничества  FROM Договоры INNER JOIN Словарь_Лесничеств ON (Договоры.КодЛесничества = Словарь_Лесничеств.КодЛесничества) AND (Договоры.КодСубъектаРФ = Словарь_Лесничеств.КодСубъектаРФ)  ORDER BY Словарь_Лесничеств.НаименованиеЛесничества; "

                Dim com As New OleDbCommand(zapros, con)
                Dim reader As OleDbDataReader = com.ExecuteReader
                i = 0
                If reader.HasRows Then
                    Do While reader.Read
                        i = i + 1
                    Loop
                End If
                reader.Close()

                If i <> 0 Then

                    Dim NewExcel = CreateObject("Excel.Application")
                    myWB = NewExcel.Workbooks.Open(filename:=namemyWB)
                    myWS = NewExcel.ActiveWorkbook.Sheets("Прекращение права_Договоры суб")
                    For w = 0 To 14
                        cw(w) = myWS.cells(9, 1 + w).ColumnWidth
                    Next

                    ' The row order here, by forestry and then contract date, is the order in
                    ' which rows land in the sheet.
                    zapros = "SELECT Словарь_Лесничеств.НаименованиеЛесничества, Договоры.НомерДоговора, Договоры.ДатаДоговора, РеестрЛесопользователей.ИНН, РеестрЛесопользователей.ОПФ_краткое, РеестрЛесопользователей.Лесопользователь, Сп_ВидПраваПользования.ВидПраваПользования, [8_Прекращания].[100], [8_Прекращания].[200], [8_Прекращания].[300], [8_Прекращания].[400], [8_Прекращания].[500], [8_Прекращания].[610], [8_Прекращания].[620], [8_Прекращания].[700], [8_Прекращания].[800], Договоры.ПереченьВидовИспользования " _
                        & " FROM (РеестрЛесопользователей INNER JOIN ((Словарь_Лесничеств INNER JOIN (Договоры INNER JOIN Сп_ВидПраваПользования ON Договоры.КодВидПраваПользования = Сп_ВидПраваПользования.КодВидПраваПользования) ON (Словарь_Лесничеств.КодЛесничества = Договоры.КодЛесничества) AND (Словарь_Лесничеств.КодСубъектаРФ = Договоры.КодСубъектаРФ)) INNER JOIN Прекращение ON (Договоры.ДатаДоговора = Прекращение.ДатаДоговора) AND (Договоры.НомерДоговора = Прекращение.НомерДоговора) AND (Договоры.КодЛесничества = Прекращение.КодЛесничества) AND (Договоры.КодСубъектаРФ = Прекращение.КодСубъектаРФ)) ON РеестрЛесопользователей.Id_LP = Договоры.Id_LP) INNER JOIN 8_Прекращания ON (Договоры.ДатаДоговора = [8_Прекращания].ДатаДоговора) AND (Договоры.НомерДоговора = [8_Прекращания].НомерДоговора) AND (Договоры.КодЛесничества = [8_Прекращания].КодЛесничества) AND (Договоры.КодСубъектаРФ = [8_Прекращания].КодСубъектаРФ) ORDER BY Словарь_Лесничеств.НаименованиеЛесничества, Договоры.ДатаДоговора;"


                    L_Выполнение_ПБ.Show()
                    L_Выполнение_ПБ.LabelFile.Text = "Заполнение 6-ОИП_Договоры_8_Прекращение права пользования"
                    ' The query table opens its own ACE connection to path and nameBD rather than
                    ' using con, and its output starts at A9.
                    With myWS.QueryTables.Add("OLEDB;Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & path & "\" & nameBD & ";", myWS.Cells(9, 1), zapros)
                        ' RefreshStyle 2 inserts whole rows for the results. Refresh(False) runs
                        ' synchronously, so the rows exist before the delete below.
                        .RefreshStyle = 2
                        .Refresh(False)
                    End With
                    ' Shifting cells up (-4162) removes row 9 so that the data rows start at row
                    ' 9.
                    myWS.Rows("9:9").Delete(Shift:=-4162)
                    'Завершение ввыводы

                    'Редактирование и форматирование файла 
                    com = New OleDbCommand(zapros, con)
                    ' Runs the report query a second time only to learn how many rows Excel
                    ' received.
                    Dim reader1 As OleDbDataReader = com.ExecuteReader
                    i = 0
                    If reader1.HasRows Then
                        Do While reader1.Read
                            i = i + 1
                        Loop
                    End If
                    reader1.Close()


                    L_Выполнение_ПБ.LabelFile.Text = "Сохранение файла 6-ОИП_Договоры_8_Прекращение права пользования"
                    ' If forestries exist but no contract has a termination record, formatting is
                    ' skipped and the signature lands at row 10.
                    If i > 0 Then
                        celbeg = celbeg + i
                        Call L_РедактированиеФайла(myWS, 15, cw)
                        Call ФорматированиеФайла(myWS, celbeg - 1, 16)
                        Call Сетка(myWS, 9, 1, celbeg - 1, 17)
                    End If
                    Call L_Подпись(myWS, celbeg + 1, 7)


                    zapros = "SELECT Словарь_СубъектовРФ.НаименованиеСубъектаРФ, с_Вход.Год, Сп_ПериодОтчёта.Наименование " _
                    & " FROM (с_Вход INNER JOIN Словарь_СубъектовРФ ON с_Вход.КодСубъектаРФ = Словарь_СубъектовРФ.КодСубъектаРФ) INNER JOIN Сп_ПериодОтчёта ON с_Вход.Период = Сп_ПериодОтчёта.КодПериодаОтчёта;"

                    com = New OleDbCommand(zapros, con)
                    reader = com.ExecuteReader



                    ' Every row of с_Вход overwrites the same two cells, so when there are several
                    ' rows the last one read is what remains in E2 and E3.
                    Do While reader.Read
                        myWS.cells(2, 5).value = "за " & reader(2) & " " & reader(1) & " года"
                        myWS.cells(3, 5).value = reader(0)
                    Loop
                    reader.Close()
                    myWS.cells(1, 1).select() 'Перемещение курсора в ячейку A1
                    ' The folder name is year_month_day without zero padding, for example month 3
                    ' and day 5 give _3_5.
                    path = path & "\Выходные_документы\" & Year(Now()) & "_" & Month(Now()) & "_" & DateAndTime.Day(Now())
                    Dim pathBD As String = Year(Now()) & "_" & Month(Now()) & "_" & DateAndTime.Day(Now())
                    Dim NameFile As String = path & "\" & "6-ОИП_Договоры_8_Прекращение права пользования.xlsx"
                    ' Removes an earlier report of the same name so that SaveAs does not stop on
                    ' an overwrite prompt.
                    If Dir(NameFile) <> "" Then
                        Kill(NameFile)
                    End If

                    ' The module-level myWS still refers to the sheet after the workbook is
                    ' closed; only myWB and the Excel object are released here.
                    NewExcel.ActiveWorkbook.SaveAs(NameFile)
                    NewExcel.ActiveWorkbook.close()
                    myWB = Nothing
                    NewExcel.quit()
                    NewExcel = Nothing

                    con.Close()
                    L_Выполнение_ПБ.Close()

                    MsgBox("Файлы сохранены в папку \Выходные_документы\" & Year(Now()) & "_" & Month(Now()) & "_" & DateAndTime.Day(Now()) & "\")

                Else

                    MsgBox("Нет данных!!!")

                End If


            Catch ex As Exception
                ' Any failure, including a missing sheet name or a query error, is only reported.
                ' The connection is then closed and KillEXCEL is called so that the Excel process
                ' started above does not keep running.
                MsgBox(ex.Message)
                con.Close()
                KillEXCEL()
            End Try
        End Using
    End Sub
#End Region

End Module
