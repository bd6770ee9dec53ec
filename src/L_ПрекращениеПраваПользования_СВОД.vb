' Builds a summary Excel report of terminated usage rights for the usage-right type code in Num,
' using data from an OleDb database. The procedure first checks that the template file exists and
' that at least one contract carries this code. It then reads the region name and report period,
' opens the template in a late-bound Excel instance and writes the header cells. Next it writes
' one row per forestry with counts per termination reason, adds a totals row below, formats and
' signs the sheet, and saves it into a dated output folder. Sheets are handled through the shared
' myWB and myWS variables that the helper routines also receive.
Partial Module L_Аналитика

    'Прекращение прав
    Public Sub L_ПрекращениеПраваПользования_СВОД(Num As String)
        Dim strSQL = ""
        ' Single quotes are doubled so Num can sit inside the quoted literals of every query
        ' below; for example O'x becomes O''x, while "1" is unchanged.
        Dim numSql As String = Replace(Num, "'", "''")
        Dim objExcel As Object = Nothing
        Dim str As String = ""
        Using connect As New OleDb.OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            Try
                ' Data rows start at sheet row 10. The per-forestry block begins here and the
                ' totals row goes directly beneath it.
                Dim ROWS As Integer = 10
                Dim FlagOtchet As Integer = 1
                Dim RowsKol As Integer = 0

                Dim strArchivePath As String = IO.Directory.GetCurrentDirectory
                Dim period = ""
                Dim subr = ""

                L_АктВыполненияРабот.L_СозданиеПапки_ПодПапки()
                ' strFile1 holds the template file base names and strFile holds the sheet names to
                ' fill inside each template. Every sheet in strFile is processed for each
                ' template.
                Dim strFile1 As New List(Of String) From {"8_Прекращение права пользования_СВОД_субъект"}
                Dim strFile As New List(Of String) From {"Прекращение права_СВОД субъект"}

                ' This check runs before the connection is opened or Excel is started, so a
                ' missing template ends the run with nothing to clean up.
                For i = 0 To strFile1.Count - 1  'Проверяем наличие всех файлов в каталоге Шаблоны
                    Dim strFileTemplate = strArchivePath & "\Шаблоны\" & strFile1(i) & ".xlsx"
                    If Dir(strFileTemplate) = "" Then
                        MsgBox("В текущей директории не найден файл шаблона " & strFile1(i) & ".xlsx")
                        Exit Sub
                    End If
                Next
                connect.Open()
                ' This counts the distinct right-type rows for the code. Zero means no contract
                ' uses it, and the run ends with "Нет данных!!!".
                strSQL = "SELECT distinct Договоры.КодВидПраваПользования, Сп_ВидПраваПользования.ВидПраваПользования " &
" FROM Договоры INNER JOIN Сп_ВидПраваПользования ON Договоры.КодВидПраваПользования = Сп_ВидПраваПользования.КодВидПраваПользования  " &
" WHERE Договоры.КодВидПраваПользования='" & numSql & "'"

                Dim oleCmd = New OleDb.OleDbCommand(strSQL, connect)
                Dim oleReader = oleCmd.ExecuteReader()
                RowsKol = 0
                While oleReader.Read
                    RowsKol += 1
                End While
                oleReader.Close()


                If RowsKol <> 0 Then
                    Dim dateobtain As String = Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now)
                    ' The query has no filter. Each row read overwrites period and subr, so the
                    ' last row wins, and if there are no rows both stay empty.
                    strSQL = "SELECT Словарь_СубъектовРФ.НаименованиеСубъектаРФ, с_Вход.Год, Сп_ПериодОтчёта.Наименование " &
" FROM (с_Вход INNER JOIN Словарь_СубъектовРФ ON с_Вход.КодСубъектаРФ = Словарь_СубъектовРФ.КодСубъектаРФ) " &
"INNER JOIN Сп_ПериодОтчёта ON с_Вход.Период = Сп_ПериодОтчёта.КодПериодаОтчёта;"
                    oleCmd = New OleDb.OleDbCommand(strSQL, connect)
                    oleReader = oleCmd.ExecuteReader()
                    While oleReader.Read
                        period = "за " & oleReader(2) & " " & oleReader(1) & " года"
                        subr = oleReader(0)
                    End While
                    oleReader.Close()
                    objExcel = CreateObject("Excel.Application")
                    For k = 0 To strFile1.Count - 1 'цикл по файлам-шаблонам
                        Dim strFileTemplate = strArchivePath & "\Шаблоны\" & strFile1(k) & ".xlsx"
                        ' The folder name is year_month_day without zero padding, for example
                        ' 2024_3_5. The final message builds the same path the same way.
                        Dim strFileSave = strArchivePath & "\Выходные_документы\" & Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now)

                        If Num = "1" Then
                            ' Left(..., Len - 13) removes the 13-character tail "_СВОД_субъект",
                            ' so the output name ends in "8_Прекращение права пользования.xlsx".
                            ' Only codes 1 to 5 choose a prefix.
                            str = strFileSave & "\6-ОИП_аренда_" & Left(strFile1(k), Len(strFile1(k)) - 13) & ".xlsx"
                        ElseIf Num = "2" Then
                            str = strFileSave & "\6-ОИП_ПБП_" & Left(strFile1(k), Len(strFile1(k)) - 13) & ".xlsx"
                        ElseIf Num = "3" Then
                            str = strFileSave & "\6-ОИП_БП_" & Left(strFile1(k), Len(strFile1(k)) - 13) & ".xlsx"
                        ElseIf Num = "4" Then
                            str = strFileSave & "\6-ОИП_сервитут_" & Left(strFile1(k), Len(strFile1(k)) - 13) & ".xlsx"
                        ElseIf Num = "5" Then
                            str = strFileSave & "\6-ОИП_пуб_серв_" & Left(strFile1(k), Len(strFile1(k)) - 13) & ".xlsx"
                        End If

                        ' Any existing output file is deleted first so that SaveAs writes a fresh
                        ' file. If that file is open, Kill fails, and the Catch block reports it
                        ' as error 55.
                        If Dir(str) <> "" Then
                            Kill(str)
                        End If


                        ' This repeats the earlier existence query. Since it filters on one code,
                        ' DISTINCT returns one row, so the workbook is opened, filled and saved
                        ' once, and oleReader2(1) supplies the right-type name.
                        strSQL = "SELECT distinct Договоры.КодВидПраваПользования, Сп_ВидПраваПользования.ВидПраваПользования " &
