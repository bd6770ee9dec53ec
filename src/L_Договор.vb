' Builds an Excel report for the contract selected in frmДоговоры.dtGrid. It reads the contract
' key from the grid row, opens the template workbook from the Шаблоны folder and fills eight
' sheets from Access tables over an OleDb connection. It then saves the result as
' Отчёт_по_договору.xlsx in today's folder under Выходные_документы. All queries except the
' reporting-period one filter by the same four keys: subject code, forestry code, contract number
' and contract date, which L_ПараметрыДоговора binds in the order the WHERE clauses expect. Most
' sheets are filled by matching a line code from the database against a code column in the
' template and writing values to its right, so template layout and dictionary КодСтроки values
' must agree. Excel is driven by late binding through module-level myWB and myWS, and the
' ActiveWorkbook calls rely on the just-opened template staying active.
Option Explicit On
Imports ADODB
Imports System.Data.OleDb
Imports System.IO
Partial Module L_Аналитика
    ''' <summary>
    ''' Runs the whole report in one pass. On any exception the Catch block reports it and shuts
    ''' Excel down, and the Using block disposes the connection on every exit, including the early
    ''' Exit Sub returns.
    ''' </summary>
    Public Sub L_Договор()
        ' Declared before Try so the Catch block can still quit this run's Excel instance; with no
        ' type given it holds a late-bound Object.
        Dim myExcel = Nothing
        Using conn As New OleDbConnection(String.Format(strConnBD, strBD))
            Try
                'Объявляем переменные
                Dim t As Integer = frmДоговоры.dtGrid.RowCount
                ' An empty grid has no row to read, so the report stops before any file or
                ' connection work.
                If t = 0 Then
                    MsgBox("Нет договоров!!!")
                    Exit Sub
                End If
                ' All key values come from the first selected row; with rows present but none
                ' selected, SelectedRows(0) throws and the Catch shows the message.
                Dim slLes As String = frmДоговоры.dtGrid.SelectedRows(0).Cells("КодЛесничества").Value.ToString
                Dim slNumDog As String = frmДоговоры.dtGrid.SelectedRows(0).Cells("НомерДоговора").Value.ToString
                ' The grid value goes through CDate into a string and then again into dDateDog,
                ' which is the Date passed to every contract query.
                Dim slDateDog As String = CDate(frmДоговоры.dtGrid.SelectedRows(0).Cells("ДатаДоговора").Value.ToString)
                Dim dDateDog As Date = CDate(slDateDog)
                slDateDog = Month(slDateDog) & "/" & Microsoft.VisualBasic.DateAndTime.Day(slDateDog) & "/" & Microsoft.VisualBasic.DateAndTime.Year(slDateDog)
                Dim slIdLesp As String = frmДоговоры.dtGrid.SelectedRows(0).Cells("Id_LP").Value.ToString
                Dim strSQL As String = ""
                ' Start row and column for the first sheet; each sheet branch below sets its own
                ' pair before using it.
                Dim startposOt As Integer = 14
                Dim startposStl As Integer = 3
                Dim iCountRows As Integer = 0
                Dim curDir As String = System.IO.Directory.GetCurrentDirectory
                Dim perOt As String = ""
                Dim subjName As String = ""
                ' Output folder named by today's year, month and day joined with underscores and
                ' no zero padding, so month 3 and day 5 end the name with _3_5.
                Dim dirName As String = curDir & "\" & "Выходные_документы\" & Year(Now) & "_" & Month(Now) & "_" & Microsoft.VisualBasic.DateAndTime.Day(Now)
                Dim sFile As String = curDir & "\" & "Шаблоны\" & "6-ОИП_Отчет по договору.xlsx"
                'Проверка наличия файла шаблона
                If Dir(sFile) = "" Then
                    MsgBox("В текущей директории не найден файл шаблона 6-ОИП_Отчет по договору.xlsx")
                    conn.Close()
                    Exit Sub
                End If
                'Проверка наличие папок за текущий год и текущий месяц
                L_СозданиеПапки_ПодПапки()
                'Проверка наличие файла
                Dim sFile1 As String
                ' Fixed output name, so each run replaces the earlier report of the same day; an
                ' existing copy is deleted here and again just before saving.
                sFile1 = dirName & "\" & "Отчёт_по_договору.xlsx"
                ' Dir returns an empty string when nothing matches, so Kill runs only for a file
                ' that exists.
                If Dir(sFile1) <> "" Then
                    Kill (sFile1)
                End If
                ' Template workbooks to open, one per entry; with a single entry the outer loop
                ' below runs once.
                Dim namesSheets As New List(Of String) From {"6-ОИП_Отчет по договору"}
                ' Sheet names inside the template, indexed by j in the fill loop, so reordering
                ' the list changes which branch fills which sheet. Names must match the template
                ' tabs exactly, including the space in "6-ОИП 7_Нарушения".
                Dim namesSheetsExcel As New List(Of String) From {
                    "6-ОИП_1_Общие сведения",
                    "6-ОИП_2_Характеристика",
                    "6-ОИП_3_Объемы_исп_заг_древ.",
                    "6-ОИП_4_Объемы_исп_другие",
                    "6-ОИП_5_Ар.плата",
                    "6-ОИП_6_Объемы_меропр",
                    "6-ОИП 7_Нарушения",
                    "6-ОИП_8_Прекращение"
                }
                'Проверка наличие файлов
                For i As Integer = 0 To namesSheets.Count - 1
                    ' Every template is checked before the connection opens, so a missing file
                    ' stops the run with nothing written.
                    sFile = curDir & "\" & "Шаблоны\" & namesSheets(i) & ".xlsx"
                    If Dir(sFile) = "" Then
                        MsgBox("В текущей директории не найден файл шаблона " & namesSheets(i) & ".xlsx")
                        Exit Sub
                    End If
                Next
                'Присоединение БД
                conn.Open()
                'Настройка таблицы
                strSQL = "SELECT Договоры.КодСубъектаРФ, Договоры.КодЛесничества, Договоры.НомерДоговора, Договоры.ДатаДоговора, Словарь_СубъектовРФ.НаименованиеСубъектаРФ, " &
                    "Словарь_Лесничеств.НаименованиеЛесничества " &
                    " FROM (Договоры INNER JOIN Словарь_Лесничеств ON (Договоры.КодЛесничества = Словарь_Лесничеств.КодЛесничества) " &
                    "AND (Договоры.КодСубъектаРФ = Словарь_Лесничеств.КодСубъектаРФ)) INNER JOIN Словарь_СубъектовРФ ON Договоры.КодСубъектаРФ = Словарь_СубъектовРФ.КодСубъектаРФ " &
                    " WHERE (((Договоры.КодСубъектаРФ)=?) AND ((Договоры.КодЛесничества)=?) AND ((Договоры.НомерДоговора)=?) AND ((Договоры.ДатаДоговора)=?));"
                ' The joins are INNER, so the contract must have matching rows in both
                ' dictionaries; otherwise no row comes back and the run stops with Нет данных.
                Dim command As New OleDbCommand(strSQL, conn)
                L_ПараметрыДоговора(command, slLes, slNumDog, dDateDog)
                Dim potokData As OleDbDataReader = command.ExecuteReader
                iCountRows = 0
                While potokData.Read
                    iCountRows += 1
                    ' If several rows match, the last one's names are kept; nameLes is not
                    ' declared in this procedure, so the value goes to shared state outside it.
                    subjName = potokData(4)
                    nameLes = potokData(5)
                End While
                ' The reader is closed before the next command runs on the same connection, which
                ' allows only one open reader at a time.
                potokData.Close()
                If iCountRows = 0 Then
                    MsgBox("Нет данных!!!")
                    Exit Sub
                End If
                'Формирование заголовка документа
                Dim strDate = Year(Now) & "_" & Month(Now) & "_" & Microsoft.VisualBasic.DateAndTime.Day(Now)
                ' No WHERE clause: every row of с_Вход is read and perOt keeps the last one, so
                ' period name P and year Y give "за P Y года". With no rows, perOt stays empty and
                ' cell A5 is blank.
                strSQL = "SELECT Словарь_СубъектовРФ.НаименованиеСубъектаРФ, с_Вход.Год, Сп_ПериодОтчёта.Наименование " &
                    " FROM (с_Вход INNER JOIN Словарь_СубъектовРФ ON с_Вход.КодСубъектаРФ = Словарь_СубъектовРФ.КодСубъектаРФ) INNER JOIN Сп_ПериодОтчёта ON с_Вход.Период = Сп_ПериодОтчёта.КодПериодаОтчёта;"
                command = New OleDbCommand(strSQL, conn)
                potokData = command.ExecuteReader
                While potokData.Read
                    perOt = "за " & potokData(2) & " " & potokData(1) & " года"
                End While
                potokData.Close()
                ' Starts a new Excel instance by ProgID through late binding, so every member call
                ' is resolved at run time and Excel must be installed.
                myExcel = CreateObject("Excel.Application")
                For i As Integer = 0 To namesSheets.Count - 1
                    sFile = curDir & "\" & "Шаблоны\" & namesSheets(i) & ".xlsx"
                    ' Opening makes this workbook the ActiveWorkbook that the sheet lookups and
                    ' SaveAs below use.
                    myWB = myExcel.Workbooks.Open(filename:=sFile)
                    'Заполнение листов
                    For j As Integer = 0 To namesSheetsExcel.Count - 1
                        'Заполнение листа "6-ОИП_1_Общие сведения"
                        If j = 0 Then
                            ' The loop below writes to row 14 + g, column 3 directly rather than
                            ' through these variables, so a change to one must be made in both
                            ' places.
                            startposOt = 14
                            startposStl = 3
                            ' Sheets are looked up by name, so a renamed template tab throws here
                            ' and the Catch reports it.
                            myWS = myExcel.ActiveWorkbook.Sheets(namesSheetsExcel(j))
                            myWS.select()
                            ' The progress form is opened on the first sheet and closed after
                            ' saving or in the Catch.
                            L_Выполнение_ПБ.Show()
                            L_Выполнение_ПБ.LabelFile.Text = "Заполнение файла " & namesSheets(i)
                            ' Header cells A5, A7 and A9 take the period text, subject name and
                            ' forestry name read earlier.
                            myWS.cells(5, 1).value = perOt
                            myWS.cells(7, 1).value = subjName
                            myWS.cells(9, 1).value = nameLes
                            ' IIf turns yes/no fields into 'да' or an empty string. The RIGHT JOIN
                            ' to РеестрЛесопользователей and the LEFT JOINs keep the contract row
                            ' even when the user or a dictionary entry is missing, leaving those
                            ' columns null.
                            strSQL = "SELECT Договоры.НомерДоговора, Договоры.ДатаДоговора, Договоры.НомерГосРегистрации, Договоры.ДатаГосРегистрации, Договоры.КадастровыйНомер, Договоры.НомерУчетнойЗаписиГЛР, " &
                                "[ОПФ_краткое] & ' ' & [Лесопользователь] AS ПолНаимЛесопол, РеестрЛесопользователей.ИНН, РеестрЛесопользователей.ЮридическийАдрес, РеестрЛесопользователей.ФактическийАдрес, " &
                                " IIf(Договоры.[ДальГa]<>0,'да','') AS ДальГа, " &
                                " IIf(Договоры.[Переведен]<>0,'да','') AS Перевод, Сп_ОснованиеПредоставленияУчастка.ОснованиеПредоставленияУчасткаПолное, Договоры.НаименованиеЭТП, Сп_ВидПраваПользования.ВидПраваПользования, Договоры.ПереченьВидовИспользования, Сп_СрокДействия.СрокДействия, " &
                                " IIf(Договоры.[Возобновлен]<>0,'да','') AS Возобновлен, Договоры.НомерАктаПП, Договоры.ДатаАктаПП, IIf(Договоры.[НаличиеПроектаОсвоения]<>0,'да','') AS НаличиеПО, Договоры.СрокДействияПроекта, Договоры.РазработчикПроекта, Договоры.ДатаВыдачиПоложительного, Договоры.Местоположение, " &
                                "IIf(Договоры.[Упрощен]<>0,'да','') AS Упрощен, IIf(Договоры.[ЗаключенНовСрок]<>0,'да','') AS НовСрок, " &
                                " Договоры.НомерДоговораСтар, Договоры.ДатаДоговораСтар, Сп_ОснованиеПредоставленияУчастка_1.ОснованиеПредоставленияУчастка AS В1 " &
                                " FROM (РеестрЛесопользователей RIGHT JOIN (((Договоры LEFT JOIN Сп_ОснованиеПредоставленияУчастка ON Договоры.КодОснованияПредоставленияУчастка = Сп_ОснованиеПредоставленияУчастка.КодОснованияПредоставленияУчастка) LEFT JOIN Сп_ВидПраваПользования ON Договоры.КодВидПраваПользования = Сп_ВидПраваПользования.КодВидПраваПользования) LEFT JOIN Сп_СрокДействия ON Договоры.КодСрокДействия = Сп_СрокДействия.КодСрокДействия) ON РеестрЛесопользователей.Id_LP = Договоры.Id_LP) LEFT JOIN Сп_ОснованиеПредоставленияУчастка AS Сп_ОснованиеПредоставленияУчастка_1 ON Договоры.КодОснованияПредоставленияУчасткаСтар = Сп_ОснованиеПредоставленияУчастка_1.КодОснованияПредоставленияУчастка " &
                                " WHERE (((Договоры.КодСубъектаРФ)=?) AND ((Договоры.КодЛесничества)=?) AND ((Договоры.НомерДоговора)=?) AND ((Договоры.ДатаДоговора)=?));"
                            command = New OleDbCommand(strSQL, conn)
                            L_ПараметрыДоговора(command, slLes, slNumDog, dDateDog)
                            potokData = command.ExecuteReader
                            ' One contract row is expected; if more came back, later rows would
                            ' overwrite the same cells.
                            While potokData.Read
                                ' Columns 0 to 29 of the row go, in query order, to C14 through
                                ' C43. The SELECT list and the template rows must stay aligned.
                                For g As Integer = 0 To potokData.FieldCount - 1
                                    myWS.cells(14 + g, 3).value = potokData(g)
                                Next
                            End While
                            potokData.Close()
                            'Заполнение листа "6-ОИП_2_Характеристика"
                        ElseIf j = 1 Then
                            startposOt = 6
                            startposStl = 4
                            myWS = myExcel.ActiveWorkbook.Sheets(namesSheetsExcel(j))
                            myWS.select()
                            ' Each row carries a line code and a value; the value lands in column
                            ' D of the template row whose column C holds the same code.
                            strSQL = "SELECT Сп_Характеристика.КодСтроки, Характеристика.Значение " &
                                " FROM Характеристика INNER JOIN Сп_Характеристика ON Характеристика.КодХарактеристики = Сп_Характеристика.КодХарактеристики " &
                                " WHERE (((Характеристика.КодСубъектаРФ)=?) AND ((Характеристика.КодЛесничества)=?) AND ((Характеристика.НомерДоговора)=?) AND ((Характеристика.ДатаДоговора)=?));"
                            command = New OleDbCommand(strSQL, conn)
                            L_ПараметрыДоговора(command, slLes, slNumDog, dDateDog)
                            potokData = command.ExecuteReader
                            ' Selection only moves Excel's cursor; all writes below address cells
                            ' directly.
                            myWS.cells(startposOt, startposStl).select()
                            iCountRows = 0
                            While potokData.Read
                                ' Scans template rows 6 to 30, relying on late-bound equality
                                ' between the cell value and the database code; a code found in no
                                ' row is dropped silently.
                                For g As Integer = 0 To 24
                                    If myWS.cells(startposOt + g, startposStl - 1).value = potokData(0) Then
                                        ' Null values are skipped, so the template's own cell
                                        ' content stays.
                                        If Not potokData(1) Is DBNull.Value Then
                                            myWS.cells(startposOt + g, startposStl).value = potokData(1)
                                        End If
                                        Exit For
                                    End If
                                Next
                            End While
                            potokData.Close()
                        ElseIf j = 2 Then
                            startposOt = 8
                            startposStl = 3
                            myWS = myExcel.ActiveWorkbook.Sheets(namesSheetsExcel(j))
                            myWS.select()
                            ' Twenty value columns follow the line code, and their order decides
                            ' the sheet column each one lands in.
                            strSQL = "SELECT Сп_ВидИcпользованияЛесов.КодСтроки, ОбъемыЗаготовкиДревесины.ПлощадьРубокУстан, ОбъемыЗаготовкиДревесины.ПлощадьФакИспольз, ОбъемыЗаготовкиДревесины.ЗащитУстВсего, ОбъемыЗаготовкиДревесины.ЗащитУстСплош, ОбъемыЗаготовкиДревесины.ЗащитУстВыбор, ОбъемыЗаготовкиДревесины.ЗащитФактВсего, ОбъемыЗаготовкиДревесины.ЗащитФактСплош, ОбъемыЗаготовкиДревесины.ЗащитФактВыбор, ОбъемыЗаготовкиДревесины.ЭксплУстВсего, ОбъемыЗаготовкиДревесины.ЭксплУстСплош, " &
                                "ОбъемыЗаготовкиДревесины.ЭксплУстВыбор, ОбъемыЗаготовкиДревесины.ЭксплФактВсего, ОбъемыЗаготовкиДревесины.ЭксплФактСплош, ОбъемыЗаготовкиДревесины.ЭксплФактВыбор, ОбъемыЗаготовкиДревесины.ВсегоУстВсего, ОбъемыЗаготовкиДревесины.ВсегоУстСплош, ОбъемыЗаготовкиДревесины.ВсегоУстВыбор, ОбъемыЗаготовкиДревесины.ВсегоФактВсего, ОбъемыЗаготовкиДревесины.ВсегоФактСплош, ОбъемыЗаготовкиДревесины.ВсегоФактВыбор " &
                                " FROM ОбъемыЗаготовкиДревесины INNER JOIN Сп_ВидИcпользованияЛесов ON ОбъемыЗаготовкиДревесины.КодВидИcпользованияЛесов = Сп_ВидИcпользованияЛесов.КодВидИcпользованияЛесов " &
                                " WHERE (((ОбъемыЗаготовкиДревесины.КодСубъектаРФ)=?) AND ((ОбъемыЗаготовкиДревесины.КодЛесничества)=?) AND ((ОбъемыЗаготовкиДревесины.НомерДоговора)=?) AND ((ОбъемыЗаготовкиДревесины.ДатаДоговора)=?));"
                            command = New OleDbCommand(strSQL, conn)
                            L_ПараметрыДоговора(command, slLes, slNumDog, dDateDog)
                            potokData = command.ExecuteReader
                            myWS.cells(startposOt, startposStl).select()
                            iCountRows = 0
                            While potokData.Read
                                'Заполнение листа "6-ОИП_3_Объемы_исп_заг_древ."
                                For g As Integer = 0 To 27
                                    ' Rows 8 to 35 are searched for the code in column B. On a
                                    ' match, values 1 to 20 go to columns C through V: value 1 to
                                    ' column 3 and value 20 to column 3 + 19 = 22.
                                    If myWS.cells(startposOt + g, startposStl - 1).value = potokData(0) Then
                                        For h As Integer = 0 To 19
                                            If Not potokData(h + 1) Is DBNull.Value Then
                                                myWS.cells(startposOt + g, startposStl + h).value = potokData(h + 1)
                                            End If
                                        Next
                                        ' Exit For stops at the first matching row, so a code
                                        ' repeated in the template is filled only once.
                                        Exit For
                                    End If
                                Next
                            End While
                            potokData.Close()
                            'Заполнение листа "6-ОИП_4_Объемы_исп_другие"
                        ElseIf j = 3 Then
                            startposOt = 6
                            startposStl = 4
                            myWS = myExcel.ActiveWorkbook.Sheets(namesSheetsExcel(j))
                            myWS.select()
                            ' Five value columns follow the code and are written in this order to
                            ' columns D through H.
                            strSQL = "SELECT Сп_ВидИcпользованияЛесов.КодСтроки, ОбъемыЗаготовкиНеДревесины.ПлощадьУстан, ОбъемыЗаготовкиНеДревесины.ПлощадьФакИспольз, ОбъемыЗаготовкиНеДревесины.ОбъёмУстанЕжегод, ОбъемыЗаготовкиНеДревесины.ФактЗаготовлено, ОбъемыЗаготовкиНеДревесины.ФактЗаготовленоДревесины " &
                                " FROM ОбъемыЗаготовкиНеДревесины INNER JOIN Сп_ВидИcпользованияЛесов ON ОбъемыЗаготовкиНеДревесины.КодВидИcпользованияЛесов = Сп_ВидИcпользованияЛесов.КодВидИcпользованияЛесов " &
                                " WHERE (((ОбъемыЗаготовкиНеДревесины.КодСубъектаРФ)=?) AND ((ОбъемыЗаготовкиНеДревесины.КодЛесничества)=?) AND ((ОбъемыЗаготовкиНеДревесины.НомерДоговора)=?) AND ((ОбъемыЗаготовкиНеДревесины.ДатаДоговора)=?)); "
                            command = New OleDbCommand(strSQL, conn)
                            L_ПараметрыДоговора(command, slLes, slNumDog, dDateDog)
                            potokData = command.ExecuteReader
                            myWS.cells(startposOt, startposStl).select()
                            iCountRows = 0
                            While potokData.Read
                                ' Searches rows 6 to 87 for the code in column C.
                                For g As Integer = 0 To 81
                                    If myWS.cells(startposOt + g, startposStl - 1).value = potokData(0) Then
                                        For h As Integer = 0 To 4
                                            If Not potokData(h + 1) Is DBNull.Value Then
                                                myWS.cells(startposOt + g, startposStl + h).value = potokData(h + 1)
                                            End If
                                        Next
                                        Exit For
                                    End If
                                Next
                            End While
                            potokData.Close()
                            'Заполнение листа "6-ОИП_5_Ар.плата"
                        ElseIf j = 4 Then
                            startposOt = 7
                            startposStl = 3
                            myWS = myExcel.ActiveWorkbook.Sheets(namesSheetsExcel(j))
                            myWS.select()
                            ' Rows are matched on КодПериодаАП rather than a dictionary line code;
                            ' the six amounts go to columns C through H.
                            strSQL = "SELECT АренднаяПлата.КодПериодаАП, АренднаяПлата.АренднаяПлата, АренднаяПлата.ФедеральныйБюджет, АренднаяПлата.БюджетСубъекта, АренднаяПлата.ФактАренднаяПлата, АренднаяПлата.ФактФедеральныйБюджет, АренднаяПлата.ФактБюджетСубъекта " &
                                " FROM АренднаяПлата " &
                                " WHERE (((АренднаяПлата.КодСубъектаРФ)=?) AND ((АренднаяПлата.КодЛесничества)=?) AND ((АренднаяПлата.НомерДоговора)=?) AND ((АренднаяПлата.ДатаДоговора)=?));"
                            command = New OleDbCommand(strSQL, conn)
                            L_ПараметрыДоговора(command, slLes, slNumDog, dDateDog)
                            potokData = command.ExecuteReader
                            myWS.cells(startposOt, startposStl).select()
                            iCountRows = 0
                            While potokData.Read
                                ' Only three template rows, 7 to 9, are searched, so a period code
                                ' found in none of them is not shown.
                                For g As Integer = 0 To 2
                                    If myWS.cells(startposOt + g, startposStl - 1).value = potokData(0) Then
                                        For k As Integer = 0 To 5
                                            If Not potokData(k + 1) Is DBNull.Value Then
                                                myWS.cells(startposOt + g, startposStl + k).value = potokData(k + 1)
                                            End If
                                        Next
                                        Exit For
                                    End If
                                Next
                            End While
                            potokData.Close()
                            'Заполнение листа "6-ОИП_6_Объемы_меропр"
                        ElseIf j = 5 Then
                            startposOt = 6
                            ' Here the code sits two columns left of the first value: codes are in
                            ' column C, values go to columns E to G, and column D is left
                            ' untouched.
                            startposStl = 5
                            myWS = myExcel.ActiveWorkbook.Sheets(namesSheetsExcel(j))
                            myWS.select()
                            strSQL = "SELECT Сп_ВидыМероприятий.КодСтроки, ОбъемыМероприятий.ОбъёмУстанЕжегод, ОбъемыМероприятий.ФактВыполнение, ОбъемыМероприятий.СуммаРасходов " &
                                " FROM ОбъемыМероприятий INNER JOIN Сп_ВидыМероприятий ON ОбъемыМероприятий.КодВидыМероприятий = Сп_ВидыМероприятий.КодВидыМероприятий " &
                                " WHERE (((ОбъемыМероприятий.КодСубъектаРФ)=?) AND ((ОбъемыМероприятий.КодЛесничества)=?) AND ((ОбъемыМероприятий.НомерДоговора)=?) AND ((ОбъемыМероприятий.ДатаДоговора)=?));"
                            command = New OleDbCommand(strSQL, conn)
                            L_ПараметрыДоговора(command, slLes, slNumDog, dDateDog)
                            potokData = command.ExecuteReader
                            myWS.cells(startposOt, startposStl).select()
                            iCountRows = 0
                            While potokData.Read
                                ' Rows 6 to 92 are searched, comparing against column C
                                ' (startposStl - 2).
                                For g As Integer = 0 To 86
                                    If myWS.cells(startposOt + g, startposStl - 2).value = potokData(0) Then
                                        For h As Integer = 0 To 2
                                            If Not potokData(h + 1) Is DBNull.Value Then
                                                myWS.cells(startposOt + g, startposStl + h).value = potokData(h + 1)
                                            End If
                                        Next
                                        Exit For
                                    End If
                                Next
                            End While
                            potokData.Close()
                            'Заполнение листа "6-ОИП_7_Нарушения"
                        ElseIf j = 6 Then
                            startposOt = 5
                            startposStl = 4
                            myWS = myExcel.ActiveWorkbook.Sheets(namesSheetsExcel(j))
                            myWS.select()
                            strSQL = "SELECT Сп_ВидыНарушений.КодСтроки, [ОбъемНарушения], [СуммаНачисленногоУщерба] " &
                                " FROM Нарушения INNER JOIN Сп_ВидыНарушений ON Нарушения.КодВидыНарушений = Сп_ВидыНарушений.КодВидыНарушений " &
                                " WHERE (((Нарушения.КодСубъектаРФ)=?) AND ((Нарушения.КодЛесничества)=?) AND ((Нарушения.НомерДоговора)=?) AND ((Нарушения.ДатаДоговора)=?));"
                            command = New OleDbCommand(strSQL, conn)
                            L_ПараметрыДоговора(command, slLes, slNumDog, dDateDog)
                            potokData = command.ExecuteReader
                            myWS.cells(startposOt, startposStl).select()
                            iCountRows = 0
                            While potokData.Read
                                ' Rows 5 to 25 are searched for the code in column C; the volume
                                ' goes to column D and the damage sum to column E.
                                For g As Integer = 0 To 20
                                    If myWS.cells(startposOt + g, startposStl - 1).value = potokData(0) Then
                                        ' A template cell already holding "Х" keeps it and gets no
                                        ' volume, while the damage sum beside it is still written.
                                        If Not potokData(1) Is DBNull.Value And myWS.cells(startposOt + g, startposStl).value <> "Х" Then
                                            myWS.cells(startposOt + g, startposStl).value = potokData(1)
                                        End If
                                        If Not potokData(2) Is DBNull.Value Then
                                            myWS.cells(startposOt + g, startposStl + 1).value = potokData(2)
                                        End If
                                        Exit For
                                    End If
                                Next
                            End While
                            potokData.Close()
                            'Заполнение листа "6-ОИП_8_Прекращение"
                        ElseIf j = 7 Then
                            startposOt = 7
                            startposStl = 3
                            myWS = myExcel.ActiveWorkbook.Sheets(namesSheetsExcel(j))
                            myWS.select()
                            ' Each termination ground found for the contract writes its date into
                            ' column C of the row holding that ground's line code, among rows 7 to
                            ' 16.
                            strSQL = "SELECT Сп_ОснованияПрекращения.КодСтроки, Прекращение.ДатаПрекращения " &
                                " FROM Сп_ОснованияПрекращения INNER JOIN Прекращение ON Сп_ОснованияПрекращения.КодОснованияПрекращения = Прекращение.КодОснованияПрекращения " &
                                " WHERE (((Прекращение.КодСубъектаРФ)=?) AND ((Прекращение.КодЛесничества)=?) AND ((Прекращение.НомерДоговора)=?) AND ((Прекращение.ДатаДоговора)=?));"
                            command = New OleDbCommand(strSQL, conn)
                            L_ПараметрыДоговора(command, slLes, slNumDog, dDateDog)
                            potokData = command.ExecuteReader
                            myWS.cells(startposOt, startposStl).select()
                            iCountRows = 0
                            While potokData.Read
                                For g As Integer = 0 To 9
                                    If myWS.cells(startposOt + g, startposStl - 1).value = potokData(0) Then
                                        ' Unlike the other sheets there is no null check here, so
                                        ' the date is written as returned.
                                        myWS.cells(startposOt + g, startposStl).value = potokData(1)
                                        Exit For
                                    End If
                                Next
                            End While
                            potokData.Close()
                        End If
                        ' Leaves each sheet with A1 selected and releases the sheet reference
                        ' before the next lookup.
                        myWS.cells(1, 1).select()
                        myWS = Nothing
                    Next
                    ' Activates the first sheet so the saved workbook opens on it.
                    myExcel.ActiveWorkbook.Sheets(namesSheetsExcel(0)).select()
                    'Сохранение файла
                    L_Выполнение_ПБ.LabelFile.Text = "Сохранение файла " & "Отчёт_по_договору.xlsx"
                    ' Deleted again right before saving, so SaveAs never meets an existing file at
                    ' this path.
                    If Dir(sFile1) <> "" Then Kill (sFile1)
                    myExcel.ActiveWorkbook.SaveAs(sFile1)
                    ' Closed without saving, because SaveAs has already written the file to the
                    ' output path; the template on disk is not changed.
                    myExcel.ActiveWorkbook.close(False)
                    myWB = Nothing
                Next
                ' Ends this run's Excel instance once all templates are processed.
                myExcel.quit()
                myExcel = Nothing
                conn.Close()
                L_Выполнение_ПБ.Close()
                ' The message names only the folder; the file inside it is always
                ' Отчёт_по_договору.xlsx.
                MsgBox("Отчёт по договору сохранён в папку " & dirName)
            Catch ex As Exception
                ' Error 55 is reported as the report file being open, and only this run's Excel
                ' is quit. Any other error shows its number and message, and KillEXCEL is
                ' called.
                If Err.Number = 55 Then
                    MsgBox("Файл с именем Отчёт_по_договору.xlsx открыт. Закройте файл и повторите операцию.")
                    If myExcel IsNot Nothing Then myExcel.quit()
                Else
                    MsgBox(Err.Number & ": " & ex.Message)
                    Call KillEXCEL()
                End If
                ' Both branches close the connection and the progress form; the Using block
                ' disposes the connection as well.
                conn.Close()
                L_Выполнение_ПБ.Close()
            End Try
        End Using
    End Sub

    'Параметры отбора по договору: субъект, лесничество, номер и дата договора
    Private Sub L_ПараметрыДоговора(ByVal command As OleDbCommand, ByVal slLes As String, ByVal slNumDog As String, ByVal dDateDog As Date)
        ' OleDb ignores the "?" names and binds by position, so these four Adds must follow the
        ' placeholder order of every WHERE clause: subject, forestry, number, date. codeSub is
        ' module-level and is joined to "" so it is passed as a string.
        command.Parameters.AddWithValue("?", "" & codeSub)
        command.Parameters.AddWithValue("?", slLes)
        command.Parameters.AddWithValue("?", slNumDog)
        ' The date gets an explicit OleDbType.Date instead of a type inferred by AddWithValue, so
        ' it is compared as a date against ДатаДоговора.
        command.Parameters.Add("?", OleDbType.Date).Value = dDateDog
    End Sub
End Module
