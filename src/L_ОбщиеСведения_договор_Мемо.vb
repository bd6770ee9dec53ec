' Builds the contracts general-information report workbook from the Access database through Excel
' automation. It checks that the template exists, deletes any earlier report in today's output
' folder, and counts the rows the main contract query returns. Only when there are rows does it
' open the template, save it under the output name, and let an Excel query table run the same SQL
' straight onto the sheet. The shared myWB and myWS objects then carry the open workbook and sheet
' into the column, formatting, grid and signature helpers, which run only after the data and
' header cells are filled.
Partial Module L_Аналитика

    Sub L_ОбщиеСведения_договор_Мемо()
        Dim sSQL As String = ""

        Using cnADO As New OleDb.OleDbConnection(String.Format(strConnBD, strBD))
            Try
                Dim cntrChk As Integer = 0
                Dim currentDir As String = System.IO.Directory.GetCurrentDirectory
                Dim cnSQL As OleDb.OleDbCommand
                Dim drADO As OleDb.OleDbDataReader
                Dim myExcelapp As Object
                Dim nameSheetFin As String = ""
                Dim nameSheetCur As String = ""
                ' Data starts at row 8; once the record count is added this becomes the row just
                ' past the last data row.
                Dim curRow As Integer = 8

                ' Indices 0 to 52 hold the widths of sheet columns 1 to 53, one per query field.
                Dim arrColWidth(52) As Decimal

                L_СозданиеПапки_ПодПапки()

                'Open file
                Dim FilePathName As String = (currentDir & "\Шаблоны\1_Общие сведения_Договоры_субъект.xlsx")
                ' Dir returns an empty string when the template is absent, so the routine stops
                ' before opening the database or Excel.
                If Dir(FilePathName, FileAttribute.Normal) = "" Then
                    MsgBox("В текущей директории не найден файл шаблона 1_Общие сведения_Договоры_субъект.xlsx")
                    Exit Sub
                End If
                ' The folder name is year, month and day joined by underscores without zero
                ' padding, and the closing message rebuilds the same name from Now.
                Dim FilePathNameEZ As String = (currentDir & "\Выходные_документы\" & Year(Now) & "_" & Month(Now) & "_" & Microsoft.VisualBasic.Day(Now))
                ' The earlier report for the same day is deleted so the later SaveAs does not run
                ' into an existing file of that name.
                If Dir(FilePathNameEZ & "\6-ОИП_Договоры_1_ОбщиеСведения.xlsx", FileAttribute.Normal) <> "" Then
                    Kill(FilePathNameEZ & "\6-ОИП_Договоры_1_ОбщиеСведения.xlsx")
                End If

                cnADO.Open()
                ' The query returns 53 fields, matching the 53 columns handled below. The RIGHT
                ' JOIN keeps contracts that have no usage row, leaving columns 01–20 empty, and
                ' the LEFT JOIN allows a missing old basis. Each IIf turns a flag into 'да' or an
                ' empty string.
                sSQL = _
                "SELECT Словарь_Лесничеств.НаименованиеЛесничества, Договоры.НомерДоговора, Договоры.ДатаДоговора, РеестрЛесопользователей.ОПФ_краткое, " & _
                " РеестрЛесопользователей.Лесопользователь, РеестрЛесопользователей.ИНН, РеестрЛесопользователей.ЮридическийАдрес, " & _
                " РеестрЛесопользователей.ФактическийАдрес, Договоры.НомерГосРегистрации, Договоры.ДатаГосРегистрации, Договоры.КадастровыйНомер, Договоры.НомерУчетнойЗаписиГЛР, " & _
                " IIf(Договоры.[ДальГa]<>0,'да','') as ДальГа, Сп_ОснованиеПредоставленияУчастка.ОснованиеПредоставленияУчастка, Договоры.НаименованиеЭТП, Сп_ВидПраваПользования.ВидПраваПользования, " & _
                "IIf(Договоры.[Переведен]<>0,'да','') as Перевед, Договоры.SqrAll, " & _
                " [1_ВидИспользованияЛесов].[01], " & _
                " [1_ВидИспользованияЛесов].[02], [1_ВидИспользованияЛесов].[03], [1_ВидИспользованияЛесов].[04], [1_ВидИспользованияЛесов].[05], " & _
                " [1_ВидИспользованияЛесов].[06], [1_ВидИспользованияЛесов].[20], [1_ВидИспользованияЛесов].[07], [1_ВидИспользованияЛесов].[08], [1_ВидИспользованияЛесов].[09], " & _
                " [1_ВидИспользованияЛесов].[10], [1_ВидИспользованияЛесов].[11], [1_ВидИспользованияЛесов].[12], [1_ВидИспользованияЛесов].[13], " & _
                " [1_ВидИспользованияЛесов].[14], [1_ВидИспользованияЛесов].[15], [1_ВидИспользованияЛесов].[16], [1_ВидИспользованияЛесов].[17], " & _
                " [1_ВидИспользованияЛесов].[18], [1_ВидИспользованияЛесов].[19], Сп_СрокДействия.СрокДействия, " & _
                " IIf([Возобновлен]=0,'','да') AS 1, Договоры.НомерАктаПП, Договоры.ДатаАктаПП, " & _
                " IIf([НаличиеПроектаОсвоения]=0,'','да') AS НаличиеПроектаОЛ, " & _
                " Договоры.СрокДействияПроекта, Договоры.РазработчикПроекта, Договоры.ДатаВыдачиПоложительного, " & _
                " [Местоположение], " & _
                " IIf([Упрощен]=0,'','да') AS Упрощен, " & _
                " IIf([ЗаключенНовСрок]=0,'','да') AS НСрок, НомерДоговораСтар, ДатаДоговораСтар, Сп_ОснованиеПредоставленияУчастка_1.ОснованиеПредоставленияУчастка, IIf([Прекращен]<>0,'да','') AS Прекращ " & _
                " FROM (РеестрЛесопользователей INNER JOIN (((((1_ВидИспользованияЛесов RIGHT JOIN Договоры ON ([1_ВидИспользованияЛесов].ДатаДоговора = Договоры.ДатаДоговора) AND ([1_ВидИспользованияЛесов].НомерДоговора = Договоры.НомерДоговора) AND ([1_ВидИспользованияЛесов].КодЛесничества = Договоры.КодЛесничества) AND ([1_ВидИспользованияЛесов].КодСубъектаРФ = Договоры.КодСубъектаРФ)) INNER JOIN Словарь_Лесничеств ON (Договоры.КодЛесничества = Словарь_Лесничеств.КодЛесничества) AND (Договоры.КодСубъектаРФ = Словарь_Лесничеств.КодСубъектаРФ)) INNER JOIN Сп_ОснованиеПредоставленияУчастка ON Договоры.КодОснованияПредоставленияУчастка = Сп_ОснованиеПредоставленияУчастка.КодОснованияПредоставленияУчастка) INNER JOIN Сп_ВидПраваПользования ON Договоры.КодВидПраваПользования = Сп_ВидПраваПользования.КодВидПраваПользования) INNER JOIN Сп_СрокДействия ON Договоры.КодСрокДействия = Сп_СрокДействия.КодСрокДействия) ON РеестрЛесопользователей.Id_LP = Договоры.Id_LP) LEFT JOIN Сп_ОснованиеПредоставленияУчастка AS Сп_ОснованиеПредоставленияУчастка_1 ON Договоры.КодОснованияПредоставленияУчасткаСтар = Сп_ОснованиеПредоставленияУчастка_1.КодОснованияПредоставленияУчастка "

                cnSQL = New OleDb.OleDbCommand(sSQL, cnADO)
                drADO = cnSQL.ExecuteReader()

                ' This pass over the reader only counts the records; the rows themselves reach the
                ' sheet through the query table.
                cntrChk = 0
                Do While drADO.Read
                    cntrChk = cntrChk + 1
                Loop
                drADO.Close()
                ' With zero records Excel is never started and only a message is shown.
                If Not cntrChk = 0 Then
                    myExcelapp = CreateObject("Excel.Application")    'Создаём приложение EXCEL
                    myWB = myExcelapp.Workbooks.Open(filename:=FilePathName)    'Открываем книгу
                    myWS = myExcelapp.ActiveWorkbook.Sheets("Общие сведения_Договоры")
                    ' Saving under the output name first means every later Save writes to the
                    ' report, never to the template.
                    myWB.SaveAs(Filename:=FilePathNameEZ & "/6-ОИП_Договоры_1_ОбщиеСведения.xlsx")
                    L_Выполнение_ПБ.LabelFile.Text = "Заполнение файла 6-ОИП_Договоры_1_ОбщиеСведения"

                    ' Widths are read from template row 11 before the query table inserts data,
                    ' which could otherwise change them.
                    For index As Integer = 0 To 52
                        arrColWidth(index) = myWS.cells(11, 1 + index).ColumnWidth
                    Next

                    ' The query table opens its own ACE connection to the database file nameBD in
                    ' the current directory, runs the same SQL and places the result at A8.
                    With myWS.QueryTables.Add("OLEDB;Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & currentDir & "\" & nameBD & ";", myWS.Cells(8, 1), sSQL)
                        ' Style 2 inserts whole rows for the result, so the template rows below
                        ' row 8 are pushed down rather than overwritten.
                        .RefreshStyle = 2
                        .Refresh(False)
                        .MaintainConnection = False
                    End With

                    ' With 3 records curRow becomes 11; after row 8 is deleted the data occupies
                    ' rows 8–10, that is, up to curRow - 1.
                    curRow = curRow + cntrChk 'последняя строка с сам.отчётом

                    ' This removes the field-name row the query table writes at row 8 and shifts
                    ' the data up into its place.
                    myWS.Rows("8:8").Delete(Shift:=-4162)

                    sSQL = "SELECT Словарь_СубъектовРФ.НаименованиеСубъектаРФ, с_Вход.Год, Сп_ПериодОтчёта.Наименование " & _
                        " FROM (с_Вход INNER JOIN Словарь_СубъектовРФ ON с_Вход.КодСубъектаРФ = Словарь_СубъектовРФ.КодСубъектаРФ) INNER JOIN Сп_ПериодОтчёта ON с_Вход.Период = Сп_ПериодОтчёта.КодПериодаОтчёта;"

                    cnSQL = New OleDb.OleDbCommand(sSQL, cnADO)
                    drADO = cnSQL.ExecuteReader()

                    ' Each row overwrites D2 and D3, so if several input rows exist the last one
                    ' read is kept.
                    While drADO.Read
                        myWS.cells(2, 4).value = "за " & drADO(2) & " " & drADO(1) & " года"
                        myWS.cells(3, 4).value = drADO(0)
                    End While
                    drADO.Close()

                    myExcelapp.ActiveWorkbook.Save

                    'Редактируем файл
                    L_Выполнение_ПБ.LabelFile.Text = "Редактирование файла 6-ОИП_Договоры_1_ОбщиеСведения"

                    ' The 53 saved widths go to the editing helper together with the column count.
                    L_РедактированиеФайла(myWS, 53, arrColWidth)
                    ФорматированиеФайла_QueryTables(myWS, curRow - 1, 53)
                    Сетка(myWS, 8, 1, curRow - 1, 53)
                    ' The signature starts at curRow + 1, leaving one empty row below the last
                    ' data row.
                    L_Подпись(myWS, curRow + 1, 32)

                    ' A1 is selected before the final save so the saved sheet opens with A1 as the
                    ' active cell.
                    myWS.cells(1, 1).select

                    L_Выполнение_ПБ.LabelFile.Text = "Сохранение файла 6-ОИП_Договоры_1_ОбщиеСведения"

                    myExcelapp.ActiveWorkbook.Save
                    myExcelapp.ActiveWorkbook.close
                    ' Sheet and workbook references are released before Excel quits so no
                    ' reference to the closed workbook remains.
                    myWS = Nothing
                    myWB = Nothing
                    myExcelapp.quit()
                    myExcelapp = Nothing

                    cnADO.Close()
                    L_Выполнение_ПБ.Close()

                    MsgBox("Файлы сохранены в папку \Выходные_документы\" & Year(Now) & "_" & Month(Now) & "_" & Microsoft.VisualBasic.Day(Now) & "\")
                    cnADO.Close()
                Else
                    MsgBox("Нет данных!!!")    'Если данных нет - сообщаем
                End If
            Catch ex As Exception
                ' Error 55 is reported as the output file being open in another window. Every
                ' other error is shown with its number and also closes hidden Excel instances.
                If Err.Number = 55 Then
                    MsgBox("Файл с именем 6-ОИП_Договоры_1_ОбщиеСведения.xlsx открыт. Закройте файл и повторите операцию.")
                Else
                    MsgBox(Err.Number & ": " & ex.Message) 'Выводим ошибку
                    KillEXCEL() 'закрываем скрытые Excel'и
                End If
                cnADO.Close()
                L_Выполнение_ПБ.Close()
            End Try
        End Using
    End Sub

End Module