" FROM Договоры INNER JOIN Сп_ВидПраваПользования ON Договоры.КодВидПраваПользования = Сп_ВидПраваПользования.КодВидПраваПользования  " &
" WHERE Договоры.КодВидПраваПользования='" & numSql & "'"

                        Dim oleCmd2 = New OleDb.OleDbCommand(strSQL, connect)
                        Dim oleReader2 = oleCmd2.ExecuteReader()

                        While oleReader2.Read
                            ' The start row is reset for each workbook opened.
                            ROWS = 10
                            '*************************** Блок открытия стандартного файла к ****************************************
                            myWB = objExcel.Workbooks.Open(filename:=strFileTemplate)

                            For i = 0 To strFile.Count - 1
                                myWS = objExcel.ActiveWorkbook.Sheets(strFile(i))
                                myWS.cells(2, 1).value = oleReader2(1) ' вставка вида права пользования
                                myWS.cells(3, 1).value = period
                                myWS.cells(4, 1).value = subr

                                ' Each Sum(IIf(...)) counts the terminations with one reason code.
                                ' Grouping by forestry name gives one row per forestry: a name
                                ' column plus ten count columns.
                                strSQL = "SELECT Словарь_Лесничеств.НаименованиеЛесничества, " &
"Sum(IIf([КодОснованияПрекращения]='100',1,0)) AS 100, " &
"Sum(IIf([КодОснованияПрекращения]='200',1,0)) AS 200,  " &
"Sum(IIf([КодОснованияПрекращения]='300',1,0)) AS 300, " &
"Sum(IIf([КодОснованияПрекращения]='400',1,0)) AS 400, " &
"Sum(IIf([КодОснованияПрекращения]='500',1,0)) AS 500,  " &
"Sum(IIf([КодОснованияПрекращения]='610',1,0)) AS 610, " &
"Sum(IIf([КодОснованияПрекращения]='620',1,0)) AS 620, " &
"Sum(IIf([КодОснованияПрекращения]='700',1,0)) AS 700, " &
"Sum(IIf([КодОснованияПрекращения]='800',1,0)) AS 800 " &
" FROM РеестрЛесопользователей INNER JOIN ((Словарь_Лесничеств INNER JOIN (Договоры INNER JOIN Сп_ВидПраваПользования ON Договоры.КодВидПраваПользования = Сп_ВидПраваПользования.КодВидПраваПользования)  " &
"ON (Словарь_Лесничеств.КодСубъектаРФ = Договоры.КодСубъектаРФ) AND (Словарь_Лесничеств.КодЛесничества = Договоры.КодЛесничества)) INNER JOIN Прекращение  " &
"ON (Договоры.ДатаДоговора = Прекращение.ДатаДоговора) AND (Договоры.НомерДоговора = Прекращение.НомерДоговора) " &
" AND (Договоры.КодЛесничества = Прекращение.КодЛесничества) AND (Договоры.КодСубъектаРФ = Прекращение.КодСубъектаРФ)) " &
" ON РеестрЛесопользователей.Id_LP = Договоры.Id_LP " &
" WHERE(((Сп_ВидПраваПользования.КодВидПраваПользования) = '" & numSql & "')) " &
"GROUP BY Словарь_Лесничеств.НаименованиеЛесничества;"



                                L_Выполнение_ПБ.Show()
                                L_Выполнение_ПБ.LabelFile.Text = "Заполнение файла " & Left(strFile1(k), Len(strFile1(k)) - 13) & vbNewLine & oleReader2(1)
                                ' CFRXLOut places the query output starting at row ROWS, column 1.
                                ' The same query is then run again only to count its rows.
                                CFRXLOut(myWS, strSQL, ROWS, 1)
                                Dim oleCmd1 = New OleDb.OleDbCommand(strSQL, connect)
                                Dim oleReader1 = oleCmd1.ExecuteReader()
                                ' For example, three forestries give RowsKol = 3, so the totals
                                ' row goes to row 13 and the signature to row 15.
                                RowsKol = 0
                                While oleReader1.Read
                                    RowsKol += 1
                                End While
                                oleReader1.Close()

                                ' Same joins and filter, but grouped on a constant label, so all
                                ' matching terminations collapse into a single "Итого" row.
                                strSQL = "SELECT 'Итого ' as НаименованиеЛесничества, " &
