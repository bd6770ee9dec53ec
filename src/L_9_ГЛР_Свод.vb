' Builds an Excel workbook that summarises forest-use contracts for comparison with the 9-ГЛР
' form. It covers either a whole subject of the federation, broken down by every forestry, or only
' the forestry chosen in the parameters. One long Access query folds each contract's wood and
' non-wood harvest rows into a single row, and four templated aggregate queries built on it are
' filled with String.Format for totals and right-of-use breakdowns. Each result goes to CFRXLOut
' with the shared worksheet and a running row counter, so call order fixes the row layout. The
' template is opened through late-bound Excel automation, filled, saved into a folder named after
' today and closed.
Imports System.Data.OleDb
Imports System.IO

Partial Module L_Аналитика
    Public Sub L_9_ГЛР_Свод()
        ' objExcel and old_path are declared outside the Try so the Catch block can still quit
        ' Excel and name the locked file.
        Dim objExcel As Object = Nothing, old_path As String = ""
        ' The Using block disposes the connection on every exit path, including the early Exit Sub
        ' returns.
        Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
            Try
                Dim kodSub As String = codeSub
                ' A value of "*" means the whole subject; any other value is treated as one
                ' forestry code within codeSub.
                Dim codeLes As String = Параметры.codeLes
                Dim strSQL As String = ""
                Dim strSQLDannue As String = ""
                Dim strSQL1 As String = ""
                Dim i As Integer = 8
                Dim iCount As Integer = 4
                Dim iLesN As Integer = 0
                Dim cd As String = Directory.GetCurrentDirectory
                Dim nam As String = ""
                Dim nsbrf As String = ""
                Dim nles As String = ""
                Dim les As String = ""
                ' Month and day are not zero-padded, so month 3 gives "3", not "03".
                Dim ddir As String = cd & "\Выходные_документы\" & Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now)
                ' The keys are right-of-use codes fed into the breakdown queries. Key "4" is
                ' special-cased below to cover codes 4 and 5 together, and the values become the
                ' row labels in column 1.
                Dim razdel As New Dictionary(Of String, String) From {{"1", "в том числе по видам права пользования: аренда "}, {"2", "постоянное (бессрочное) пользование"}, {"3", "безвозмездное пользование"}, {"4", "сервитут/публичный сервитут"}}

                Dim template As String
                template = cd & "\Шаблоны\Шаблон для сравнения с ГЛР.xlsx"
                ' Dir returns an empty string when the file is absent, and VB compares Nothing
                ' equal to "", so this test is true exactly when the template is missing.
                If Dir(template) = Nothing Then
                    MsgBox("В текущей директории не найден файл шаблона Шаблон для сравнения с ГЛР.xlsx")
                    ' The check runs before cn.Open, so nothing has been opened yet when the
                    ' method returns here.
                    cn.Close()
                    Exit Sub
                End If
                L_СозданиеПапки_ПодПапки()

                '--------Перебираем шаблоны
                Dim spisok_list As New List(Of String) From {
                            "Шаблон для сравнения с ГЛР"
                                 }
                Dim spisok_named As New List(Of String) From {
                            "9-ГЛР"
                                 }
                Dim spisok_x As New List(Of Integer) From {
                            8
                                 }

                ' The two LEFT JOINs give one row per pair of wood and non-wood rows for a
                ' contract, so rows repeat. Max(IIf(code=…, value, 0)) collapses them into one
                ' value per use code instead of adding the repeats, and contracts with no harvest
                ' rows still appear with zeros. Column 00 takes wood harvested under any non-wood
                ' code ending in 000. Iny adds the 17000, 19000 and 20000 areas.
                Dim strCommon As String = "SELECT Договоры.КодСубъектаРФ, Договоры.КодЛесничества, Договоры.НомерДоговора, Договоры.ДатаДоговора, Договоры.КодВидПраваПользования, Max(IIf([ОбъемыЗаготовкиДревесины].[КодВидИcпользованияЛесов]='01000',[ОбъемыЗаготовкиДревесины].[ПлощадьФакИспольз],0)) AS Площ, Max(IIf([ОбъемыЗаготовкиДревесины].[КодВидИcпользованияЛесов]='01000',[ОбъемыЗаготовкиДревесины].[ВсегоФактВсего],0)) AS Объём, Max(IIf(Right([ОбъемыЗаготовкиНеДревесины].[КодВидИcпользованияЛесов],3)='000',[ОбъемыЗаготовкиНеДревесины].[ФактЗаготовленоДревесины],0)) AS 00, Max((IIf([ОбъемыЗаготовкиНеДревесины].[КодВидИcпользованияЛесов]='02000',[ОбъемыЗаготовкиНеДревесины].[ПлощадьФакИспольз],0))) AS 02, Max((IIf([ОбъемыЗаготовкиНеДревесины].[КодВидИcпользованияЛесов]='03000',[ОбъемыЗаготовкиНеДревесины].[ПлощадьФакИспольз],0))) AS 03, Max((IIf([ОбъемыЗаготовкиНеДревесины].[КодВидИcпользованияЛесов]='04000',[ОбъемыЗаготовкиНеДревесины].[ПлощадьФакИспольз],0))) AS 04, Max((IIf([ОбъемыЗаготовкиНеДревесины].[КодВидИcпользованияЛесов]='05000',[ОбъемыЗаготовкиНеДревесины].[ПлощадьФакИспольз],0))) AS 05, Max((IIf([ОбъемыЗаготовкиНеДревесины].[КодВидИcпользованияЛесов]='06000',[ОбъемыЗаготовкиНеДревесины].[ПлощадьФакИспольз],0))) AS 06, Max((IIf([ОбъемыЗаготовкиНеДревесины].[КодВидИcпользованияЛесов]='07000',[ОбъемыЗаготовкиНеДревесины].[ПлощадьФакИспольз],0))) AS 07, Max((IIf([ОбъемыЗаготовкиНеДревесины].[КодВидИcпользованияЛесов]='08000',[ОбъемыЗаготовкиНеДревесины].[ПлощадьФакИспольз],0))) AS 08, Max((IIf([ОбъемыЗаготовкиНеДревесины].[КодВидИcпользованияЛесов]='09000',[ОбъемыЗаготовкиНеДревесины].[ПлощадьФакИспольз],0))) AS 09, Max(IIf([ОбъемыЗаготовкиНеДревесины].[КодВидИcпользованияЛесов]='10000',[ОбъемыЗаготовкиНеДревесины].[ПлощадьФакИспольз],0)) AS 10, Max((IIf([ОбъемыЗаготовкиНеДревесины].[КодВидИcпользованияЛесов]='11000',[ОбъемыЗаготовкиНеДревесины].[ПлощадьФакИспольз],0))) AS 11, Max((IIf([ОбъемыЗаготовкиНеДревесины].[КодВидИcпользованияЛесов]='12000',[ОбъемыЗаготовкиНеДревесины].[ПлощадьФакИспольз],0))) AS 12, Max((IIf([ОбъемыЗаготовкиНеДревесины].[КодВидИcпользованияЛесов]='13000',[ОбъемыЗаготовкиНеДревесины].[ПлощадьФакИспольз],0))) AS 13, Max((IIf([ОбъемыЗаготовкиНеДревесины].[КодВидИcпользованияЛесов]='14000',[ОбъемыЗаготовкиНеДревесины].[ПлощадьФакИспольз],0))) AS 14, Max((IIf([ОбъемыЗаготовкиНеДревесины].[КодВидИcпользованияЛесов]='15000',[ОбъемыЗаготовкиНеДревесины].[ПлощадьФакИспольз],0))) AS 15, Max((IIf([ОбъемыЗаготовкиНеДревесины].[КодВидИcпользованияЛесов]='16000',[ОбъемыЗаготовкиНеДревесины].[ПлощадьФакИспольз],0))) AS 16, Max((IIf([ОбъемыЗаготовкиНеДревесины].[КодВидИcпользованияЛесов]='18000',[ОбъемыЗаготовкиНеДревесины].[ПлощадьФакИспольз],0))) AS 18, Max((IIf([ОбъемыЗаготовкиНеДревесины].[КодВидИcпользованияЛесов]='17000',[ОбъемыЗаготовкиНеДревесины].[ПлощадьФакИспольз],0)))+Max((IIf([ОбъемыЗаготовкиНеДревесины].[КодВидИcпользованияЛесов]='19000',[ОбъемыЗаготовкиНеДревесины].[ПлощадьФакИспольз],0)))+Max((IIf([ОбъемыЗаготовкиНеДревесины].[КодВидИcпользованияЛесов]='20000',[ОбъемыЗаготовкиНеДревесины].[ПлощадьФакИспольз],0))) AS Iny FROM (Договоры LEFT JOIN ОбъемыЗаготовкиДревесины ON (Договоры.ДатаДоговора = ОбъемыЗаготовкиДревесины.ДатаДоговора) AND (Договоры.НомерДоговора = ОбъемыЗаготовкиДревесины.НомерДоговора) AND (Договоры.КодЛесничества = ОбъемыЗаготовкиДревесины.КодЛесничества) AND (Договоры.КодСубъектаРФ = ОбъемыЗаготовкиДревесины.КодСубъектаРФ)) LEFT JOIN ОбъемыЗаготовкиНеДревесины ON (Договоры.ДатаДоговора = ОбъемыЗаготовкиНеДревесины.ДатаДоговора) AND (Договоры.НомерДоговора = ОбъемыЗаготовкиНеДревесины.НомерДоговора) AND (Договоры.КодЛесничества = ОбъемыЗаготовкиНеДревесины.КодЛесничества) AND (Договоры.КодСубъектаРФ = ОбъемыЗаготовкиНеДревесины.КодСубъектаРФ)  GROUP BY Договоры.КодСубъектаРФ, Договоры.КодЛесничества, Договоры.НомерДоговора, Договоры.ДатаДоговора, Договоры.КодВидПраваПользования"

                ' Every template in the list is checked before any database or Excel work starts.
                For c As Integer = 0 To spisok_list.Count - 1
                    template = cd & "\Шаблоны\" & spisok_list(c) & ".xlsx"
                    If Dir(template) = Nothing Then
                        MsgBox("В текущей директории не найден файл шаблона " & spisok_list(c) & ".xlsx")
                        Exit Sub
                    End If

                Next

                ' Grouping by a constant collapses all of the subject's contracts into one
                ' labelled total row. Volumes are divided by 1000 and rounded to 4 places, so
                ' 12345 becomes 12.345. Column 11000 is the literal 'X', not the computed sum.
                Dim strCommonSub As String = "SELECT 'Итого по субъекту' AS Итого, Sum([9-ГЛР_договоры].Площ) AS [Sum-Площ], round(Sum([9-ГЛР_договоры].Объём)/1000,4) AS [Sum-Объём], round(Sum([9-ГЛР_договоры].[00])/1000,4) AS 00000, Sum([9-ГЛР_договоры].[02]) AS 02000, Sum([9-ГЛР_договоры].[03]) AS 03000, Sum([9-ГЛР_договоры].[04]) AS 04000, Sum([9-ГЛР_договоры].[05]) AS 05000, Sum([9-ГЛР_договоры].[06]) AS 06000, Sum([9-ГЛР_договоры].[07]) AS 07000, Sum([9-ГЛР_договоры].[08]) AS 08000, Sum([9-ГЛР_договоры].[09]) AS 09000, Sum([9-ГЛР_договоры].[10]) AS 10000, Sum([9-ГЛР_договоры].[12]) AS 12000, Sum([9-ГЛР_договоры].[13]) AS 13000, Sum([9-ГЛР_договоры].[14]) AS 14000, Sum([9-ГЛР_договоры].[15]) AS 15000, Sum([9-ГЛР_договоры].[16]) AS 16000, 'X' AS 11000, Sum(Iny) AS Иные, Sum([9-ГЛР_договоры].[18]) AS 18000 FROM (" & strCommon & ") as [9-ГЛР_договоры]  WHERE ((([9-ГЛР_договоры].КодСубъектаРФ)='{0}')) GROUP BY 'Итого';"
                ' This query has no label column and no GROUP BY, so it returns one row of plain
                ' aggregates. {1} and {2} are right-of-use codes; passing the same code twice
                ' filters on a single code.
                Dim strCommonRazdelSub As String = "SELECT Sum([9-ГЛР_договоры].Площ) AS [Sum-Площ], round(Sum([9-ГЛР_договоры].Объём)/1000,4) AS [Sum-Объём], round(Sum([9-ГЛР_договоры].[00])/1000,4) AS 00000, Sum([9-ГЛР_договоры].[02]) AS [02000], Sum([9-ГЛР_договоры].[03]) AS [03000], Sum([9-ГЛР_договоры].[04]) AS [04000], Sum([9-ГЛР_договоры].[05]) AS [05000], Sum([9-ГЛР_договоры].[06]) AS [06000], Sum([9-ГЛР_договоры].[07]) AS [07000], Sum([9-ГЛР_договоры].[08]) AS [08000], Sum([9-ГЛР_договоры].[09]) AS [09000], Sum([9-ГЛР_договоры].[10]) AS [10000], Sum([9-ГЛР_договоры].[12]) AS [12000], Sum([9-ГЛР_договоры].[13]) AS [13000], Sum([9-ГЛР_договоры].[14]) AS [14000], Sum([9-ГЛР_договоры].[15]) AS [15000], Sum([9-ГЛР_договоры].[16]) AS [16000], 'X' AS 11000, Sum(Iny) AS Иные, Sum([9-ГЛР_договоры].[18]) AS [18000] FROM (" & strCommon & ") as  [9-ГЛР_договоры] INNER JOIN Сп_ВидПраваПользования ON [9-ГЛР_договоры].КодВидПраваПользования = Сп_ВидПраваПользования.КодВидПраваПользования  WHERE ((([9-ГЛР_договоры].КодСубъектаРФ)='{0}') AND (([9-ГЛР_договоры].КодВидПраваПользования)='{1}' Or ([9-ГЛР_договоры].КодВидПраваПользования)='{2}'));"
                ' This query matches the subject total but also filters on {1} as the forestry
                ' code, so it produces one row per forestry.
                Dim strCommonLesnich As String = "SELECT 'Итого по лесничеству' AS Итого, Sum([9-ГЛР_договоры].Площ) AS [Sum-Площ], round(Sum([9-ГЛР_договоры].Объём)/1000,4) AS [Sum-Объём], round(Sum([9-ГЛР_договоры].[00])/1000,4) AS 00000, Sum([9-ГЛР_договоры].[02]) AS 02000, Sum([9-ГЛР_договоры].[03]) AS 03000, Sum([9-ГЛР_договоры].[04]) AS 04000, Sum([9-ГЛР_договоры].[05]) AS 05000, Sum([9-ГЛР_договоры].[06]) AS 06000, Sum([9-ГЛР_договоры].[07]) AS 07000, Sum([9-ГЛР_договоры].[08]) AS 08000, Sum([9-ГЛР_договоры].[09]) AS 09000, Sum([9-ГЛР_договоры].[10]) AS 10000, Sum([9-ГЛР_договоры].[12]) AS 12000, Sum([9-ГЛР_договоры].[13]) AS 13000, Sum([9-ГЛР_договоры].[14]) AS 14000, Sum([9-ГЛР_договоры].[15]) AS 15000, Sum([9-ГЛР_договоры].[16]) AS 16000, 'X' AS 11000, Sum(Iny) AS Иные, Sum([9-ГЛР_договоры].[18]) AS 18000 FROM (" & strCommon & ") as  [9-ГЛР_договоры]  WHERE ((([9-ГЛР_договоры].КодСубъектаРФ)='{0}') AND (([9-ГЛР_договоры].КодЛесничества)='{1}')) GROUP BY 'Итого';"
                ' This is the per-forestry version of the breakdown query: {0} is the subject, {1}
                ' the forestry and {2}/{3} the right-of-use codes.
                Dim strCommonRazdel As String = "SELECT Sum([9-ГЛР_договоры].Площ) AS [Sum-Площ], round(Sum([9-ГЛР_договоры].Объём)/1000,4) AS [Sum-Объём], round(Sum([9-ГЛР_договоры].[00])/1000,4) AS 00000, Sum([9-ГЛР_договоры].[02]) AS [02000], Sum([9-ГЛР_договоры].[03]) AS [03000], Sum([9-ГЛР_договоры].[04]) AS [04000], Sum([9-ГЛР_договоры].[05]) AS [05000], Sum([9-ГЛР_договоры].[06]) AS [06000], Sum([9-ГЛР_договоры].[07]) AS [07000], Sum([9-ГЛР_договоры].[08]) AS [08000], Sum([9-ГЛР_договоры].[09]) AS [09000], Sum([9-ГЛР_договоры].[10]) AS [10000], Sum([9-ГЛР_договоры].[12]) AS [12000], Sum([9-ГЛР_договоры].[13]) AS [13000], Sum([9-ГЛР_договоры].[14]) AS [14000], Sum([9-ГЛР_договоры].[15]) AS [15000], Sum([9-ГЛР_договоры].[16]) AS [16000], 'X' AS 11000, Sum(Iny) AS Иные, Sum([9-ГЛР_договоры].[18]) AS [18000] FROM  (" & strCommon & ") as [9-ГЛР_договоры] INNER JOIN Сп_ВидПраваПользования ON [9-ГЛР_договоры].КодВидПраваПользования = Сп_ВидПраваПользования.КодВидПраваПользования  WHERE ((([9-ГЛР_договоры].КодСубъектаРФ)='{0}') AND (([9-ГЛР_договоры].КодЛесничества)='{1}') AND (([9-ГЛР_договоры].КодВидПраваПользования)='{2}' Or ([9-ГЛР_договоры].КодВидПраваПользования)='{3}'));"

                ' The connection opens only after all templates are confirmed, so a missing file
                ' never leaves it open.
                cn.Open()

                strSQL = "SELECT Словарь_СубъектовРФ.НаименованиеСубъектаРФ, с_Вход.Год, Сп_ПериодОтчёта.Наименование " &
                    " FROM (с_Вход INNER JOIN Словарь_СубъектовРФ ON с_Вход.КодСубъектаРФ = Словарь_СубъектовРФ.КодСубъектаРФ) INNER JOIN Сп_ПериодОтчёта ON с_Вход.Период = Сп_ПериодОтчёта.КодПериодаОтчёта;"
                Dim cmdDan = New OleDbCommand(strSQL, cn)
                Dim drDan As OleDbDataReader = cmdDan.ExecuteReader()
                ' If several rows come back, the last one wins. If none come back, nam and nsbrf
                ' stay empty and the header cells and file name are built from empty text.
                While drDan.Read
                    nam = "за " & drDan(2) & " " & drDan(1) & " года"
                    nsbrf = drDan(0)
                End While
                drDan.Close()

                ' For a single forestry, nsbrf is replaced by the forestry name plus "
                ' лесничество" for headers, and nles keeps the bare name for the file name and the
                ' data label.
                If codeLes <> "*" Then
                    strSQL = "SELECT Словарь_Лесничеств.НаименованиеЛесничества " &
                        " FROM Словарь_Лесничеств INNER JOIN с_Вход ON (Словарь_Лесничеств.КодЛесничества = с_Вход.КодЛесничества) AND (Словарь_Лесничеств.КодСубъектаРФ = с_Вход.КодСубъектаРФ);"
                    cmdDan = New OleDbCommand(strSQL, cn)
                    drDan = cmdDan.ExecuteReader()
                    While drDan.Read
                        nsbrf = drDan(0) & " лесничество"
                        nles = drDan(0)
                    End While
                    drDan.Close()
                End If

                ' A whole-subject run names the file after the subject, and a single-forestry run
                ' names it after the forestry.
                old_path = ddir & "\Сведения для сравнения с 9-ГЛР_" & Кавычки(IIf(codeLes = "*", nsbrf, nles)) & ".xlsx"
                If Dir(old_path) <> Nothing Then Kill(old_path)

                Dim today As String = Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now)

                '------------------------------------------------
                objExcel = CreateObject("Excel.Application")
                For v As Integer = 0 To spisok_list.Count - 1
                    '---Открываем шаблон-----
                    template = cd & "\Шаблоны\" & spisok_list(v) & ".xlsx"
                    ' myWB and myWS are not declared in this method, so they are shared state
                    ' outside it; each is reset to Nothing once its sheet or workbook is done.
                    myWB = objExcel.Workbooks.Open(filename:=template)

                    '---Перебираем листы-----
                    For x As Integer = 0 To spisok_named.Count - 1
                        ' The counter is reset per sheet, so data always starts at row 8 under the
                        ' template's header rows.
                        i = 8
                        iCount = 1
                        myWS = objExcel.ActiveWorkbook.Sheets(spisok_named(x))
                        myWS.select
                        L_Выполнение_ПБ.Show()
                        L_Выполнение_ПБ.LabelFile.Text = "Заполнение файла для сравнения с формой 9-ГЛР..." & vbNewLine & nsbrf

                        ' Row 3 gets the period text and row 4 the subject or forestry name, both
                        ' in column 2.
                        myWS.cells(3, 2).value = nam
                        myWS.cells(4, 2).value = nsbrf
                        i = 8
                        If codeLes = "*" Then
                            strSQLDannue = String.Format(strCommonSub, codeSub)
                            ' Total queries begin with a label column and are written from column
                            ' 1. Breakdown queries have no label and are written from column 2, so
                            ' both kinds line up in the same numeric columns.
                            Call CFRXLOut(myWS, strSQLDannue, i, 1)

                            ' The query's literal "Итого" label in column 1 is overwritten with
                            ' the subject name.
                            myWS.cells(i, 1).value = nsbrf
                            i = i + 1
                            ' The four breakdown rows follow the subject total. With the total at
                            ' row 8 they fill rows 9 to 12, and the first forestry starts at row
                            ' 13.
                            For Each r As KeyValuePair(Of String, String) In razdel
                                If r.Key <> "4" Then
                                    strSQL = strCommonRazdelSub
                                    strSQL = String.Format(strSQL, codeSub, r.Key, r.Key)
                                Else
                                    strSQL = strCommonRazdelSub
                                    ' Right-of-use code 4 is passed together with 5, so the last
                                    ' row combines both.
                                    strSQL = String.Format(strSQL, codeSub, "4", "5")
                                End If
                                myWS.cells(i, 1).value = r.Value

                                Call CFRXLOut(myWS, strSQL, i, 2)
                                i = i + 1

                            Next r

                            ' The forestry code is bound as a positional ? parameter, and
                            ' If(codeSub, "") sends an empty string when codeSub is Nothing.
                            ' Ordering by name fixes the sequence of forestry blocks on the sheet.
                            strSQL1 = "SELECT Словарь_Лесничеств.КодЛесничества, Словарь_Лесничеств.НаименованиеЛесничества FROM Словарь_Лесничеств WHERE (((Словарь_Лесничеств.КодСубъектаРФ)=?)) order by Словарь_Лесничеств.НаименованиеЛесничества;"
                            cmdDan = New OleDbCommand(strSQL1, cn)
                            cmdDan.Parameters.AddWithValue("КодСубъектаРФ", If(codeSub, ""))
                            drDan = cmdDan.ExecuteReader()
                            ' Each forestry takes five rows: a total followed by four breakdowns.
                            ' The second forestry therefore starts at row 18 when the first starts
                            ' at 13.
                            While drDan.Read
                                ' drDan(0) is the forestry code for this row; it goes into {1} of
                                ' the total query.
                                strSQL = String.Format(strCommonLesnich, codeSub, drDan(0))
                                cmdDan = New OleDbCommand(strSQL, cn)
                                ' The row is formatted before data is written, with 21 passed as
                                ' the column argument.
                                Call Форматирование9ГЛР(myWS, i, 21)
                                Call CFRXLOut(myWS, strSQL, i, 1)

                                ' As with the subject total, the label cell is replaced by the
                                ' forestry name.
                                myWS.cells(i, 1).value = drDan(1)
                                i = i + 1
                                L_Выполнение_ПБ.LabelFile.Text = "Заполнение файла для сравнения с формой 9-ГЛР..." & vbNewLine & drDan(1) & " лесничество"

                                For Each ii As KeyValuePair(Of String, String) In razdel
                                    If ii.Key <> "4" Then

                                        strSQL = String.Format(strCommonRazdel, codeSub, drDan(0), ii.Key, ii.Key)
                                    Else
                                        ' As in the subject breakdown, code 4 is grouped with 5.
                                        strSQL = String.Format(strCommonRazdel, codeSub, drDan(0), "4", "5")
                                    End If
                                    myWS.cells(i, 1).value = ii.Value

                                    Call CFRXLOut(myWS, strSQL, i, 2)

                                    i = i + 1
                                Next ii

                            End While
                            ' The forestry reader stays open through all the inner queries and is
                            ' closed only after the last block is written.
                            drDan.Close()
                        Else
                            ' The single-forestry path writes only one total row and its four
                            ' breakdowns, at rows 8 to 12.
                            strSQL = String.Format(strCommonLesnich, codeSub, codeLes)
                            cmdDan = New OleDbCommand(strSQL, cn)
                            Call CFRXLOut(myWS, strSQL, i, 1)


                            myWS.cells(i, 1).value = nles
                            i = i + 1
                            For Each ii As KeyValuePair(Of String, String) In razdel
                                If ii.Key <> "4" Then

                                    strSQL = String.Format(strCommonRazdel, codeSub, codeLes, ii.Key, ii.Key)
                                Else
                                    strSQL = String.Format(strCommonRazdel, codeSub, codeLes, "4", "5")
                                End If
                                ' Here the label is written after the data; since breakdown data
                                ' starts at column 2, the order makes no difference.
                                Call CFRXLOut(myWS, strSQL, i, 2)


                                myWS.cells(i, 1).value = ii.Value

                                i = i + 1

                            Next ii
                        End If
                        ' Selecting A1 leaves the cursor at the top of the sheet when the saved
                        ' file is opened.
                        myWS.cells(1, 1).select
                        myWS = Nothing
                    Next x
                    ' The first sheet is made active before saving, so the file opens on it.
                    objExcel.ActiveWorkbook.Sheets(spisok_named(0)).select()
                    L_Выполнение_ПБ.LabelFile.Text = "Сохранение файла Форма 9-ГЛР_" & Кавычки(nsbrf) & "_" & nam & "_" & codeSub & ".xlsx"
                    ' The file is deleted again right before SaveAs, so saving never meets an
                    ' existing file of the same name.
                    If Dir(old_path) <> Nothing Then Kill(old_path)
                    objExcel.ActiveWorkbook.SaveAs(old_path)

                    ' Closing with False discards any pending changes to the template, since the
                    ' filled copy has already been saved under old_path.
                    objExcel.ActiveWorkbook.close(False)
                    myWB = Nothing

                Next v
                ' Excel is quit once, after every template has been processed.
                objExcel.quit

                objExcel = Nothing
                cn.Close()

                L_Выполнение_ПБ.Close()
                MsgBox("Отчёт по договору сохранён в папку " & ddir)
            Catch ex As Exception
                ' Err is filled in from the caught exception, and the code treats error 55 as the
                ' output file being held open. In that case it only quits its own Excel instance;
                ' every other error goes through KillEXCEL.
                If Err.Number = 55 Then
                    MsgBox("Файл с именем " & Path.GetFileName(old_path) & " открыт. Закройте файл и повторите операцию.")
                    If objExcel IsNot Nothing Then objExcel.quit()
                Else
                    MsgBox(Err.Number & ": " & ex.Message)
                    KillEXCEL()
                End If

                ' The connection and progress form are closed here as well, because the
                ' normal-path calls that close them were skipped by the exception.
                cn.Close()
                L_Выполнение_ПБ.Close()

            End Try
        End Using

    End Sub

End Module
