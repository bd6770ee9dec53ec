' Builds the summary contract report for one subject (КодСубъектаРФ), optionally narrowed to one
' forestry, by filling a copy of the Excel template "Сведения о договорах_субъект.xlsx" with
' totals from the OleDb database and saving it into a dated output folder. It first checks the
' templates, then reads the reporting period and names from с_Вход and the dictionaries, then
' counts matching contracts; Excel is started only if that count is not zero. On each of the five
' sheets, the sheet index plus one is used as the right-of-use code, and seven queries fill the
' per-row cells and the total-row cells. Excel is driven through late-bound COM calls, and the
' Catch block shuts it down on failure.
Imports System.Data.OleDb

Partial Module L_Аналитика


    ''' <summary>
    ''' Reads codeSub and codeLes from Параметры, where codeLes "*" means all forestries of the
    ''' subject; that value decides both the SQL filter and the form of the output file name.
    ''' Nothing is returned: the results are the saved workbook and message boxes, and every early
    ''' Exit Sub happens inside the Using block, so the connection is still disposed.
    ''' </summary>
    Public Sub L_6_ОИП_Свод()
        ' XL and fileName are declared outside the Using and Try blocks so the Catch block can
        ' quit the Excel instance started by this run and name the locked file in its message.
        Dim XL = Nothing, fileName As String = ""
        ' strConnBD is a format string whose placeholder receives the database path strBD; the
        ' Using block disposes the connection on every exit path.
        Using conn As New OleDbConnection(String.Format(strConnBD, strBD))
            Try
                Dim codeSub As String = Параметры.codeSub
                Dim codeLes As String = Параметры.codeLes '---- Код лесничества или *=все лесничества
                Dim sSQL As String = ""
                Dim iLast_Row_Data As Integer = 13
                Dim iStartColumn As Integer = 4
                Dim iCntOO As Integer = 0
                Dim t As Integer
                Dim i As Integer
                ' All template and output paths are built from the process's current directory, so
                ' the report depends on the folder the application was started from.
                Dim strPath As String = IO.Directory.GetCurrentDirectory
                Dim pDate As String = ""
                Dim pSubjectName As String = ""
                ' The output folder name is the current year, month and day joined by underscores
                ' without zero padding, for example month 3 and day 7 end the path with "_3_7".
                Dim PathOUTFile As String = strPath & "\Выходные_документы\" & Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now)
                ' Starts as the current year but is replaced by Год from с_Вход when the period
                ' query returns a row; it feeds {1} of the per-year queries.
                Dim strYear As String = Year(Now)
                Dim strFileXLTX As String = strPath & "\Шаблоны\Сведения о договорах_субъект.xlsx"
                ' Dir returns an empty string when no file matches, so this comparison is the
                ' existence test used throughout the method.
                If Dir(strFileXLTX) = "" Then
                    MsgBox("В текущей директории не найден файл шаблона Сведения о договорах_субъект.xlsx")
                    conn.Close()
                    Exit Sub
                End If

                L_СозданиеПапки_ПодПапки()

                ' Template names without extension; each one is checked for existence below and
                ' later opened by the outer Excel loop.
                Dim listFileXLSX As New List(Of String) From {"Сведения о договорах_субъект"}
                ' The four lists work together by index: listWS(i) names a sheet,
                ' listLastRowData(i) is the first template row scanned on it, and
                ' listLastColData(i) is both the number of extra rows scanned and the offset of
                ' its total row. On Аренда rows 14 to 61 are scanned and the total row is 47 + 14
                ' - 1 = 60; on the other sheets rows 6 to 53 are scanned and the total row is 52.
                Dim listWS As New List(Of String) From {"Аренда", "ПБП", "БП", "С", "ПС"}
                Dim listLastRowData As New List(Of Integer) From {14, 6, 6, 6, 6}
                Dim listLastColData As New List(Of Integer) From {47, 47, 47, 47, 47}
                ' A missing template ends the method with a message before the database is opened.
                For i = 0 To listFileXLSX.Count - 1
                    strFileXLTX = strPath & "\Шаблоны\" & listFileXLSX.Item(i) & ".xlsx"
                    If Dir(strFileXLTX) = "" Then
                        MsgBox("В текущей директории не найден файл шаблона " & listFileXLSX.Item(i) & ".xlsx")
                        Exit Sub
                    End If
                Next

                ' {2} of every data query: only contracts of the subject, and of the forestry
                ' unless codeLes is *. ДобавитьФильтр gives its ? values once per {2}, in order.
                Dim sФильтр As String = "((Договоры.КодСубъектаРФ)=?)" & If(codeLes <> "*", " AND ((Договоры.КодЛесничества)=?)", "")
                ' OleDb binds ? markers by position, not by name, so the "@codeSub" and "@codeLes"
                ' labels carry no meaning and only the order of calls counts; a Nothing code is
                ' passed as an empty string. With codeLes "*" and count 2 the values are codeSub,
                ' codeSub; with a forestry code and count 2 they are codeSub, codeLes, codeSub,
                ' codeLes.
                Dim ДобавитьФильтр = Sub(cmd As OleDbCommand, count As Integer)
                                         For k As Integer = 1 To count
                                             cmd.Parameters.AddWithValue("@codeSub", If(codeSub, ""))
                                             If codeLes <> "*" Then cmd.Parameters.AddWithValue("@codeLes", If(codeLes, ""))
                                         Next
                                     End Sub

                ' Union of two aggregates for contracts that are not terminated and match the
                ' filter. Wood harvesting under use code '01000' collapses into one row with code
                ' 10 and a zero last column. Non-wood harvesting is grouped by the template row
                ' code from Сп_ВидИcпользованияЛесов. The outer WHERE keeps only right-of-use code
                ' {0}. After d1 the columns are count, set area, actual area, set volume, actual
                ' volume and wood taken under non-wood use, which line up with template columns 4
                ' to 9.
                Dim sSQLV1 As String = "SELECT Val([КодСтроки]) AS d1, L_6_ОИП_Свод.КолДоговоров, L_6_ОИП_Свод.[Sum-SqrAll], L_6_ОИП_Свод.[Sum-ПлощадьФакИспольз], L_6_ОИП_Свод.[Sum-ВсегоУстВсего], L_6_ОИП_Свод.[Sum-ВсегоФактВсего], L_6_ОИП_Свод.ВсегоФактВсегоНедрев " &
                    " FROM (SELECT 10 AS КодСтроки, Count(Договоры.НомерДоговора) AS [КолДоговоров], Sum(Договоры.SqrAll) AS [Sum-SqrAll], Sum(ОбъемыЗаготовкиДревесины.ПлощадьФакИспольз) AS [Sum-ПлощадьФакИспольз], Sum(ОбъемыЗаготовкиДревесины.ВсегоУстВсего) AS [Sum-ВсегоУстВсего], Sum(ОбъемыЗаготовкиДревесины.ВсегоФактВсего) AS [Sum-ВсегоФактВсего], 0 AS ВсегоФактВсегоНедрев, Договоры.КодВидПраваПользования " &
                    " FROM Договоры INNER JOIN ОбъемыЗаготовкиДревесины ON (Договоры.ДатаДоговора = ОбъемыЗаготовкиДревесины.ДатаДоговора) AND (Договоры.НомерДоговора = ОбъемыЗаготовкиДревесины.НомерДоговора) AND (Договоры.КодЛесничества = ОбъемыЗаготовкиДревесины.КодЛесничества) AND (Договоры.КодСубъектаРФ = ОбъемыЗаготовкиДревесины.КодСубъектаРФ) WHERE {2}" &
                    " GROUP BY ОбъемыЗаготовкиДревесины.КодВидИcпользованияЛесов, 10, 0, Договоры.КодВидПраваПользования, Договоры.Прекращен HAVING(((ОбъемыЗаготовкиДревесины.КодВидИcпользованияЛесов) = '01000') AND ((Договоры.Прекращен)=False)) UNION " &
                    " SELECT Val(Сп_ВидИcпользованияЛесов.КодСтроки24ОИП) AS КодСтроки, Count(ОбъемыЗаготовкиНеДревесины.НомерДоговора) AS [Count-НомерДоговора], Sum(ОбъемыЗаготовкиНеДревесины.ПлощадьУстан) AS [Sum-SqrAll], Sum(ОбъемыЗаготовкиНеДревесины.ПлощадьФакИспольз) AS [Sum-ПлощадьФакИспольз], Sum(ОбъемыЗаготовкиНеДревесины.ОбъёмУстанЕжегод) AS [Sum-ОбъёмУстанЕжегод], Sum(ОбъемыЗаготовкиНеДревесины.ФактЗаготовлено) AS [Sum-ФактЗаготовлено], Sum(ОбъемыЗаготовкиНеДревесины.ФактЗаготовленоДревесины) AS [Sum-ФактЗаготовленоДревесины], Договоры.КодВидПраваПользования " &
                    " FROM Договоры INNER JOIN (ОбъемыЗаготовкиНеДревесины INNER JOIN Сп_ВидИcпользованияЛесов ON ОбъемыЗаготовкиНеДревесины.КодВидИcпользованияЛесов = Сп_ВидИcпользованияЛесов.КодВидИcпользованияЛесов) ON (Договоры.ДатаДоговора = ОбъемыЗаготовкиНеДревесины.ДатаДоговора) AND (Договоры.НомерДоговора = ОбъемыЗаготовкиНеДревесины.НомерДоговора) AND (Договоры.КодЛесничества = ОбъемыЗаготовкиНеДревесины.КодЛесничества) AND (Договоры.КодСубъектаРФ = ОбъемыЗаготовкиНеДревесины.КодСубъектаРФ) " &
                    " WHERE (((Договоры.Прекращен)=False)) AND {2} " &
                    " GROUP BY Val(Сп_ВидИcпользованияЛесов.КодСтроки24ОИП), Договоры.КодВидПраваПользования) as L_6_ОИП_Свод" &
                    " WHERE (((L_6_ОИП_Свод.КодВидПраваПользования)='{0}'));"

                ' Same row codes, but only count and set area, and only for contracts dated in
                ' year {1}. The second branch's alias Выражение1 does not matter, because a UNION
                ' takes its column names from the first SELECT, so the outer filter on Год covers
                ' both branches. Results go to columns 10 and 11.
                Dim sSQLV1_count As String = "SELECT Val([КодСтроки]) AS d1, L_6_ОИП_Свод.КолДоговоров, L_6_ОИП_Свод.[Sum-SqrAll] " &
                    " FROM (SELECT 10 AS КодСтроки, Count(Договоры.НомерДоговора) AS КолДоговоров, Sum(Договоры.SqrAll) AS [Sum-SqrAll], Договоры.КодВидПраваПользования, Year([Договоры].[ДатаДоговора]) AS Год " &
                    " FROM Договоры INNER JOIN ОбъемыЗаготовкиДревесины ON (Договоры.ДатаДоговора = ОбъемыЗаготовкиДревесины.ДатаДоговора) AND (Договоры.НомерДоговора = ОбъемыЗаготовкиДревесины.НомерДоговора) AND (Договоры.КодЛесничества = ОбъемыЗаготовкиДревесины.КодЛесничества) AND (Договоры.КодСубъектаРФ = ОбъемыЗаготовкиДревесины.КодСубъектаРФ) WHERE {2} " &
                    " GROUP BY 10, Договоры.КодВидПраваПользования, ОбъемыЗаготовкиДревесины.КодВидИcпользованияЛесов, Year([Договоры].[ДатаДоговора]), Договоры.Прекращен " &
                    " HAVING (((ОбъемыЗаготовкиДревесины.КодВидИcпользованияЛесов)='01000') AND ((Договоры.Прекращен)=False)) UNION " &
                    " SELECT Val(Сп_ВидИcпользованияЛесов.КодСтроки24ОИП) AS КодСтроки, Count(ОбъемыЗаготовкиНеДревесины.НомерДоговора) AS [Count-НомерДоговора], Sum(ОбъемыЗаготовкиНеДревесины.ПлощадьУстан) AS [Sum-SqrAll], Договоры.КодВидПраваПользования, Year([ОбъемыЗаготовкиНеДревесины].[ДатаДоговора]) AS Выражение1 " &
                    " FROM Договоры INNER JOIN (ОбъемыЗаготовкиНеДревесины INNER JOIN Сп_ВидИcпользованияЛесов ON ОбъемыЗаготовкиНеДревесины.КодВидИcпользованияЛесов = Сп_ВидИcпользованияЛесов.КодВидИcпользованияЛесов) ON (Договоры.ДатаДоговора = ОбъемыЗаготовкиНеДревесины.ДатаДоговора) AND (Договоры.НомерДоговора = ОбъемыЗаготовкиНеДревесины.НомерДоговора) AND (Договоры.КодЛесничества = ОбъемыЗаготовкиНеДревесины.КодЛесничества) AND (Договоры.КодСубъектаРФ = ОбъемыЗаготовкиНеДревесины.КодСубъектаРФ) " &
                    " WHERE (((Договоры.Прекращен)=False)) AND {2} " &
                    " GROUP BY Val(Сп_ВидИcпользованияЛесов.КодСтроки24ОИП), Договоры.КодВидПраваПользования, Year([ОбъемыЗаготовкиНеДревесины].[ДатаДоговора])) " &
                    " AS L_6_ОИП_Свод " &
                    " WHERE (((L_6_ОИП_Свод.КодВидПраваПользования)='{0}') AND ((L_6_ОИП_Свод.Год)={1}));"

                ' Terminated contracts by row code for the year of each contract's latest
                ' termination. The inner subquery reduces Прекращение to one row per contract key
                ' with Max(ДатаПрекращения), so each contract joins to a single termination row
                ' however many it has. No Прекращен condition is applied here. Results go to
                ' columns 12 and 13.
                Dim sSQLV1_count_prekr As String = "SELECT Val([КодСтроки]) AS d1, L_6_ОИП_Свод.КолДоговоров, L_6_ОИП_Свод.[Sum-SqrAll] " &
                    " FROM (SELECT 10 AS КодСтроки, Count(Договоры.НомерДоговора) AS КолДоговоров, Sum(Договоры.SqrAll) AS [Sum-SqrAll], Договоры.КодВидПраваПользования, Year([Max-ДатаПрекращения]) AS Год " &
                    " FROM (Договоры INNER JOIN (SELECT Прекращение.КодСубъектаРФ, Прекращение.КодЛесничества, Прекращение.НомерДоговора, Прекращение.ДатаДоговора, Max(Прекращение.ДатаПрекращения) AS [Max-ДатаПрекращения] " &
                    " FROM Прекращение " &
                    " GROUP BY Прекращение.КодСубъектаРФ, Прекращение.КодЛесничества, Прекращение.НомерДоговора, Прекращение.ДатаДоговора " &
                    " ) " &
                    " AS Прекращение ON (Договоры.КодСубъектаРФ = Прекращение.КодСубъектаРФ) AND (Договоры.КодЛесничества = Прекращение.КодЛесничества) AND (Договоры.НомерДоговора = Прекращение.НомерДоговора) AND (Договоры.ДатаДоговора = Прекращение.ДатаДоговора)) INNER JOIN ОбъемыЗаготовкиДревесины ON (Договоры.ДатаДоговора = ОбъемыЗаготовкиДревесины.ДатаДоговора) AND (Договоры.НомерДоговора = ОбъемыЗаготовкиДревесины.НомерДоговора) AND (Договоры.КодЛесничества = ОбъемыЗаготовкиДревесины.КодЛесничества) AND (Договоры.КодСубъектаРФ = ОбъемыЗаготовкиДревесины.КодСубъектаРФ) WHERE {2} " &
                    " GROUP BY 10, Договоры.КодВидПраваПользования, ОбъемыЗаготовкиДревесины.КодВидИcпользованияЛесов, Year([Max-ДатаПрекращения]) " &
                    " HAVING (((ОбъемыЗаготовкиДревесины.КодВидИcпользованияЛесов)='01000')) " &
                    "  UNION " &
                " SELECT Val(Сп_ВидИcпользованияЛесов.КодСтроки24ОИП) AS КодСтроки, Count(ОбъемыЗаготовкиНеДревесины.НомерДоговора) AS [Count-НомерДоговора], Sum(ОбъемыЗаготовкиНеДревесины.ПлощадьУстан) AS [Sum-SqrAll], Договоры.КодВидПраваПользования, Year([Max-ДатаПрекращения]) AS Год " &
                " FROM (Договоры INNER JOIN (SELECT Прекращение.КодСубъектаРФ, Прекращение.КодЛесничества, Прекращение.НомерДоговора, Прекращение.ДатаДоговора, Max(Прекращение.ДатаПрекращения) AS [Max-ДатаПрекращения]  FROM Прекращение  GROUP BY Прекращение.КодСубъектаРФ, Прекращение.КодЛесничества, " &
                "Прекращение.НомерДоговора, Прекращение.ДатаДоговора)  AS Прекращение ON (Договоры.КодСубъектаРФ = Прекращение.КодСубъектаРФ) AND (Договоры.КодЛесничества = Прекращение.КодЛесничества) AND (Договоры.НомерДоговора = Прекращение.НомерДоговора) AND (Договоры.ДатаДоговора = " &
                "Прекращение.ДатаДоговора)) INNER JOIN (ОбъемыЗаготовкиНеДревесины INNER JOIN Сп_ВидИcпользованияЛесов ON ОбъемыЗаготовкиНеДревесины.КодВидИcпользованияЛесов = Сп_ВидИcпользованияЛесов.КодВидИcпользованияЛесов) ON (Договоры.ДатаДоговора = ОбъемыЗаготовкиНеДревесины.ДатаДоговора) AND " &
                "(Договоры.НомерДоговора = ОбъемыЗаготовкиНеДревесины.НомерДоговора) AND (Договоры.КодЛесничества = ОбъемыЗаготовкиНеДревесины.КодЛесничества) AND (Договоры.КодСубъектаРФ = ОбъемыЗаготовкиНеДревесины.КодСубъектаРФ) WHERE {2} " &
                " GROUP BY Val(Сп_ВидИcпользованияЛесов.КодСтроки24ОИП), Договоры.КодВидПраваПользования, Year([Max-ДатаПрекращения]))" &
                        "  AS L_6_ОИП_Свод " &
                        " WHERE (((L_6_ОИП_Свод.КодВидПраваПользования)='{0}') AND ((L_6_ОИП_Свод.Год)={1}));"

                ' One sum with no row-code grouping, so at most one row comes back: wood actually
                ' harvested under non-wood harvesting records of active contracts with right code
                ' {0}. It is written to column 9 of the total row.
                Dim sSQLV1_count_DrevOb As String = "SELECT Sum(ОбъемыЗаготовкиНеДревесины.ФактЗаготовленоДревесины) AS [Sum-ФактЗаготовленоДревесины] " &
                " FROM Договоры INNER JOIN ОбъемыЗаготовкиНеДревесины ON (Договоры.ДатаДоговора = ОбъемыЗаготовкиНеДревесины.ДатаДоговора) AND (Договоры.НомерДоговора = ОбъемыЗаготовкиНеДревесины.НомерДоговора) AND (Договоры.КодЛесничества = ОбъемыЗаготовкиНеДревесины.КодЛесничества) " &
                "AND (Договоры.КодСубъектаРФ = ОбъемыЗаготовкиНеДревесины.КодСубъектаРФ)" &
                            " WHERE (((Договоры.КодВидПраваПользования)='{0}') AND ((Договоры.Прекращен)=False) AND {2});"

                ' Count and set area of every active contract with right code {0}, regardless of
                ' dates; they go to columns 4 and 5 of the total row.
                Dim sSQLV1_действ_на_тек_момент As String = "SELECT Count(Договоры.НомерДоговора) AS [Count-НомерДоговора], Sum(Договоры.SqrAll) AS [Sum-SqrAll] " &
                    " FROM Договоры " &
                    " WHERE (((Договоры.КодВидПраваПользования)='{0}') AND ((Договоры.Прекращен)=False) AND {2});"

                ' Count and area of contracts with right code {0} dated in year {1}, terminated or
                ' not; the HAVING clause leaves at most one grouped row, which feeds columns 10
                ' and 11 of the total row.
                Dim sSQLV1_действ_на_конец_год As String = "SELECT Count(Договоры.НомерДоговора) AS [Count-НомерДоговора], Sum(Договоры.SqrAll) AS [Sum-SqrAll], Договоры.КодВидПраваПользования, Year([ДатаДоговора]) AS Год " &
                    " FROM Договоры WHERE {2} " &
                    " GROUP BY Договоры.КодВидПраваПользования, Year([ДатаДоговора]) " &
                    " HAVING (((Договоры.КодВидПраваПользования)='{0}') AND ((Year([ДатаДоговора]))={1}));"

                ' The inner query yields one row per contract with its latest termination date;
                ' the LEFT JOINs to both harvesting tables can add duplicate rows, but its GROUP
                ' BY collapses them again. The outer level counts those contracts and sums their
                ' area for right code {0} and termination year {1}, feeding columns 12 and 13 of
                ' the total row.
                Dim sSQLV1_прекращ_на_конец_год As String = "SELECT Count(Pr.НомерДоговора) AS [Count-НомерДоговора], Sum(Pr.SqrAll) AS [Sum-SqrAll] " &
                    " FROM (Select Договоры.КодВидПраваПользования, Max(Прекращение.ДатаПрекращения) As [Max-ДатаПрекращения], Договоры.SqrAll, Договоры.НомерДоговора, Договоры.ДатаДоговора " &
                    " FROM ((Договоры INNER JOIN Прекращение ON (Договоры.ДатаДоговора = Прекращение.ДатаДоговора) AND (Договоры.НомерДоговора = Прекращение.НомерДоговора) AND (Договоры.КодЛесничества = Прекращение.КодЛесничества) AND (Договоры.КодСубъектаРФ = Прекращение.КодСубъектаРФ)) LEFT JOIN ОбъемыЗаготовкиДревесины ON (Прекращение.ДатаДоговора = ОбъемыЗаготовкиДревесины.ДатаДоговора) AND (Прекращение.НомерДоговора = ОбъемыЗаготовкиДревесины.НомерДоговора) AND (Прекращение.КодЛесничества = ОбъемыЗаготовкиДревесины.КодЛесничества) AND (Прекращение.КодСубъектаРФ = ОбъемыЗаготовкиДревесины.КодСубъектаРФ)) LEFT JOIN ОбъемыЗаготовкиНеДревесины ON (Прекращение.ДатаДоговора = ОбъемыЗаготовкиНеДревесины.ДатаДоговора) AND (Прекращение.НомерДоговора = ОбъемыЗаготовкиНеДревесины.НомерДоговора) AND (Прекращение.КодЛесничества = ОбъемыЗаготовкиНеДревесины.КодЛесничества) AND (Прекращение.КодСубъектаРФ = ОбъемыЗаготовкиНеДревесины.КодСубъектаРФ) WHERE {2} " &
                    " GROUP BY Договоры.КодВидПраваПользования, Договоры.SqrAll, Договоры.НомерДоговора, Договоры.ДатаДоговора) " &
                    " As Pr " &
                    " GROUP BY Pr.КодВидПраваПользования, Year([Max-ДатаПрекращения])  " &
                    " HAVING (((Pr.КодВидПраваПользования)='{0}') AND ((Year([Max-ДатаПрекращения]))={1}));"

                ' The connection is opened only after all SQL text is built and the templates are
                ' checked; every later command shares it, and each reader is closed before the
                ' next command runs.
                conn.Open()

                '---- Определение периода ----------------------------------------------------------------------------
                sSQL = "SELECT Словарь_СубъектовРФ.НаименованиеСубъектаРФ, с_Вход.Год, с_Вход.Период " &
                " FROM (с_Вход INNER JOIN Словарь_СубъектовРФ ON с_Вход.КодСубъектаРФ = Словарь_СубъектовРФ.КодСубъектаРФ) INNER JOIN Сп_ПериодОтчёта ON с_Вход.Период = Сп_ПериодОтчёта.КодПериодаОтчёта;"
                ' с_Вход is read without a filter: with several rows the last one wins for pDate,
                ' pSubjectName and strYear, and with none they keep their defaults.
                Dim myCommand = New OleDb.OleDbCommand(sSQL, conn)
                Dim myReader As OleDbDataReader = myCommand.ExecuteReader()
                While myReader.Read
                    ' Период 2 gives the first of January of the following year and any other
                    ' value gives the first of July of Год. For Год Y and Период 2, Val turns Y
                    ' into a number, so pDate becomes "01.01." followed by Y + 1.
                    If myReader.Item(2) = 2 Then
                        pDate = "01.01." & Val(myReader.Item(1)) + 1
                    Else
                        pDate = "01.07." & myReader.Item(1)
                    End If
                    ' The full subject name is later written to cell A5 of the first sheet.
                    pSubjectName = myReader.Item(0)
                    strYear = myReader.Item(1)
                End While
                myReader.Close()
                '---- Конец Определение периода -----------------------------------------------------------------------

                '--- Add Lesnichestvo
                If codeLes <> "*" Then
                    ' Each forestry row that matches с_Вход appends its name and the word
                    ' "лесничество" to the subject name, so the title names both.
                    sSQL = "SELECT Словарь_Лесничеств.НаименованиеЛесничества " &
                        " FROM Словарь_Лесничеств INNER JOIN с_Вход ON (Словарь_Лесничеств.КодЛесничества = с_Вход.КодЛесничества) AND (Словарь_Лесничеств.КодСубъектаРФ = с_Вход.КодСубъектаРФ);"
                    myCommand = New OleDb.OleDbCommand(sSQL, conn)
                    myReader = myCommand.ExecuteReader()
                    While myReader.Read
                        pSubjectName = pSubjectName & " " & myReader.Item(0) & " лесничество"
                    End While
                    myReader.Close()
                End If
                Dim pSubjectNameK As String = ""
                'Добавил Краткое наименование субъекта
                sSQL = "SELECT Словарь_СубъектовРФ.НаименованиеСубъектаКратко FROM Словарь_СубъектовРФ WHERE (((Словарь_СубъектовРФ.КодСубъектаРФ)=?));"
                myCommand = New OleDb.OleDbCommand(sSQL, conn)
                myCommand.Parameters.AddWithValue("@codeSub", If(Параметры.codeSub, ""))
                myReader = myCommand.ExecuteReader()
                While myReader.Read
                    pSubjectNameK = myReader.Item(0)
                End While
                myReader.Close()

                ' With short name N and pDate "01.07.Y" the file is "N_Форма
                ' 6-ОИП_Свод_01.07.Y.xlsx"; when a forestry is chosen, the subject and forestry
                ' codes replace the short name.
                If codeLes = "*" Then
                    fileName = PathOUTFile & "\" & pSubjectNameK & "_Форма 6-ОИП_Свод_" & pDate & ".xlsx"
                Else
                    fileName = PathOUTFile & "\Форма 6-ОИП_Свод_" & pDate & "_" & Параметры.codeSub & "_" & codeLes & ".xlsx"
                End If


                ' An earlier report with the same name is removed before any work, so it does not
                ' remain after a run that finds no data.
                If Dir(fileName) <> "" Then
                    Kill(fileName)
                End If

                '--- Проверка наличия договоров в субъекте в периоде
                If codeLes = "*" Then
                    ' Only the rows are counted and the columns are never read, so a subject or
                    ' forestry without contracts ends with the no-data message and Excel is never
                    ' started.
                    sSQL = "SELECT Договоры.КодСубъектаРФ, Договоры.КодЛесничества, Договоры.НомерДоговора, Договоры.ДатаДоговора, Словарь_СубъектовРФ.НаименованиеСубъектаРФ " &
                    " FROM Договоры INNER JOIN Словарь_СубъектовРФ ON Договоры.КодСубъектаРФ = Словарь_СубъектовРФ.КодСубъектаРФ " &
                    " WHERE (((Договоры.КодСубъектаРФ)=?));"
                Else
                    sSQL = "SELECT Договоры.КодСубъектаРФ, Договоры.КодЛесничества, Договоры.НомерДоговора, Договоры.ДатаДоговора, Словарь_СубъектовРФ.НаименованиеСубъектаРФ " &
                    " FROM Договоры INNER JOIN Словарь_СубъектовРФ ON Договоры.КодСубъектаРФ = Словарь_СубъектовРФ.КодСубъектаРФ " &
                    " WHERE (((Договоры.КодСубъектаРФ)=?) and ((Договоры.КодЛесничества)=?));"
                End If
                myCommand = New OleDb.OleDbCommand(sSQL, conn)
                myCommand.Parameters.AddWithValue("@codeSub", If(Параметры.codeSub, ""))
                ' The ? markers are bound in order: subject first, then forestry.
                If codeLes <> "*" Then myCommand.Parameters.AddWithValue("@codeLes", If(codeLes, ""))
                myReader = myCommand.ExecuteReader()
                iCntOO = 0
                While myReader.Read
                    iCntOO += 1
                End While
                myReader.Close()
                Dim intS, intL As Integer

                If iCntOO <> 0 Then

                    Dim fileNameSave As String
                    fileNameSave = Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now)

                    '----  ЭКСЕЛЬ
                    XL = CreateObject("Excel.Application")
                    For t = 0 To listFileXLSX.Count - 1
                        strFileXLTX = strPath & "\Шаблоны\" & listFileXLSX.Item(t) & ".xlsx"
                        ' Opening the template makes it the active workbook that XL.ActiveWorkbook
                        ' refers to below; the template file itself is not overwritten, because
                        ' the result is written with SaveAs under fileName.
                        myWB = XL.Workbooks.Open(filename:=strFileXLTX)
                        For i = 0 To listWS.Count - 1
                            iLast_Row_Data = 14
                            iStartColumn = 4 ' Запоминаю стартовое значение, т.к. модернда переменная iStartColumn
                            ' Sheets are looked up by name, so the template must contain sheets
                            ' with exactly the names in listWS.
                            myWS = XL.ActiveWorkbook.Sheets(listWS.Item(i))
                            myWS.select
                            ' The progress form is shown and relabelled on every sheet.
                            L_Выполнение_ПБ.Show()
                            L_Выполнение_ПБ.LabelFile.Text = "Заполнение файла " + listFileXLSX.Item(t)
                            If i = 0 Then  'На титульном листе утанавливаем только соответствующий период по стандарту шаблона которой приведен к условию
                                ' cells(9, 3) is C9 and cells(5, 1) is A5 of the first sheet.
                                myWS.cells(9, 3).value = pDate
                                myWS.cells(5, 1).value = pSubjectName
                            End If

                            ' {0} receives the sheet index plus one, so Аренда asks for right code
                            ' '1' and ПС for '5'. This query has no {1}, and String.Format ignores
                            ' the extra argument. It holds two {2} filters, one per UNION branch,
                            ' which is why the count 2 is passed.
                            sSQL = String.Format(sSQLV1, i + 1, strYear, sФильтр)
                            myCommand = New OleDb.OleDbCommand(sSQL, conn)
                            ДобавитьФильтр(myCommand, 2)
                            myReader = myCommand.ExecuteReader()

                            ' Each result row is compared with column C over the scanned rows of
                            ' the sheet, and on every match its six values are copied into columns
                            ' D to I. Cells already holding "х" are skipped, so the template's
                            ' crossed-out cells survive. For example, a row with d1 = 10 on Аренда
                            ' fills whichever row among 14 to 61 has 10 in column C.
                            While myReader.Read
                                For intS = 0 To listLastColData.Item(i)
                                    If myReader.Item(0) = myWS.cells(listLastRowData.Item(i) + intS, 3).value Then
                                        For intL = 0 To 5
                                            If myWS.cells(listLastRowData.Item(i) + intS, iStartColumn + intL).value <> "х" Then
                                                myWS.cells(listLastRowData.Item(i) + intS, iStartColumn + intL).value = myReader.Item(intL + 1)
                                            End If
                                        Next
                                    End If
                                Next
                            End While
                            myReader.Close()

                            '=== Данные по колич и площади действующих дговоров на конец года ======
                            iStartColumn = 10 ' Запоминаю стартовое значение, т.к. модернда переменная iStartColumn
                            ' The second pass writes the count and area of contracts dated in
                            ' strYear into columns J and K; this query also has two {2} filters.
                            sSQL = String.Format(sSQLV1_count, i + 1, strYear, sФильтр)
                            myCommand = New OleDbCommand(sSQL, conn)
                            ДобавитьФильтр(myCommand, 2)
                            myReader = myCommand.ExecuteReader()
                            While myReader.Read
                                For intS = 0 To listLastColData.Item(i)
                                    If myReader.Item(0) = myWS.cells(listLastRowData.Item(i) + intS, 3).value Then
                                        For intL = 0 To 1
                                            If myWS.cells(listLastRowData.Item(i) + intS, iStartColumn + intL).value <> "х" Then
                                                myWS.cells(listLastRowData.Item(i) + intS, iStartColumn + intL).value = myReader.Item(intL + 1)
                                            End If
                                        Next
                                    End If
                                Next
                            End While
                            myReader.Close()

                            '=== Данные по колич и площади прекращ дговоров ======
                            iStartColumn = 12 ' Запоминаю стартовое значение, т.к. модернда переменная iStartColumn
                            ' The third pass writes terminated contracts, by year of their latest
                            ' termination, into columns L and M.
                            sSQL = String.Format(sSQLV1_count_prekr, i + 1, strYear, sФильтр)
                            myCommand = New OleDbCommand(sSQL, conn)
                            ДобавитьФильтр(myCommand, 2)
                            myReader = myCommand.ExecuteReader()
                            While myReader.Read
                                For intS = 0 To listLastColData.Item(i)
                                    If myReader.Item(0) = myWS.cells(listLastRowData.Item(i) + intS, 3).value Then
                                        For intL = 0 To 1
                                            If myWS.cells(listLastRowData.Item(i) + intS, iStartColumn + intL).value <> "х" Then
                                                myWS.cells(listLastRowData.Item(i) + intS, iStartColumn + intL).value = myReader.Item(intL + 1)
                                            End If
                                        Next
                                    End If
                                Next
                            End While
                            myReader.Close()


                            '=== Объём заготовленной дровесины ======
                            sSQL = String.Format(sSQLV1_count_DrevOb, i + 1, strYear, sФильтр)
                            ' This query and the three after it contain a single {2}, so the
                            ' filter values are added once.
                            myCommand = New OleDbCommand(sSQL, conn)
                            ДобавитьФильтр(myCommand, 1)
                            myReader = myCommand.ExecuteReader()
                            While myReader.Read
                                myWS.cells(listLastColData.Item(i) + listLastRowData.Item(i) - 1, 9).value = myReader.Item(0)

                            End While
                            myReader.Close()


                            '=== Действующие на текущий момент (2 колонки) площадь объём берем на конец года от выбранной даты ======
                            sSQL = String.Format(sSQLV1_действ_на_тек_момент, i + 1, strYear, sФильтр)
                            ' Active contracts, regardless of date, fill columns D and E of the
                            ' total row.
                            myCommand = New OleDbCommand(sSQL, conn)
                            ДобавитьФильтр(myCommand, 1)
                            myReader = myCommand.ExecuteReader()
                            While myReader.Read
                                myWS.cells(listLastColData.Item(i) + listLastRowData.Item(i) - 1, 4).value = myReader.Item(0)
                                myWS.cells(listLastColData.Item(i) + listLastRowData.Item(i) - 1, 5).value = myReader.Item(1)
                            End While
                            myReader.Close()

                            '=== Действующие на конец года ======
                            sSQL = String.Format(sSQLV1_действ_на_конец_год, i + 1, strYear, sФильтр)
                            ' Contracts of strYear, terminated or not, fill columns J and K of the
                            ' total row.
                            myCommand = New OleDbCommand(sSQL, conn)
                            ДобавитьФильтр(myCommand, 1)
                            myReader = myCommand.ExecuteReader()
                            While myReader.Read
                                myWS.cells(listLastColData.Item(i) + listLastRowData.Item(i) - 1, 10).value = myReader.Item(0)
                                myWS.cells(listLastColData.Item(i) + listLastRowData.Item(i) - 1, 11).value = myReader.Item(1)
                            End While
                            myReader.Close()

                            '=== Прекращённые на конец года ======
                            '=== если договора прекращены в периоде то колич и площадь смотрим по договорам на конец года а  объём по прекращенным договорам  
                            sSQL = String.Format(sSQLV1_прекращ_на_конец_год, i + 1, strYear, sФильтр)
                            ' Contracts whose last termination falls in strYear fill columns L and
                            ' M of the total row.
                            myCommand = New OleDbCommand(sSQL, conn)
                            ДобавитьФильтр(myCommand, 1)
                            myReader = myCommand.ExecuteReader()
                            While myReader.Read
                                myWS.cells(listLastColData.Item(i) + listLastRowData.Item(i) - 1, 12).value = myReader.Item(0)
                                myWS.cells(listLastColData.Item(i) + listLastRowData.Item(i) - 1, 13).value = myReader.Item(1)
                            End While
                            myReader.Close()

                            ' Leaves A1 selected and drops the sheet reference before the next
                            ' sheet is taken.
                            myWS.cells(1, 1).select
                            myWS = Nothing
                        Next
                        ' The first sheet is selected last, so the saved workbook opens on Аренда.
                        XL.ActiveWorkbook.Sheets(listWS.Item(0)).Select
                        L_Выполнение_ПБ.LabelFile.Text = "Сохранение файла Форма 6-ОИП_Свод_" & pDate & "_" & Параметры.codeSub & ".xlsx"
                        ' The file is deleted again just before SaveAs, so SaveAs creates a new
                        ' file; an error raised here or by SaveAs is handled in the Catch block.
                        If Dir(fileName) <> "" Then
                            Kill(fileName)
                        End If
                        XL.ActiveWorkbook.SaveAs(fileName)
                        ' Closing with False discards any later changes; the content was already
                        ' written by SaveAs.
                        XL.ActiveWorkbook.close(False)
                        myWB = Nothing
                    Next
                    XL.quit
                    ' Clearing XL after Quit releases the COM reference and keeps the Catch block
                    ' from calling Quit on it again.
                    XL = Nothing

                    ' Closed explicitly here; the Using block would also dispose the connection.
                    conn.Close()
                    L_Выполнение_ПБ.Close()
                    ' The message names the output folder, not the file.
                    MsgBox("Отчёт по договору сохранён в папку " & PathOUTFile)
                Else
                    ' Reached when the contract count is zero; no report file exists then, because
                    ' any earlier one was deleted above.
                    MsgBox("Нет данных!!!")
                End If
            Catch ex As Exception
                ' Error 55 shows the open-file message and quits only this run's Excel. All other
                ' errors also call KillEXCEL.
                If Err.Number = 55 Then
                    ' Only the file part of fileName is shown; it is empty if the error happened
                    ' before the name was built.
                    MsgBox("Файл с именем " & IO.Path.GetFileName(fileName) & " открыт. Закройте файл и повторите операцию.")
                    If XL IsNot Nothing Then XL.quit()
                Else
                    ' The classic error number and the exception text are both shown before
                    ' KillEXCEL runs.
                    MsgBox(Err.Number & ": " & ex.Message)
                    KillEXCEL()
                End If
                ' Runs for both kinds of error; the progress form is closed even if it was never
                ' shown.
                conn.Close()
                L_Выполнение_ПБ.Close()
            End Try
        End Using

    End Sub

End Module