"Sum(IIf([КодОснованияПрекращения]='100',1,0)) AS 100, " &
"Sum(IIf([КодОснованияПрекращения]='200',1,0)) AS 200,  " &
"Sum(IIf([КодОснованияПрекращения]='300',1,0)) AS 300, " &
"Sum(IIf([КодОснованияПрекращения]='400',1,0)) AS 400, " &
"Sum(IIf([КодОснованияПрекращения]='500',1,0)) AS 500,  " &
"Sum(IIf([КодОснованияПрекращения]='610',1,0)) AS 610, " &
"Sum(IIf([КодОснованияПрекращения]='620',1,0)) AS 620, " &
"Sum(IIf([КодОснованияПрекращения]='700',1,0)) AS 700, " &
"Sum(IIf([КодОснованияПрекращения]='800',1,0)) AS 800 " &
" FROM РеестрЛесопользователей INNER JOIN ((Словарь_Лесничеств INNER JOIN (Договоры INNER JOIN Сп_ВидПраваПользования ON Договоры.КодВидПраваПользования = Сп_ВидПраваПользования.КодВидПраваПользования)  " &
"ON (Словарь_Лесничеств.КодСубъектаРФ = Договоры.КодСубъектаРФ) AND (Словарь_Лесничеств.КодЛесничества = Договоры.КодЛесничества)) INNER JOIN Прекращение  " &
"ON (Договоры.ДатаДоговора = Прекращение.ДатаДоговора) AND (Договоры.НомерДоговора = Прекращение.НомерДоговора) " &
" AND (Договоры.КодЛесничества = Прекращение.КодЛесничества) AND (Договоры.КодСубъектаРФ = Прекращение.КодСубъектаРФ)) " &
" ON РеестрЛесопользователей.Id_LP = Договоры.Id_LP " &
" WHERE(((Сп_ВидПраваПользования.КодВидПраваПользования) = '" & numSql & "')) " &
"GROUP BY 'Итого ' ;"


                                ' The totals row is written directly under the last forestry row,
                                ' then formatted and made bold across columns 1 to 9.
                                CFRXLOut(myWS, strSQL, ROWS + RowsKol, 1)
                                ФорматированиеФайла_QueryTables(myWS, ROWS + RowsKol, 9)
                                СтрокаЖирно(myWS, ROWS + RowsKol, 1, 9)
                                ' The grid spans row 10 to the totals row and is drawn only when
                                ' at least one forestry row exists.
                                If RowsKol <> 0 Then
                                    Сетка(myWS, 10, 1, ROWS + RowsKol, 10)
                                Else

                                End If
                                ' The signature block starts two rows below the totals row.
                                L_Подпись(myWS, ROWS + RowsKol + 2, 3)
                                Параметры.myWS.cells(1, 1).select
                                ' The sheet reference is cleared before the next sheet name is
                                ' processed.
                                myWS = Nothing
                            Next

                            L_Выполнение_ПБ.LabelFile.Text = "Сохранение файла " & Left(strFile1(k), Len(strFile1(k)) - 13) & vbNewLine & oleReader2(1)
                            ' The workbook is saved under the dated prefixed name computed above
                            ' and closed without prompting, since the template itself stays
                            ' unchanged.
                            objExcel.ActiveWorkbook.SaveAs(str)
                            objExcel.ActiveWorkbook.close(False)
                            myWB = Nothing
                        End While
                        oleReader2.Close()
                    Next
                    ' Excel is shut down only after every template has been processed.
                    objExcel.quit
                    objExcel = Nothing
                    connect.Close()
                    L_Выполнение_ПБ.Close()
                    MsgBox("Файлы сохранены в папку \Выходные_документы\" & Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now) & "\")
                Else
                    MsgBox("Нет данных!!!")
                End If
            Catch ex As Exception
                ' Error 55 is the runtime's "file already open" code; only this run's Excel is quit.
                If Err.Number = 55 Then
                    ' str holds the output path that was being deleted or saved when the error
                    ' occurred.
                    MsgBox("Файл с именем " & IO.Path.GetFileName(str) & " открыт. Закройте файл и повторите операцию.")
                    If objExcel IsNot Nothing Then objExcel.quit()
                Else
                    ' Any other error shows its number and message, and KillEXCEL is called
                    ' instead of quitting only this run's instance.
                    MsgBox(Err.Number & ": " + ex.Message)
                    KillEXCEL()
                End If
                ' The connection is closed before exiting, and the enclosing Using also disposes
                ' it.
                connect.Close()
                Exit Sub
            End Try

        End Using
    End Sub

End Module
