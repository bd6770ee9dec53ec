' Builds two Excel reports from the forestry database and saves them into a per-day folder under
' Выходные_документы in the current directory. Each routine first runs its SELECT through OleDb
' only to count rows, then, if any exist, starts Excel through late-bound COM, creates and saves
' an empty workbook, and fills its first sheet with a QueryTable that runs the same SQL through
' the ACE provider. Both routines share the module-level workbook and sheet objects myWB and myWS.
' They also share the connection settings strConnBD, strBD and nameBD, and the same error path,
' which closes L_Выполнение_ПБ and reports error 55 as the target file being open.
Imports System.Data.OleDb
Imports System.IO
Imports System.Math
Imports System.String
Partial Module L_Аналитика
    ''' <summary>
    ''' Writes every contract with its holder, forestry, registration, forest-use columns 01–18 and
    ''' location to Местоположение.xlsx; if the query returns no rows, no file is created and no
    ''' message is shown.
    ''' </summary>
    Sub L_Местоположение()
        Dim strSQL As String = ""

        Using conn As New OleDb.OleDbConnection(String.Format(strConnBD, strBD))
            Try
                Dim m As Integer = 0
                Dim path As String = Directory.GetCurrentDirectory()
                Dim xlApp As Object
                Dim strT As String = ""
                Dim strT1 As String = ""

                L_СозданиеПапки_ПодПапки()

                ' The folder name is Year_Month_Day with no zero padding, so the fifth day of the
                ' third month gives a name ending in _3_5; it is rebuilt from Now here and again
                ' in the messages, so a run crossing midnight can name two different days.
                Dim pathNewfile As String = path & "\Выходные_документы\" & Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now)
                ' Dir returns an empty string when nothing matches, so the old report is deleted
                ' only if it exists; SaveAs below then writes a fresh file instead of meeting an
                ' existing one.
                If Dir(pathNewfile & "\Местоположение.xlsx") <> "" Then   'Проверяем что файла НЕТ
                    Kill(pathNewfile & "\Местоположение.xlsx")
                End If

                conn.Open()

                ' The RIGHT JOIN keeps contracts that have no 1_ВидИспользованияЛесов row, leaving
                ' those 18 columns empty. The INNER JOINs drop any contract whose holder,
                ' forestry, basis, right type or term code has no matching dictionary row. IIf
                ' turns НаличиеПроектаОсвоения into 'да' for any nonzero value and into an empty
                ' string for 0.
                strSQL = "SELECT Словарь_Лесничеств.НаименованиеЛесничества, Договоры.НомерДоговора, Договоры.ДатаДоговора, " & _
                    "РеестрЛесопользователей.ОПФ_краткое, " & _
                    " РеестрЛесопользователей.Лесопользователь, РеестрЛесопользователей.ИНН, РеестрЛесопользователей.ЮридическийАдрес, " & _
                    " РеестрЛесопользователей.ФактическийАдрес, Договоры.НомерГосРегистрации, Договоры.ДатаГосРегистрации, Договоры.КадастровыйНомер, " & _
                    " Сп_ОснованиеПредоставленияУчастка.ОснованиеПредоставленияУчастка, Сп_ВидПраваПользования.ВидПраваПользования, " & _
                    " [1_ВидИспользованияЛесов].[01], " & _
                    " [1_ВидИспользованияЛесов].[02], [1_ВидИспользованияЛесов].[03], [1_ВидИспользованияЛесов].[04], [1_ВидИспользованияЛесов].[05], " & _
                    " [1_ВидИспользованияЛесов].[06], [1_ВидИспользованияЛесов].[07], [1_ВидИспользованияЛесов].[08], [1_ВидИспользованияЛесов].[09], " & _
                    " [1_ВидИспользованияЛесов].[10], [1_ВидИспользованияЛесов].[11], [1_ВидИспользованияЛесов].[12], [1_ВидИспользованияЛесов].[13], " & _
                    " [1_ВидИспользованияЛесов].[14], [1_ВидИспользованияЛесов].[15], [1_ВидИспользованияЛесов].[16], [1_ВидИспользованияЛесов].[17], " & _
                    " [1_ВидИспользованияЛесов].[18], Сп_СрокДействия.СрокДействия, Договоры.НомерАктаПП, Договоры.ДатаАктаПП, " & _
                    " IIf([НаличиеПроектаОсвоения]=0,'','да') AS НаличиеПроектаОЛ, " & _
                    " Договоры.СрокДействияПроекта, Договоры.РазработчикПроекта, Договоры.ДатаВыдачиПоложительного, " & _
                    " [Местоположение] " & _
                    " FROM РеестрЛесопользователей INNER JOIN (((((1_ВидИспользованияЛесов RIGHT JOIN Договоры ON " & _
                    "([1_ВидИспользованияЛесов].КодСубъектаРФ = Договоры.КодСубъектаРФ)  AND ([1_ВидИспользованияЛесов].КодЛесничества = Договоры.КодЛесничества) " & _
                    "AND ([1_ВидИспользованияЛесов].НомерДоговора = Договоры.НомерДоговора)  AND ([1_ВидИспользованияЛесов].ДатаДоговора = Договоры.ДатаДоговора)) " & _
                    "INNER JOIN Словарь_Лесничеств  ON (Договоры.КодСубъектаРФ = Словарь_Лесничеств.КодСубъектаРФ) " & _
                    "AND (Договоры.КодЛесничества = Словарь_Лесничеств.КодЛесничества))  INNER JOIN Сп_ОснованиеПредоставленияУчастка ON " & _
                    "Договоры.КодОснованияПредоставленияУчастка = Сп_ОснованиеПредоставленияУчастка.КодОснованияПредоставленияУчастка)  " & _
                    "INNER JOIN Сп_ВидПраваПользования ON Договоры.КодВидПраваПользования = Сп_ВидПраваПользования.КодВидПраваПользования)  INNER JOIN Сп_СрокДействия ON " & _
                    "Договоры.КодСрокДействия = Сп_СрокДействия.КодСрокДействия) ON РеестрЛесопользователей.Id_LP = Договоры.Id_LP "

                Dim cmd As New OleDb.OleDbCommand(strSQL, conn)
                Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
                m = 0
                ' The rows are only counted to decide whether to build the workbook; the data
                ' reaching the sheet comes from Excel's own query below.
                While dr.Read : m += 1 : End While
                dr.Close()

                If m <> 0 Then
                    xlApp = CreateObject("Excel.Application")
                    myWB = xlApp.Workbooks.Add()
                    ' Saving immediately gives the workbook its final path, so the later Save only
                    ' has to store the refreshed data.
                    myWB.SaveAs(Filename:=pathNewfile & "/Местоположение.xlsx")
                    myWS = xlApp.ActiveWorkbook.Sheets(1)
                    ' The QueryTable opens its own ACE connection to path\nameBD rather than using
                    ' conn, and places the result starting at cell A1 of the first sheet.
                    With myWS.QueryTables.Add("OLEDB;Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & path & "\" & nameBD & ";", myWS.Cells(1, 1), strSQL)
                        .RefreshStyle = 2 'xlInsertEntireRows
                        ' A synchronous refresh ensures the rows are in the sheet before Save
                        ' runs; a background refresh could leave the saved file empty.
                        .Refresh(BackgroundQuery:=False)
                    End With
                    myWB.Save()
                    myWB.close()
                    MsgBox("Файл Местоположение.xlsx сохранен по маршруту " & path & "\Выходные_документы\" & Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now))
                    myWB = Nothing
                    xlApp.quit()
                    xlApp = Nothing
                    conn.Close()
                    MsgBox("Файлы сохранены в папку " & _
                           "\Выходные_документы\" & Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now) & "\")
                End If
            Catch ex As Exception
                ' Err is filled from the caught exception, so its number can be tested; every
                ' error, including 55, ends with L_Выполнение_ПБ being closed and KillEXCEL being
                ' called.
                If Err.Number = 55 Then
                    MsgBox("Файл с именем Местоположение.xlsx открыт. Закройте файл и повторите операцию.")
                Else
                    MsgBox(Err.Number & ": " & ex.Message)
                End If
                conn.Close()
                L_Выполнение_ПБ.Close()
                KillEXCEL()
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' Writes the whole register of forest users, sorted by subject, forestry and user name, to
    ''' РеестрЛесопользователей.xlsx; num is only checked for zero.
    ''' </summary>
    Sub L_РеестрЛесопользователей(ByVal num As Integer)
        Dim strSQL As String = ""

        Using conn As New OleDb.OleDbConnection(String.Format(strConnBD, strBD))
            Try
                ' With num = 0 the routine stops before touching files or Excel; leaving through
                ' Exit Sub still disposes conn through Using.
                If num = 0 Then
                    MsgBox("Нет договоров!!!")
                    Exit Sub
                End If
                Dim m As Integer = 0
                Dim path As String = Directory.GetCurrentDirectory()
                Dim xlApp As Object
                Dim strT As String = ""
                Dim strT1 As String = ""

                L_СозданиеПапки_ПодПапки()

                Dim pathNewfile As String = path & "\Выходные_документы\" & Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now)
                If Dir(pathNewfile & "\РеестрЛесопользователей.xlsx") <> "" Then   'Проверяем что файла НЕТ
                    Kill(pathNewfile & "\РеестрЛесопользователей.xlsx")
                End If

                conn.Open()

                ' The INNER JOIN requires each user to have a known subject, while the LEFT JOIN
                ' keeps users whose forestry code has no dictionary row, leaving
                ' НаименованиеЛесничества empty for them.
                strSQL = "SELECT Словарь_СубъектовРФ.НаименованиеСубъектаРФ, Словарь_Лесничеств.НаименованиеЛесничества, " & _
            "РеестрЛесопользователей.ИНН, РеестрЛесопользователей.ОПФ_краткое, РеестрЛесопользователей.ОПФ_полное, " & _
            "РеестрЛесопользователей.Лесопользователь, РеестрЛесопользователей.ЮридическийАдрес, " & _
            "РеестрЛесопользователей.ФактическийАдрес " & _
            " FROM (РеестрЛесопользователей INNER JOIN Словарь_СубъектовРФ ON " & _
            "РеестрЛесопользователей.КодСубъектаРФ = Словарь_СубъектовРФ.КодСубъектаРФ) " & _
            "LEFT JOIN Словарь_Лесничеств ON " & _
            "(РеестрЛесопользователей.КодЛесничества = Словарь_Лесничеств.КодЛесничества) " & _
            "AND (РеестрЛесопользователей.КодСубъектаРФ = Словарь_Лесничеств.КодСубъектаРФ) " & _
            " ORDER BY Словарь_СубъектовРФ.НаименованиеСубъектаРФ, Словарь_Лесничеств.НаименованиеЛесничества, " & _
            "РеестрЛесопользователей.Лесопользователь;"

                Dim cmd As New OleDb.OleDbCommand(strSQL, conn)
                Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
                m = 0

                While dr.Read : m += 1 : End While
                dr.Close()

                If m <> 0 Then
                    xlApp = CreateObject("Excel.Application")
                    myWB = xlApp.Workbooks.Add()
                    myWB.SaveAs(Filename:=pathNewfile & "/РеестрЛесопользователей.xlsx")
                    myWS = xlApp.ActiveWorkbook.Sheets(1)
                    With myWS.QueryTables.Add("OLEDB;Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & path & "\" & nameBD & ";", myWS.Cells(1, 1), strSQL)
                        .RefreshStyle = 2 'xlInsertEntireRows
                        .Refresh(BackgroundQuery:=False)
                    End With
                    myWB.Save()
                    myWB.close()
                    myWB = Nothing

                    xlApp.quit()
                    xlApp = Nothing
                    conn.Close()

                End If
                ' This message sits outside the If, so it appears whenever no exception occurs,
                ' even when the query returned no rows and no file was written.
                MsgBox("Файлы сохранены в папку " & _
                       "\Выходные_документы\" & Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now) & "\")

            Catch ex As Exception
                If Err.Number = 55 Then
                    MsgBox("Файл с именем РеестрЛесопользователей.xlsx открыт. Закройте файл и повторите операцию.")
                Else
                    MsgBox(Err.Number & ": " & ex.Message)
                    ' Here KillEXCEL is called only for errors other than 55.
                    KillEXCEL()
                End If
                ' Runs for both error branches, after the message, so the progress form is closed
                ' whether or not Excel was killed.
                conn.Close()
                L_Выполнение_ПБ.Close()
            End Try
        End Using

    End Sub

End Module
