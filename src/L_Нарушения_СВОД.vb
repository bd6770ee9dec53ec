' Builds an Excel summary of forest-use violations for one kind of use right, whose code arrives
' as Num. A first query checks whether any contract carries that code, and if none does only a "no
' data" message is shown. Otherwise the subject name and report period are read, the template
' workbook is opened in a late-bound Excel instance, and a header, one row per forestry and a
' total row are written through CFRXLOut. The sheet is then formatted, gridded and signed, and the
' workbook is saved under a dated output folder. Error 55 and all other failures are reported in
' separate branches of the catch block.
Partial Module L_Аналитика
    ''' <summary>
    ''' Num is the use-right code as text, and it is matched both inside the SQL and against "1" to
    ''' "5" to pick the output file prefix.
    ''' </summary>
    Public Sub L_Нарушения_СВОД(ByVal Num As String)

        Dim strSQL As String = ""
        Using cnADOConnection As New OleDb.OleDbConnection(String.Format(strConnBD, strBD))
            Dim oApplication
            Dim fullname As String = ""
            Try
                ' First sheet row for detail output; the header rows above it are filled from the
                ' template and cells B2 to B4.
                Dim Lit As Integer = 9
                Dim i As Integer
                Dim k As Integer = 1
                ' Reused as a row counter: first for the existence check, later for the number of
                ' forestry rows, which positions the total row.
                Dim kk As Integer = 0
                Dim sPath As String = System.IO.Directory.GetCurrentDirectory
                Dim СтрПериод As String = ""
                Dim subect As String = ""
                ' Single quotes are doubled so the code can sit inside the quoted SQL literals
                ' below, e.g. O'X becomes O''X.
                Dim NumSQL As String = Replace(Num, "'", "''")
                L_СозданиеПапки_ПодПапки()

                Dim FIleShablon, FileNameOUT As String
                ' Template names; each must exist as Шаблоны\<name>.xlsx next to the working
                ' directory, and its name minus the last 13 characters forms the output name.
                Dim Ishablon As New List(Of String) From {
                    "7_Ответственность за нарушения_СВОД_субъект"}
                ' Sheet names to fill inside each template workbook, opened by name through
                ' Sheets().
                Dim strNameList As New List(Of String) From {
                    "Нарушения_СВОД_субъект"}
                Dim cmd As OleDb.OleDbCommand
                Dim reader As OleDb.OleDbDataReader
                Dim reader3 As OleDb.OleDbDataReader

                ' All templates are checked before the connection opens, so a missing file ends
                ' the run with a message and Exit Sub, leaving the Using block to dispose the
                ' connection.
                For j As Integer = 0 To Ishablon.Count - 1
                    FIleShablon = sPath & "\" & "Шаблоны" & "\" & Ishablon(j) & ".xlsx"
                    If Dir(FIleShablon) = "" Then
                        Call MsgBox("В текущей директории не найден файл шаблона " & Ishablon(j) & ".xlsx")
                        Exit Sub
                    End If
                Next j

                ' Открытие подключения
                cnADOConnection.Open()
                ' Existence check: returns one row per distinct code and name pair among contracts
                ' with this use-right code; only the row count matters here.
                strSQL = "SELECT distinct Договоры.КодВидПраваПользования, Сп_ВидПраваПользования.ВидПраваПользования " _
                        & " FROM Договоры INNER JOIN Сп_ВидПраваПользования ON Договоры.КодВидПраваПользования = Сп_ВидПраваПользования.КодВидПраваПользования  " _
                        & " WHERE Договоры.КодВидПраваПользования='" & NumSQL & "'"
                cmd = New OleDb.OleDbCommand(strSQL, cnADOConnection)
                reader = cmd.ExecuteReader()
                kk = 0
                While reader.Read
                    kk = kk + 1
                End While
                reader.Close()
                ' Zero rows means no contract uses this right, so no Excel instance is started and
                ' the Else branch shows "Нет данных!!!".
                If kk <> 0 Then
                    Dim NameDatePath As String = Year(Now) & "_" & Month(Now) & "_" & Microsoft.VisualBasic.DateAndTime.Day(Now)
                    ' Reads subject, year and period name for every input row; the loop keeps only
                    ' the last row's values.
                    strSQL = "SELECT Словарь_СубъектовРФ.НаименованиеСубъектаРФ, с_Вход.Год, Сп_ПериодОтчёта.Наименование " _
                        & " FROM (с_Вход INNER JOIN Словарь_СубъектовРФ ON с_Вход.КодСубъектаРФ = Словарь_СубъектовРФ.КодСубъектаРФ) INNER JOIN Сп_ПериодОтчёта ON с_Вход.Период = Сп_ПериодОтчёта.КодПериодаОтчёта;"
                    cmd = New OleDb.OleDbCommand(strSQL, cnADOConnection)
                    reader = cmd.ExecuteReader()

                    While reader.Read
                        СтрПериод = "за " & reader(2) & " " & reader(1) & " года"
                        subect = reader(0)
                    End While
                    reader.Close()

                    ' Late-bound Excel automation, so the calls on oApplication, myWB and myWS are
                    ' resolved at run time.
                    oApplication = CreateObject("Excel.Application")
                    For j As Integer = 0 To Ishablon.Count - 1
                        FIleShablon = sPath & "\" & "Шаблоны" & "\" & Ishablon(j) & ".xlsx"
                        ' Dated folder named year_month_day with no zero padding, so single-digit
                        ' months and days appear as one digit.
                        FileNameOUT = sPath & "\" & "Выходные_документы" + "\" & Year(Now) & "_" & Month(Now) & "_" & Microsoft.VisualBasic.DateAndTime.Day(Now)
                        ' The prefix depends on Num; the template name is cut by 13 characters, so
                        ' "7_Ответственность за нарушения_СВОД_субъект" loses "_СВОД_субъект" and
                        ' gives "7_Ответственность за нарушения".
                        If Num = "1" Then
                            fullname = FileNameOUT + "\6-ОИП_аренда_" & Microsoft.VisualBasic.Left(Ishablon(j), Len(Ishablon(j)) - 13) + ".xlsx"
                        ElseIf Num = "2" Then
                            fullname = FileNameOUT + "\6-ОИП_ПБП_" & Microsoft.VisualBasic.Left(Ishablon(j), Len(Ishablon(j)) - 13) + ".xlsx"
                        ElseIf Num = "3" Then
                            fullname = FileNameOUT + "\6-ОИП_БП_" & Microsoft.VisualBasic.Left(Ishablon(j), Len(Ishablon(j)) - 13) + ".xlsx"
                        ElseIf Num = "4" Then
                            fullname = FileNameOUT + "\6-ОИП_сервитут_" & Microsoft.VisualBasic.Left(Ishablon(j), Len(Ishablon(j)) - 13) + ".xlsx"
                        ElseIf Num = "5" Then
                            fullname = FileNameOUT + "\6-ОИП_пуб_серв_" & Microsoft.VisualBasic.Left(Ishablon(j), Len(Ishablon(j)) - 13) + ".xlsx"
                        End If
                        ' Any earlier output with the same name is deleted first, so SaveAs writes
                        ' to a free path.
                        If Dir(fullname) <> "" Then Kill(fullname)

                        ' Same query as the existence check, now read row by row; each row
                        ' produces one workbook, and reader(1), the use-right name, goes into B2
                        ' and the progress label.
                        strSQL = "SELECT distinct Договоры.КодВидПраваПользования, Сп_ВидПраваПользования.ВидПраваПользования " _
                            & " FROM Договоры INNER JOIN Сп_ВидПраваПользования ON Договоры.КодВидПраваПользования = Сп_ВидПраваПользования.КодВидПраваПользования  " _
                            & " WHERE Договоры.КодВидПраваПользования='" & NumSQL & "'"
                        cmd = New OleDb.OleDbCommand(strSQL, cnADOConnection)
                        reader = cmd.ExecuteReader()

                        While reader.Read
                            ' Reset for each workbook because every iteration reopens a fresh copy
                            ' of the template.
                            Lit = 9
                            ' Opening makes the template the active workbook, which the sheet
                            ' lookup and SaveAs below rely on.
                            myWB = oApplication.Workbooks.Open(filename:=FIleShablon)
                            For ii As Integer = 0 To strNameList.Count - 1
                                myWS = oApplication.ActiveWorkbook.Sheets(strNameList(ii))
                                ' B2 gets the use-right name, B3 the period text, B4 the subject
                                ' name.
                                myWS.cells(2, 2).value = reader(1)
                                myWS.cells(3, 2).value = СтрПериод
                                myWS.cells(4, 2).value = subect
                                ' One row per forestry: for each violation kind 010 to 210 the
                                ' volume and damage amount are summed into paired columns, with
                                ' 'X' where a kind has no volume column. That is 21 kinds times 2
                                ' plus the name, 43 columns, matching the width passed to the
                                ' formatting calls. The LEFT JOIN keeps forestries whose contracts
                                ' have no violations, with zero sums.
                                strSQL = " SELECT Словарь_Лесничеств.НаименованиеЛесничества, 'X' AS 0101," _
                                                & " Sum(IIf([КодВидыНарушений]='010',[СуммаНачисленногоУщерба],0)) AS 0102," _
                                                & " 'X' AS 0201," _
                                                & " Sum(IIf([КодВидыНарушений]='020',[СуммаНачисленногоУщерба],0)) AS 0202," _
                                                & " 'X' AS 0301," _
                                                & " Sum(IIf([КодВидыНарушений]='030',[СуммаНачисленногоУщерба],0)) AS 0302," _
                                                & " Sum(IIf([КодВидыНарушений]='040',[ОбъемНарушения],0)) AS 0401," _
                                                & " Sum(IIf([КодВидыНарушений]='040',[СуммаНачисленногоУщерба],0)) AS 0402," _
                                                & " Sum(IIf([КодВидыНарушений]='050',[ОбъемНарушения],0)) AS 0501," _
                                                & " Sum(IIf([КодВидыНарушений]='050',[СуммаНачисленногоУщерба],0)) AS 0502," _
                                                & " Sum(IIf([КодВидыНарушений]='060',[ОбъемНарушения],0)) AS 0601," _
                                                & " Sum(IIf([КодВидыНарушений]='060',[СуммаНачисленногоУщерба],0)) AS 0602," _
                                                & " 'X' AS 0701," _
                                                & " Sum(IIf([КодВидыНарушений]='070',[СуммаНачисленногоУщерба],0)) AS 0702," _
                                                & " Sum(IIf([КодВидыНарушений]='080',[ОбъемНарушения],0)) AS 0801," _
                                                & " Sum(IIf([КодВидыНарушений]='080',[СуммаНачисленногоУщерба],0)) AS 0802," _
                                                & " Sum(IIf([КодВидыНарушений]='090',[ОбъемНарушения],0)) AS 0901," _
                                                & " Sum(IIf([КодВидыНарушений]='090',[СуммаНачисленногоУщерба],0)) AS 0902," _
                                                & " Sum(IIf([КодВидыНарушений]='100',[ОбъемНарушения],0)) AS 1001," _
                                                & " Sum(IIf([КодВидыНарушений]='100',[СуммаНачисленногоУщерба],0)) AS 1002," _
                                                & " Sum(IIf([КодВидыНарушений]='110',[ОбъемНарушения],0)) AS 1101," _
                                                & " Sum(IIf([КодВидыНарушений]='110',[СуммаНачисленногоУщерба],0)) AS 1102," _
                                                & " Sum(IIf([КодВидыНарушений]='120',[ОбъемНарушения],0)) AS 1201," _
                                                & " Sum(IIf([КодВидыНарушений]='120',[СуммаНачисленногоУщерба],0)) AS 1202," _
                                                & " Sum(IIf([КодВидыНарушений]='130',[ОбъемНарушения],0)) AS 1301," _
                                                & " Sum(IIf([КодВидыНарушений]='130',[СуммаНачисленногоУщерба],0)) AS 1302," _
                                                & " Sum(IIf([КодВидыНарушений]='140',[ОбъемНарушения],0)) AS 1401," _
                                                & " Sum(IIf([КодВидыНарушений]='140',[СуммаНачисленногоУщерба],0)) AS 1402," _
                                                & " Sum(IIf([КодВидыНарушений]='150',[ОбъемНарушения],0)) AS 1501," _
                                                & " Sum(IIf([КодВидыНарушений]='150',[СуммаНачисленногоУщерба],0)) AS 1502," _
                                                & " Sum(IIf([КодВидыНарушений]='160',[ОбъемНарушения],0)) AS 1601," _
                                                & " Sum(IIf([КодВидыНарушений]='160',[СуммаНачисленногоУщерба],0)) AS 1602," _
                                                & " 'X' AS 1701," _
                                                & " Sum(IIf([КодВидыНарушений]='170',[СуммаНачисленногоУщерба],0)) AS 1702," _
                                                & " 'X' AS 1801," _
                                                & " Sum(IIf([КодВидыНарушений]='180',[СуммаНачисленногоУщерба],0)) AS 1802," _
                                                & " 'X' AS 1901," _
                                                & " Sum(IIf([КодВидыНарушений]='190',[СуммаНачисленногоУщерба],0)) AS 1902," _
                                                & " 'X' AS 2001," _
                                                & " Sum(IIf([КодВидыНарушений]='200',[СуммаНачисленногоУщерба],0)) AS 2002," _
                                                & " 'X' AS 2101," _
                                                & " Sum(IIf([КодВидыНарушений]='210',[СуммаНачисленногоУщерба],0)) AS 2102 " _
                                                & " FROM РеестрЛесопользователей" _
                                                & " INNER JOIN ((Словарь_Лесничеств INNER JOIN (Договоры INNER JOIN Сп_ВидПраваПользования ON Договоры.КодВидПраваПользования = Сп_ВидПраваПользования.КодВидПраваПользования) ON (Словарь_Лесничеств.КодЛесничества = Договоры.КодЛесничества) AND (Словарь_Лесничеств.КодСубъектаРФ = Договоры.КодСубъектаРФ)) LEFT JOIN Нарушения ON (Договоры.ДатаДоговора = Нарушения.ДатаДоговора) AND (Договоры.НомерДоговора = Нарушения.НомерДоговора) AND (Договоры.КодЛесничества = Нарушения.КодЛесничества) AND (Договоры.КодСубъектаРФ = Нарушения.КодСубъектаРФ)) ON РеестрЛесопользователей.Id_LP = Договоры.Id_LP" _
                                                & "   WHERE(((Сп_ВидПраваПользования.КодВидПраваПользования) = '" & NumSQL & "')) GROUP BY Словарь_Лесничеств.НаименованиеЛесничества; "

                                'Вставка текста на лист Excel
                                L_Выполнение_ПБ.Show()
                                ' Progress text shows the shortened template name and the
                                ' use-right name on two lines.
                                L_Выполнение_ПБ.LabelFile.Text = "Заполнение файла " & Microsoft.VisualBasic.Left(Ishablon(j), Len(Ishablon(j)) - 13) + vbCrLf & reader(1)
                                ' Detail rows are written from row Lit, column 1.
                                Call CFRXLOut(myWS, strSQL, Lit, 1)

                                ' The same forestry query is run again only to count its rows, so
                                ' the total row can be placed directly under the detail block.
                                cmd = New OleDb.OleDbCommand(strSQL, cnADOConnection)
                                reader3 = cmd.ExecuteReader()
                                kk = 0
                                While reader3.Read
                                    kk = kk + 1
                                End While
                                reader3.Close()

                                ' Same sums without splitting by forestry: grouping by the
                                ' constant label 'Итого ' collapses everything into one total row.
                                strSQL = " SELECT 'Итого ' as НаименованиеЛесничества, 'X' AS 0101," _
                                         & " Sum(IIf([КодВидыНарушений]='010',[СуммаНачисленногоУщерба],0)) AS 0102," _
                                         & " 'X' AS 0201," _
                                         & " Sum(IIf([КодВидыНарушений]='020',[СуммаНачисленногоУщерба],0)) AS 0202," _
                                         & " 'X' AS 0301," _
                                         & " Sum(IIf([КодВидыНарушений]='030',[СуммаНачисленногоУщерба],0)) AS 0302," _
                                         & " Sum(IIf([КодВидыНарушений]='040',[ОбъемНарушения],0)) AS 0401," _
                                         & " Sum(IIf([КодВидыНарушений]='040',[СуммаНачисленногоУщерба],0)) AS 0402," _
                                         & " Sum(IIf([КодВидыНарушений]='050',[ОбъемНарушения],0)) AS 0501," _
                                         & " Sum(IIf([КодВидыНарушений]='050',[СуммаНачисленногоУщерба],0)) AS 0502," _
                                         & " Sum(IIf([КодВидыНарушений]='060',[ОбъемНарушения],0)) AS 0601," _
                                         & " Sum(IIf([КодВидыНарушений]='060',[СуммаНачисленногоУщерба],0)) AS 0602," _
                                         & " 'X' AS 0701," _
                                         & " Sum(IIf([КодВидыНарушений]='070',[СуммаНачисленногоУщерба],0)) AS 0702," _
                                         & " Sum(IIf([КодВидыНарушений]='080',[ОбъемНарушения],0)) AS 0801," _
                                         & " Sum(IIf([КодВидыНарушений]='080',[СуммаНачисленногоУщерба],0)) AS 0802," _
                                         & " Sum(IIf([КодВидыНарушений]='090',[ОбъемНарушения],0)) AS 0901," _
                                         & " Sum(IIf([КодВидыНарушений]='090',[СуммаНачисленногоУщерба],0)) AS 0902," _
                                         & " Sum(IIf([КодВидыНарушений]='100',[ОбъемНарушения],0)) AS 1001," _
                                         & " Sum(IIf([КодВидыНарушений]='100',[СуммаНачисленногоУщерба],0)) AS 1002," _
                                         & " Sum(IIf([КодВидыНарушений]='110',[ОбъемНарушения],0)) AS 1101," _
                                         & " Sum(IIf([КодВидыНарушений]='110',[СуммаНачисленногоУщерба],0)) AS 1102," _
                                         & " Sum(IIf([КодВидыНарушений]='120',[ОбъемНарушения],0)) AS 1201," _
                                         & " Sum(IIf([КодВидыНарушений]='120',[СуммаНачисленногоУщерба],0)) AS 1202," _
                                         & " Sum(IIf([КодВидыНарушений]='130',[ОбъемНарушения],0)) AS 1301," _
                                         & " Sum(IIf([КодВидыНарушений]='130',[СуммаНачисленногоУщерба],0)) AS 1302," _
                                         & " Sum(IIf([КодВидыНарушений]='140',[ОбъемНарушения],0)) AS 1401," _
                                         & " Sum(IIf([КодВидыНарушений]='140',[СуммаНачисленногоУщерба],0)) AS 1402," _
                                         & " Sum(IIf([КодВидыНарушений]='150',[ОбъемНарушения],0)) AS 1501," _
                                         & " Sum(IIf([КодВидыНарушений]='150',[СуммаНачисленногоУщерба],0)) AS 1502," _
                                         & " Sum(IIf([КодВидыНарушений]='160',[ОбъемНарушения],0)) AS 1601," _
                                         & " Sum(IIf([КодВидыНарушений]='160',[СуммаНачисленногоУщерба],0)) AS 1602," _
                                         & " 'X' AS 1701," _
                                         & " Sum(IIf([КодВидыНарушений]='170',[СуммаНачисленногоУщерба],0)) AS 1702," _
                                         & " 'X' AS 1801," _
                                         & " Sum(IIf([КодВидыНарушений]='180',[СуммаНачисленногоУщерба],0)) AS 1802," _
                                         & " 'X' AS 1901," _
                                         & " Sum(IIf([КодВидыНарушений]='190',[СуммаНачисленногоУщерба],0)) AS 1902," _
                                         & " 'X' AS 2001," _
                                         & " Sum(IIf([КодВидыНарушений]='200',[СуммаНачисленногоУщерба],0)) AS 2002," _
                                         & " 'X' AS 2101," _
                                         & " Sum(IIf([КодВидыНарушений]='210',[СуммаНачисленногоУщерба],0)) AS 2102 " _
                                         & " FROM РеестрЛесопользователей" _
                                         & " INNER JOIN ((Словарь_Лесничеств INNER JOIN (Договоры INNER JOIN Сп_ВидПраваПользования ON Договоры.КодВидПраваПользования = Сп_ВидПраваПользования.КодВидПраваПользования) ON (Словарь_Лесничеств.КодЛесничества = Договоры.КодЛесничества) AND (Словарь_Лесничеств.КодСубъектаРФ = Договоры.КодСубъектаРФ)) LEFT JOIN Нарушения ON (Договоры.ДатаДоговора = Нарушения.ДатаДоговора) AND (Договоры.НомерДоговора = Нарушения.НомерДоговора) AND (Договоры.КодЛесничества = Нарушения.КодЛесничества) AND (Договоры.КодСубъектаРФ = Нарушения.КодСубъектаРФ)) ON РеестрЛесопользователей.Id_LP = Договоры.Id_LP" _
                                         & "   WHERE(((Сп_ВидПраваПользования.КодВидПраваПользования) = '" & NumSQL & "')) GROUP BY 'Итого '; "

                                ' With Lit 9 and, for example, kk = 5 forestries, details fill
                                ' rows 9 to 13 and the total lands on row 14.
                                Call CFRXLOut(myWS, strSQL, Lit + kk, 1)
                                ' Formatting and bold apply to the total row across 43 columns.
                                Call ФорматированиеФайла(myWS, Lit + kk, 43)
                                Call СтрокаЖирно(myWS, Lit + kk, 1, 43)
                                ' Grid spans row 9 to the total row; it is drawn only when there
                                ' were forestry rows.
                                If kk <> 0 Then
                                    Call Сетка(myWS, 9, 1, Lit + kk, 43)
                                End If
                                ' Signature block goes two rows below the total, e.g. row 16 when
                                ' the total is on row 14, starting at column 36.
                                Call L_Подпись(myWS, Lit + kk + 2, 36)

                                ' Leaves the cursor at A1 in the saved file.
                                myWS.cells(1, 1).select
                                myWS = Nothing
                            Next ii 'лист
                            L_Выполнение_ПБ.LabelFile.Text = "Сохранение файла " & Microsoft.VisualBasic.Left(Ishablon(j), Len(Ishablon(j)) - 13) + vbCrLf & reader(1)
                            ' Saves the active workbook, the template opened above, under the
                            ' dated output name, leaving the template file itself unchanged.
                            oApplication.ActiveWorkbook.SaveAs(fullname)
                            ' Closes without saving again, since SaveAs already wrote the file.
                            oApplication.ActiveWorkbook.close(False)
                            myWB = Nothing
                        End While
                        reader.Close()
                    Next j 'файл
                    ' Excel is quit once after all templates and rows are done.
                    oApplication.quit
                    oApplication = Nothing
                    cnADOConnection.Close()
                    L_Выполнение_ПБ.Close()
                    ' Reports the same dated folder name used for the output files.
                    MsgBox("Файлы сохранены в папку \Выходные_документы\" & Year(Now) & "_" & Month(Now) & "_" & Microsoft.VisualBasic.DateAndTime.Day(Now) & "\")
                Else
                    Call MsgBox("Нет данных!!!")

                End If
            Catch ex As System.Exception
                ' Error 55 is treated as the output file being open elsewhere. That case shows a
                ' message and does not call KillEXCEL.
                If Err.Number = 55 Then
                    ' fullname holds the output path being written when the error arose, so its
                    ' file name is shown.
                    Call MsgBox("Файл с именем " & System.IO.Path.GetFileName(fullname) & " открыт. Закройте файл и повторите операцию.")
                    ' oApplication is still Nothing if the error came before Excel was started,
                    ' hence the check before quitting.
                    If oApplication IsNot Nothing Then oApplication.quit
                    oApplication = Nothing

                Else
                    ' All other errors show their number and message, and KillEXCEL is called
                    ' instead of quitting through oApplication.
                    Call MsgBox(Err.Number & ": " & ex.Message)
                    Call KillEXCEL()
                End If
                ' The connection is closed here as well as on the normal path; the Using block
                ' also disposes it.
                cnADOConnection.Close()
            End Try
        End Using

    End Sub


End Module
