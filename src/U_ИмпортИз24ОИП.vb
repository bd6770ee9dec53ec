Imports System.Data.OleDb

''' <summary>
''' Imports an Access database in the 24 ОИП layout into the local database strBD. Взять24ОИП asks
''' the user for a .mdb file and checks it with ПроверкаНа24ОИП. It then compares the forestry in
''' [Текущий АРМ] with the caller's code and requires Договора to have rows for the caller's
''' subject. Only after these checks does it empty seven local tables and refill them with INSERT …
''' SELECT statements that read the source through Access's IN 'file' clause, map source line codes
''' through the Сп_ lookup tables, turn zeros into Null and add summed and ratio rows.
''' U_ВидыИспользования then rebuilds each contract's list of usage names from the imported volumes,
''' and U_ЗаписатьПротокол appends per-table row counts to the protocol file; the Finally of
''' Взять24ОИП uses all, load and mesAll to choose the closing message and to decide whether those
''' counts are written.
''' </summary>
Module U_ИмпортИз24ОИП

    ''' <summary>
    ''' codeSub is compared with Ter_org in the source Договора and codeLesn with id_leshoz. A
    ''' codeLesn of "*" accepts a file for the whole subject and drops the forestry filter. Results
    ''' reach the user only through message boxes, the refilled local tables and the protocol file.
    ''' </summary>
    Sub Взять24ОИП(codeSub As String, codeLesn As String)
        Dim NdebugProtocol As Boolean = False

        Dim ff As Integer, strExec As String
        Dim code1 As String, name As String
        ' A non-empty mesAll means the run stopped before any local table was changed: a cancelled
        ' dialog, a file that fails the table check, or one for another organisation. The Finally
        ' then shows this text instead of the completion text and skips the row counts.
        Dim mesAll As String = ""
        ' all is the number of import blocks expected and load the number that finished; the
        ' Finally compares the two to pick its message.
        Dim all As Integer = 0
        Dim load As Integer = 0

        Dim dGr_ As Dictionary(Of String, String) = New Dictionary(Of String, String)

        Dim whereD As String = ""

        Dim code2 As String, strParam As String = ""


        Try
            ' Only one .mdb file can be chosen, starting in the application folder;
            ' RestoreDirectory puts the process's current directory back after the dialog closes.
            Dim open As New OpenFileDialog With {.Title = "Выбор файла БД 24 ОИП ",
                                                 .InitialDirectory = (Application.StartupPath),
                                                 .RestoreDirectory = True,
                                                 .Multiselect = False,
                                                 .Filter = "Microsoft Access (*.mdb)|*.mdb",
                                                 .FilterIndex = 1,
                                                 .AutoUpgradeEnabled = False
                    }
            ' Any result other than OK goes to the Else branch, which only sets the cancel text.
            If (open.ShowDialog() = DialogResult.OK) Then
                Cursor.Current = Cursors.WaitCursor

                ' Exit Sub inside Try still runs the Finally. Because all and load are both 0
                ' there, only mesAll is shown and no protocol is written.
                If Not ПроверкаНа24ОИП(open.FileName) Then
                    mesAll = "Выбранный файл не является базой 24 ОИП!"
                    Exit Sub
                End If

                Dim DB24ОИП As String = ""
                Dim dtDataBase24 As New DataSet


                ' The source file is opened with the same connection string template as the local
                ' database, with its path as the format argument.
                Using OleDbConnection24ОИП As New OleDbConnection(String.Format(strConnBD, open.FileName))
                    Try
                        OleDbConnection24ОИП.Open()

                        'просто проверим
                        DB24ОИП = "  SELECT ter_org, id_leshoz FROM [Текущий АРМ] IN '" & open.FileName.Replace("'", "''") & "';"
                        Dim myCommand = New OleDbCommand(DB24ОИП, OleDbConnection24ОИП)

                        ' Every row of [Текущий АРМ] is checked, not only the first. An empty
                        ' table passes this loop, and the decision then rests on the Договора
                        ' count below.
                        Dim myReader As OleDbDataReader = myCommand.ExecuteReader()
                        Dim cLesn As String, cSub As String
                        While myReader.Read()
                            ' Column indexes follow the SELECT: 0 is ter_org and 1 is id_leshoz.
                            ' Example: a row with id_leshoz "00" passes when codeLesn is "*",
                            ' while "07" against "*" stops the import.
                            cLesn = myReader(1).ToString
                            cSub = myReader(0).ToString
                            ' In the source file, "00" marks the whole subject. It becomes "*" so
                            ' it can equal the caller's codeLesn for the same case.
                            If cLesn = "00" Then cLesn = "*"
                            ' The loop leaves before any local table is touched, so a file for
                            ' another forestry changes nothing.
                            If cLesn <> codeLesn Then
                                mesAll = "ВНИМАНИЕ! " & vbNewLine &
                                        "Было загружено 0 договоров - база или пуста, или содержит данные по другой организации."
                                Exit Sub
                            End If

                        End While
                        ' Reached only when every row matched codeLesn.
                        myReader.Close()


                        DB24ОИП = ""
                        ' Example: codeSub "50" with codeLesn "*" leaves only WHERE Base.Ter_org=?
                        ' and one parameter; with codeLesn "07" both filters apply and two
                        ' parameters are added.
                        DB24ОИП = "SELECT Base.Ter_org, Base.id_leshoz  FROM  [Договора] AS Base  WHERE Base.Ter_org=?"
                        ' "*" means the whole subject, so no forestry filter is added.
                        If codeLesn <> "*" Then
                            DB24ОИП = DB24ОИП & " AND Base.id_leshoz=?"
                        End If

                        Using Adapter24ОИП As New OleDbDataAdapter(DB24ОИП, OleDbConnection24ОИП)
                            ' OleDb parameters are positional. They must be added in the same
                            ' order as the ? marks, subject first.
                            Adapter24ОИП.SelectCommand.Parameters.AddWithValue("?", If(codeSub, ""))
                            If codeLesn <> "*" Then
                                Adapter24ОИП.SelectCommand.Parameters.AddWithValue("?", If(codeLesn, ""))
                            End If
                            Dim Data24ОИП As New DataTable("Данные24ОИП_") 'имя можно ваще пробелами
                            ' Only the row count of the filled table is used afterwards; the rows
                            ' themselves are not copied from here.
                            Adapter24ОИП.Fill(Data24ОИП)
                            dtDataBase24.Tables.Add(Data24ОИП)
                            ' Stopping here keeps the local tables as they were, because the
                            ' deletes come after this check.
                            If Data24ОИП.Rows.Count = 0 Then
                                mesAll = "ВНИМАНИЕ! " & vbNewLine &
                                        "Было загружено 0 договоров - база или пуста, или содержит данные по другой организации."
                                Exit Sub
                            End If
                        End Using

                        OleDbConnection24ОИП.Close()
                    Finally
                    End Try

                End Using

                'протокол работы
                WriterTXT(Параметры.fileProtocol, "".PadLeft(90, "-"))
                ' The header is written before any deletion. The row counts are added by
                ' U_ЗаписатьПротокол only on success.
                WriterTXT(Параметры.fileProtocol, "ДАТА:" & "".PadLeft(11, " ") & Now.ToString("yyyy.MM.dd HH:mm"), True)
                WriterTXT(Параметры.fileProtocol, "ДЕЙСТВИЕ:" & "".PadLeft(7, " ") & "Импорт информации из 24 ОИП", True)
                ' The full path of the chosen file goes into the protocol header, so the protocol
                ' shows which source was imported.
                WriterTXT(Параметры.fileProtocol, "ФАЙЛ:" & "".PadLeft(11, " ") & open.FileName, True)
                '```````````````````````````````````````````````````````````````````````````````````````````````````````````````````````````````````
                all = 7 'кол.таб
                ' These are the seven tables that load counts. all is set to 7 here, and load
                ' reaches 7 only if every block below finishes.
                Dim listTab As New List(Of String) From {"Нарушения", "ОбъемыМероприятий",
                                                         "Прекращение", "Характеристика",
                                                         "ОбъемыЗаготовкиНеДревесины",
                                                         "Договоры", "РеестрЛесопользователей"}
                ' All deletes and inserts run one after another on this connection with no
                ' transaction. If an exception occurs, the tables keep whatever was already
                ' deleted or inserted, and load stays below all.
                Using OleDbConnection1 As New OleDbConnection(String.Format(strConnBD, strBD))
                    'удаляем в новой базе импорт. данные
                    Try
                        OleDbConnection1.Open()

                        Dim OleDbCommand1 As New OleDbCommand With {.Connection = OleDbConnection1}

                        ' The target tables are emptied first, so each import replaces the earlier
                        ' one rather than adding to it.
                        For ff = 0 To listTab.Count - 1
                            ' The statement is built by concatenation from the fixed list above;
                            ' DELETE * is Access SQL syntax.
                            OleDbCommand1.CommandText = "DELETE * FROM " & listTab(ff) & ";"
                            OleDbCommand1.ExecuteNonQuery()
                        Next

                        '                `````````````````````````````````````````   таб С-1
                        Dim comm2 As New OleDbCommand With {.Connection = OleDbConnection1}
                        ' Every row of the source register is copied. Trim removes surrounding
                        ' spaces from the winner's name before it is stored in Лесопользователь,
                        ' and the doubled quotes keep a path with an apostrophe valid inside the
                        ' IN literal.
                        comm2.CommandText = "INSERT INTO РеестрЛесопользователей (" &
                            " Id_LP, КодСубъектаРФ, КодЛесничества, Лесопользователь, ЮридическийАдрес, ФактическийАдрес, " & " ИНН, ОПФ_краткое, ОПФ_полное" &
                        " ) " &
                        " SELECT [Реестр лесопользователей].Id_LP, [Реестр лесопользователей].ter_org, [Реестр лесопользователей].id_leshoz, " & " Trim([Реестр лесопользователей].[Полное наименование победителя]), [Реестр лесопользователей].[Юридический  адрес], " & " [Реестр лесопользователей].[Полный почтовый адрес], [Реестр лесопользователей].ИНН, [Реестр лесопользователей].[ОПФ краткое], " & " [Реестр лесопользователей].[ОПФ полное] " & " FROM [Реестр лесопользователей] IN '" & open.FileName.Replace("'", "''") & "';"
                        comm2.ExecuteNonQuery()
                        '             `````````````````````````````````````````   таб С-2
                        load = load + 1

                        ' Source and target column lists must match one for one. The term code is
                        ' capped with IIf: Arenda 60 is stored as 49, and Arenda 30 stays 30.
                        ' НомерУчетнойЗаписиГЛР is always set to an empty string, and SqrAll is
                        ' rounded to 5 decimal places.
                        comm2.CommandText = "INSERT INTO Договоры ( КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора," &
                        " Id_LP, КодОснованияПредоставленияУчастка, КодВидПраваПользования, Местоположение, SqrAll, " & " КодСрокДействия, КадастровыйНомер, НомерУчетнойЗаписиГЛР, НомерГосРегистрации, ДатаГосРегистрации," &
                        " НаличиеПроектаОсвоения, СрокДействияПроекта, " & " РазработчикПроекта, ДатаВыдачиПоложительного, dt, Оператор, НомерАктаПП, ДатаАктаПП " &
                            ")" &
                        "  SELECT Договора.Ter_org, Договора.id_leshoz, Договора.[Номер договора], Договора.[Дата договора]," &
                        "Договора.Id_LP, Договора.[Основание пред участка], Договора.IDK, " &
                        " Договора.LCH, Round(Договора.SqrAll,5), " & " IIf(Договора.[Arenda]>49,49,Договора.[Arenda]) AS Выражение2," & " Договора.[кадастровый номер], '' AS Выражение1, Договора.[Номер регистрации], " & " Договора.[Дата регистрации], Договора.[Наличие проекта освоения], Договора.[Срок действия проекта]," & " Договора.[Разработчик проекта], " & " Договора.[Дата выдачи положительного], Договора.dt, Договора.[user], Договора.[Номер акта приема-передачи]," & " Договора.[Дата акта приема-передачи] " & " FROM Договора IN '" & open.FileName.Replace("'", "''") & "';"
                        comm2.ExecuteNonQuery()
                        load = load + 1
                        '`````````````````````````````````````````````````````````````   Нарушения
                        comm2.CommandText = "INSERT INTO Нарушения ( КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, КодВидыНарушений, ОбъемНарушения, " & " СуммаНачисленногоУщерба ) " & "SELECT Приложение6.Ter_org, Приложение6.id_leshoz, Приложение6.[Номер договора], Приложение6.[Дата договора], Приложение6.[Код строки], " & "  Round(Приложение6.[Объем нарушения],5), Round(Приложение6.[Сумма начисленного ущерба],5) " & " FROM Приложение6 IN '" & open.FileName.Replace("'", "''") & "' " & " WHERE (((Приложение6.[Код строки])='1500' Or (Приложение6.[Код строки])='0200' Or (Приложение6.[Код строки])='0500' " & " Or (Приложение6.[Код строки])='0600' Or (Приложение6.[Код строки])='2500'));"
                        ' Only five source line codes are copied: 1500, 0200, 0500, 0600 and 2500,
                        ' compared as text. Both amounts are rounded to 5 places. At this point
                        ' КодВидыНарушений still holds the source line code, which the following
                        ' UPDATE replaces.
                        comm2.ExecuteNonQuery()

                        ' Codes with no match in Сп_ВидыНарушений keep the raw source line code.
                        comm2.CommandText = "UPDATE Нарушения INNER JOIN Сп_ВидыНарушений ON Нарушения.КодВидыНарушений=Сп_ВидыНарушений.КодСтроки24ОИП " & " SET Нарушения.КодВидыНарушений = [Сп_ВидыНарушений].[КодВидыНарушений];"
                        comm2.ExecuteNonQuery()

                        ' Zeros become Null after rounding, so empty values are stored as Null
                        ' rather than 0.
                        comm2.CommandText = "UPDATE Нарушения SET Нарушения.ОбъемНарушения = Null WHERE (((Нарушения.ОбъемНарушения)=0));"
                        comm2.ExecuteNonQuery()
                        comm2.CommandText = "UPDATE Нарушения SET Нарушения.СуммаНачисленногоУщерба = Null WHERE (((Нарушения.СуммаНачисленногоУщерба)=0));"
                        comm2.ExecuteNonQuery()
                        '`````````````````````````````````````````````````   Объемы не древесных ресурсов
                        load = load + 1
                        ' Here Договора is joined to the auction-unit card, so ПлощадьУстан is the
                        ' contract's whole area. The filter compares text, not numbers: '13' and
                        ' '2' pass, '100' does not.
                        comm2.CommandText = " INSERT INTO ОбъемыЗаготовкиНеДревесины ( КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, " &
                            " КодВидИcпользованияЛесов, ПлощадьУстан, ПлощадьФакИспольз, ОбъёмУстанЕжегод, ФактЗаготовлено, ФактЗаготовленоДревесины" & " ) " & " SELECT [Карточка аукционной единицы].Ter_org, [Карточка аукционной единицы].id_leshoz, [Карточка аукционной единицы].[Номер договора], " & " [Карточка аукционной единицы].[Дата договора], [Карточка аукционной единицы].[Код строки], Round(Договора.SqrAll,5), " & " Round([Карточка аукционной единицы].ll1,5), Round([Карточка аукционной единицы].ll2,5), Round([Карточка аукционной единицы].ll4,5), " & " Round([Карточка аукционной единицы].ll5,5) " & " FROM Договора INNER JOIN [Карточка аукционной единицы] ON (Договора.Ter_org=[Карточка аукционной единицы].Ter_org) " & " AND (Договора.id_leshoz=[Карточка аукционной единицы].id_leshoz) " & " AND (Договора.[Номер договора]=[Карточка аукционной единицы].[Номер договора]) AND (Договора.[Дата договора] " & " =[Карточка аукционной единицы].[Дата договора]) IN '" & open.FileName.Replace("'", "''") & "' WHERE ((([Карточка аукционной единицы].[Код строки])>'12'));"
                        ' Both Договора and the card are read from the source file, because IN
                        ' applies to the whole FROM clause. A card row with no contract matching
                        ' on all four key columns is dropped by the inner join. ll1, ll2, ll4 and
                        ' ll5 fill the actual-area, yearly-volume, harvested and harvested-wood
                        ' columns, each rounded to 5 places.
                        comm2.ExecuteNonQuery()

                        ' Codes with no match in Сп_ВидИcпользованияЛесов keep the raw source line
                        ' code.
                        comm2.CommandText = "UPDATE ОбъемыЗаготовкиНеДревесины INNER JOIN Сп_ВидИcпользованияЛесов ON ОбъемыЗаготовкиНеДревесины.КодВидИcпользованияЛесов = " &
                                            " Сп_ВидИcпользованияЛесов.КодСтроки24ОИП " & " SET ОбъемыЗаготовкиНеДревесины.КодВидИcпользованияЛесов = Сп_ВидИcпользованияЛесов.КодВидИcпользованияЛесов;"
                        ' The mapping runs before the zero-to-Null updates, which do not depend on
                        ' the code.
                        comm2.ExecuteNonQuery()

                        ' ПлощадьУстан is not nulled like the other columns. U_ВидыИспользования
                        ' selects on ПлощадьУстан<>0.
                        comm2.CommandText = "UPDATE ОбъемыЗаготовкиНеДревесины SET ОбъемыЗаготовкиНеДревесины.ПлощадьФакИспольз = Null WHERE (((ОбъемыЗаготовкиНеДревесины.ПлощадьФакИспольз)=0));"
                        comm2.ExecuteNonQuery()
                        comm2.CommandText = "UPDATE ОбъемыЗаготовкиНеДревесины SET ОбъемыЗаготовкиНеДревесины.ОбъёмУстанЕжегод = Null WHERE (((ОбъемыЗаготовкиНеДревесины.ОбъёмУстанЕжегод)=0));"
                        comm2.ExecuteNonQuery()
                        comm2.CommandText = "UPDATE ОбъемыЗаготовкиНеДревесины SET ОбъемыЗаготовкиНеДревесины.ФактЗаготовлено = Null WHERE (((ОбъемыЗаготовкиНеДревесины.ФактЗаготовлено)=0));"
                        comm2.ExecuteNonQuery()
                        comm2.CommandText = "UPDATE ОбъемыЗаготовкиНеДревесины SET ОбъемыЗаготовкиНеДревесины.ФактЗаготовленоДревесины = Null WHERE (((ОбъемыЗаготовкиНеДревесины.ФактЗаготовленоДревесины)=0));"
                        comm2.ExecuteNonQuery()

                        '                '````````````````````````````````````````$$$$    таб Б
                        load = load + 1
                        'трудоемкости в п = мероприятиям б51110+б51120
                        comm2.CommandText = " INSERT INTO ОбъемыМероприятий ( КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, КодВидыМероприятий, " & " ОбъёмУстанЕжегод, ФактВыполнение, СуммаРасходов ) " & " SELECT Приложение5.Ter_org, Приложение5.id_leshoz, Приложение5.[Номер договора], Приложение5.[Дата договора], " & " 'б' & [Приложение5]![Код строки] AS Выражение1, Round(Приложение5.[Среднегодовой объем],5), Round(Приложение5.Факт,5), Round(Приложение5.[Сумма расходов],5) " & " FROM Приложение5 IN '" & open.FileName.Replace("'", "''") & "' " & " WHERE (((Приложение5.[Код строки])='11000' Or (Приложение5.[Код строки])='12000' Or (Приложение5.[Код строки])='13000' " & " Or (Приложение5.[Код строки])='23000' Or (Приложение5.[Код строки])='26000' Or (Приложение5.[Код строки])='28000' " & " Or (Приложение5.[Код строки])='28122' Or (Приложение5.[Код строки])='33310' Or (Приложение5.[Код строки])='33320' " & " Or (Приложение5.[Код строки])='27000' Or (Приложение5.[Код строки])='64000' Or (Приложение5.[Код строки])='64010' " & " Or (Приложение5.[Код строки])='62000' Or (Приложение5.[Код строки])='63000' Or (Приложение5.[Код строки])='67000' " & " Or (Приложение5.[Код строки])='67020' Or (Приложение5.[Код строки])='67040' Or (Приложение5.[Код строки])='51000' " & " Or (Приложение5.[Код строки])='51100' Or (Приложение5.[Код строки])='51130' Or (Приложение5.[Код строки])='51300' " & " Or (Приложение5.[Код строки])='51200' Or (Приложение5.[Код строки])='53100' Or (Приложение5.[Код строки])='53000' " & " Or (Приложение5.[Код строки])='54000' Or (Приложение5.[Код строки])='54110' Or (Приложение5.[Код строки])='53200' " & " Or (Приложение5.[Код строки])='59010' Or (Приложение5.[Код строки])='59020' Or (Приложение5.[Код строки])='59110' " & " Or (Приложение5.[Код строки])='59120' Or (Приложение5.[Код строки])='59210' Or (Приложение5.[Код строки])='59220' " & " Or (Приложение5.[Код строки])='59310' Or (Приложение5.[Код строки])='59320' Or (Приложение5.[Код строки])='59710' " & " Or (Приложение5.[Код строки])='59720' Or (Приложение5.[Код строки])='59410' Or (Приложение5.[Код строки])='59420' " & " Or (Приложение5.[Код строки])='59610' Or (Приложение5.[Код строки])='59620' Or (Приложение5.[Код строки])='59510' " & " Or (Приложение5.[Код строки])='59520' Or (Приложение5.[Код строки])='59810' Or (Приложение5.[Код строки])='70000' " & " Or (Приложение5.[Код строки])='71000' Or (Приложение5.[Код строки])='72000' Or (Приложение5.[Код строки])='51110' " & " Or (Приложение5.[Код строки])='51120'));"
                        ' Each selected source line code is stored with a 'б' prefix, so '11000'
                        ' becomes 'б11000'. The next UPDATE matches this prefixed text against
                        ' Сп_ВидыМероприятий.КодСтроки24ОИП. Source lines not named in the WHERE
                        ' list are not imported.
                        comm2.ExecuteNonQuery()

                        ' Codes with no match in Сп_ВидыМероприятий keep their 'б' form.
                        comm2.CommandText = "UPDATE ОбъемыМероприятий INNER JOIN Сп_ВидыМероприятий ON ОбъемыМероприятий.КодВидыМероприятий=Сп_ВидыМероприятий.КодСтроки24ОИП " & " SET ОбъемыМероприятий.КодВидыМероприятий = [Сп_ВидыМероприятий].[КодВидыМероприятий];"
                        comm2.ExecuteNonQuery()

                        ' Rows still coded 'б51110' or 'б51120' are the ones the dictionary left
                        ' unmapped. They are summed per contract into one '36110' row, so this
                        ' must run after the mapping at 176 and before the delete at 181. Example:
                        ' 'б51110' with Факт 4 and 'б51120' with Факт 6 give one '36110' row with
                        ' ФактВыполнение 10.
                        comm2.CommandText = " INSERT INTO ОбъемыМероприятий ( КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, КодВидыМероприятий, " & " ОбъёмУстанЕжегод, ФактВыполнение, СуммаРасходов ) " & " SELECT ОбъемыМероприятий.КодСубъектаРФ, ОбъемыМероприятий.КодЛесничества, ОбъемыМероприятий.НомерДоговора, " & " ОбъемыМероприятий.ДатаДоговора, '36110' AS Выражение1, Sum(ОбъемыМероприятий.ОбъёмУстанЕжегод) AS [Sum-ОбъёмУстанЕжегод], " & " Sum(ОбъемыМероприятий.ФактВыполнение) AS [Sum-ФактВыполнение], Sum(ОбъемыМероприятий.СуммаРасходов) AS [Sum-СуммаРасходов] " & " FROM ОбъемыМероприятий " & " WHERE (((ОбъемыМероприятий.КодВидыМероприятий)='б51110' Or (ОбъемыМероприятий.КодВидыМероприятий)='б51120')) " & " GROUP BY ОбъемыМероприятий.КодСубъектаРФ, ОбъемыМероприятий.КодЛесничества, ОбъемыМероприятий.НомерДоговора, " & " ОбъемыМероприятий.ДатаДоговора, '36110';"
                        comm2.ExecuteNonQuery()
                        ' Removes the source rows just summed into '36110', so each contract keeps
                        ' only the combined row.
                        comm2.CommandText = " DELETE ОбъемыМероприятий.КодВидыМероприятий, * " & " FROM(ОбъемыМероприятий) " & " WHERE (((ОбъемыМероприятий.КодВидыМероприятий)='б51110' Or (ОбъемыМероприятий.КодВидыМероприятий)='б51120'));"
                        comm2.ExecuteNonQuery()
                        ' Zeros are nulled only now, after the '36110' sums, so a sum of zero also
                        ' becomes Null. Sum skips Null inputs, and a group whose inputs are all
                        ' Null sums to Null.
                        comm2.CommandText = "UPDATE ОбъемыМероприятий SET ОбъемыМероприятий.ОбъёмУстанЕжегод = Null WHERE (((ОбъемыМероприятий.ОбъёмУстанЕжегод)=0));"
                        comm2.ExecuteNonQuery()
                        comm2.CommandText = "UPDATE ОбъемыМероприятий SET ОбъемыМероприятий.ФактВыполнение = Null WHERE (((ОбъемыМероприятий.ФактВыполнение)=0));"
                        comm2.ExecuteNonQuery()
                        comm2.CommandText = "UPDATE ОбъемыМероприятий SET ОбъемыМероприятий.СуммаРасходов = Null WHERE (((ОбъемыМероприятий.СуммаРасходов)=0));"
                        comm2.ExecuteNonQuery()

                        '        ````````````````××××××××××××××××××××      таб Прекращение
                        load = load + 1
                        ' Each entry is a date column of the source Договора. It is placed both in
                        ' the select list and in the WHERE clause of the insert below.
                        Dim slovStr As List(Of String) = New List(Of String) From {"Договора.[отказ от права пользования]",
                                      "Договора.[истечение срока пользования]",
                                      "Договора.[прекращение деятельности]"}
                        ' Reason codes stored in КодОснованияПрекращения; the order must match
                        ' slovStr.
                        Dim slovKod As List(Of String) = New List(Of String) From {"100", "200", "300"}


                        ' slovStr and slovKod are parallel: term-end date column i goes with
                        ' reason code i. A contract with several dates set gets one row per date,
                        ' and only dates with a year up to Параметры.codeYear are kept.
                        For ik = 0 To 2
                            comm2.CommandText = "INSERT INTO Прекращение ( КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора," &
                                " КодОснованияПрекращения, ДатаПрекращения )" &
                                " SELECT Договора.Ter_org, Договора.id_leshoz, Договора.[Номер договора], Договора.[Дата договора], " & " '" & slovKod(ik) & "' AS Выражение1, " &
                                slovStr(ik) & " FROM Договора IN '" & open.FileName.Replace("'", "''") & "' " &
                                " WHERE ((Not (" & slovStr(ik) & ") Is Null)) AND Year(" & slovStr(ik) & ") <= " & Параметры.codeYear
                            ' Example with codeYear 2023: a contract with отказ dated in 2022 and
                            ' истечение dated in 2025 gets one row with code '100' and none with
                            ' '200'. Параметры.codeYear is joined straight into the SQL text, so
                            ' it has to render as a plain number.
                            comm2.ExecuteNonQuery()
                        Next

                        'таб В6, 1
                        load = load + 1
                        ' list_Mnogo and list_Znach are parallel lists of nine: characteristic
                        ' code i takes its value from column i.
                        Dim list_Mnogo As List(Of String) = New List(Of String) From {
                        "1100", "1210", "1211", "1220", "1221", "1310", "1320", "1330", "1340"}
                        Dim list_Znach As List(Of String) = New List(Of String) From {"Договора.SqrAll", "Договора.v5",
                                      "Договора.ЛЗ_3", " Договора.ЛЗ_5",
                                      "Договора.ЛЗ_4", "Договора.НЛЗ_7",
                                      "Договора.НЛЗ_8", "Договора.НЛЗ_9",
                                      "Договора.НЛЗ_10"}
                        ' ROUND keeps 5 decimals, but the WHERE tests the unrounded column. Null
                        ' and zero values are left out, while a tiny value such as 0.000001 passes
                        ' and rounds to 0; the zero-to-Null update below then turns that row's
                        ' value into Null.
                        For ik = 0 To list_Mnogo.Count - 1
                            comm2.CommandText = " INSERT INTO Характеристика ( КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, КодХарактеристики, Значение )" &
                            " SELECT Договора.Ter_org, Договора.id_leshoz, Договора.[Номер договора], Договора.[Дата договора], '" & list_Mnogo(ik) & "' AS Выражение1, " &
                            " ROUND(" & list_Znach(ik) & ",5)" &
                            " FROM Договора IN '" & open.FileName.Replace("'", "''") & "'" &
                            " WHERE  (((" & list_Znach(ik) & ")<>0));"
                            comm2.ExecuteNonQuery()
                        Next


                        'таб В6, 2
                        Dim list_Mnogo2 As List(Of String) = New List(Of String) From {"2110", "2120", "2130", "2140", "2210", "2220", "2230", "2240"}
                        ' These names contain spaces, so they are bracketed in the SQL.
                        ' list_Mnogo2 and list_Znach2 must stay the same length and order.
                        Dim list_Znach2 As List(Of String) = New List(Of String) From {"Молодняки площадь", "Средневозрастные площадь",
                                      "Приспевающие площадь", "Спелые площадь",
                                      "Молодняки запас", "Средневозрастные запас",
                                      "Приспевающие запас", "Спелые запас"}
                        ' All plantation rows of a contract are summed per contract and per code.
                        ' HAVING drops contracts whose sum is zero, tested before rounding.
                        For ik = 0 To list_Mnogo2.Count - 1
                            comm2.CommandText = " INSERT INTO Характеристика ( КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, КодХарактеристики, Значение )" &
                                " SELECT [Насаждений лесного участка].Ter_org, [Насаждений лесного участка].id_leshoz, [Насаждений лесного участка].[Номер договора], " & " [Насаждений лесного участка].[Дата договора], '" & list_Mnogo2(ik) & "' AS Выражение1, " & " ROUND(Sum([Насаждений лесного участка].[" & list_Znach2(ik) & "]),5) AS [Sum-" & list_Znach2(ik) & "] " & " FROM [Насаждений лесного участка] IN '" & open.FileName.Replace("'", "''") & "' " & " GROUP BY [Насаждений лесного участка].Ter_org, [Насаждений лесного участка].id_leshoz, [Насаждений лесного участка].[Номер договора], " & " [Насаждений лесного участка].[Дата договора] HAVING (((Sum([Насаждений лесного участка].[" & list_Znach2(ik) & "]))<>0));"
                            comm2.ExecuteNonQuery()
                        Next

                        ' Nulls left here are skipped by the Sum in the totals below.
                        comm2.CommandText = "UPDATE Характеристика SET Характеристика.Значение = Null WHERE (((Характеристика.Значение)=0));"
                        ' This update must come before the ratio inserts further down, because it
                        ' leaves no zero in the 2120 to 2140 area rows used there as divisors.
                        comm2.ExecuteNonQuery()

                        '                ``````````````````````````````************************************** 1200, 1300, 2100, 2200
                        comm2.CommandText = "INSERT INTO Характеристика ( КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, КодХарактеристики, Значение )" & " SELECT Характеристика.КодСубъектаРФ, Характеристика.КодЛесничества, Характеристика.НомерДоговора, Характеристика.ДатаДоговора, " & " '1200' AS Выражение2, Sum(Round([Значение],5)) AS Выражение1 " & " FROM(Характеристика) " & " WHERE(((Характеристика.КодХарактеристики) = '1210' Or (Характеристика.КодХарактеристики) = '1220')) GROUP BY Характеристика.КодСубъектаРФ, Характеристика.КодЛесничества, Характеристика.НомерДоговора, Характеристика.ДатаДоговора;"
                        ' 1200 adds only 1210 and 1220; 1211 and 1221 are not part of this total.
                        ' Example: 1210 = 3.5 and 1220 = 1.25 give 1200 = 4.75. A contract with
                        ' neither code gets no 1200 row. These totals read rows inserted above, so
                        ' they must follow both loops.
                        comm2.ExecuteNonQuery()

                        ' 1300 is the sum of 1310 to 1340 for each contract.
                        comm2.CommandText = "INSERT INTO Характеристика ( КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, КодХарактеристики, Значение )" & " SELECT Характеристика.КодСубъектаРФ, Характеристика.КодЛесничества, Характеристика.НомерДоговора, Характеристика.ДатаДоговора, " & " '1300' AS Выражение2, Sum(Round([Значение],5)) AS Выражение1 " & " FROM(Характеристика) " & " WHERE(((Характеристика.КодХарактеристики) = '1310' Or (Характеристика.КодХарактеристики) = '1320' " & " Or (Характеристика.КодХарактеристики) = '1330' Or (Характеристика.КодХарактеристики) = '1340')) GROUP BY Характеристика.КодСубъектаРФ, Характеристика.КодЛесничества, Характеристика.НомерДоговора, Характеристика.ДатаДоговора;"
                        comm2.ExecuteNonQuery()

                        ' 2100 is the sum of the four area codes 2110 to 2140.
                        comm2.CommandText = "INSERT INTO Характеристика ( КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, КодХарактеристики, Значение )" & " SELECT Характеристика.КодСубъектаРФ, Характеристика.КодЛесничества, Характеристика.НомерДоговора, Характеристика.ДатаДоговора, " & " '2100' AS Выражение2, Sum(Round([Значение],5)) AS Выражение1 " & " FROM(Характеристика) " & " WHERE(((Характеристика.КодХарактеристики) = '2110' Or (Характеристика.КодХарактеристики) = '2120' " & " Or (Характеристика.КодХарактеристики) = '2130' Or (Характеристика.КодХарактеристики) = '2140')) GROUP BY Характеристика.КодСубъектаРФ, Характеристика.КодЛесничества, Характеристика.НомерДоговора, Характеристика.ДатаДоговора;"
                        comm2.ExecuteNonQuery()

                        ' 2200 is the sum of the four stock codes 2210 to 2240.
                        comm2.CommandText = "INSERT INTO Характеристика ( КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, КодХарактеристики, Значение )" & " SELECT Характеристика.КодСубъектаРФ, Характеристика.КодЛесничества, Характеристика.НомерДоговора, Характеристика.ДатаДоговора, " & " '2200' AS Выражение2, Sum(Round([Значение],5)) AS Выражение1 " & " FROM(Характеристика) " & " WHERE(((Характеристика.КодХарактеристики) = '2210' Or (Характеристика.КодХарактеристики) = '2220' " & " Or (Характеристика.КодХарактеристики) = '2230' Or (Характеристика.КодХарактеристики) = '2240')) GROUP BY Характеристика.КодСубъектаРФ, Характеристика.КодЛесничества, Характеристика.НомерДоговора, Характеристика.ДатаДоговора;"
                        comm2.ExecuteNonQuery()

                        '   *************************************************************************************************************Запасы спелых
                        comm2.CommandText = "INSERT INTO Характеристика ( КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, Значение, КодХарактеристики ) " & " SELECT Характеристика.КодСубъектаРФ, Характеристика.КодЛесничества, Характеристика.НомерДоговора, Характеристика.ДатаДоговора, " & " Round([Характеристика_1.Значение]*1000/[Характеристика.Значение],1) AS Выражение1, '3100' AS Выражение2 " & " FROM Характеристика INNER JOIN Характеристика AS Характеристика_1 ON (Характеристика.ДатаДоговора=Характеристика_1.ДатаДоговора) " & "AND (Характеристика.НомерДоговора=Характеристика_1.НомерДоговора) AND (Характеристика.КодЛесничества=Характеристика_1.КодЛесничества) " & "AND (Характеристика.КодСубъектаРФ=Характеристика_1.КодСубъектаРФ) " & " WHERE (((Характеристика.КодХарактеристики)='2120') AND ((Характеристика_1.КодХарактеристики)='2220'));"
                        ' The self-join pairs a contract's area row 2120 with its stock row 2220
                        ' and stores stock × 1000 / area, rounded to one decimal, as 3100.
                        ' Example: area 2.5 and stock 400 give 400 × 1000 / 2.5 = 160000. A
                        ' contract missing either row gets no 3100 row, and a Null on either side
                        ' gives a Null value.
                        comm2.ExecuteNonQuery()

                        '   ``````````````````````````````````````````````````````````````````````````````````````````````````````````````````````````````````````````````````````````````````````
                        comm2.CommandText = "INSERT INTO Характеристика ( КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, Значение, КодХарактеристики ) " & " SELECT Характеристика.КодСубъектаРФ, Характеристика.КодЛесничества, Характеристика.НомерДоговора, Характеристика.ДатаДоговора, " & " Round([Характеристика_1.Значение]*1000/[Характеристика.Значение],1) AS Выражение1, '3200' AS Выражение2 " & " FROM Характеристика INNER JOIN Характеристика AS Характеристика_1 ON (Характеристика.ДатаДоговора=Характеристика_1.ДатаДоговора) " & "AND (Характеристика.НомерДоговора=Характеристика_1.НомерДоговора) AND (Характеристика.КодЛесничества=Характеристика_1.КодЛесничества) " & "AND (Характеристика.КодСубъектаРФ=Характеристика_1.КодСубъектаРФ) " & " WHERE (((Характеристика.КодХарактеристики)='2130') AND ((Характеристика_1.КодХарактеристики)='2230'));"
                        ' The same pairing for area 2130 and stock 2230, stored as 3200.
                        comm2.ExecuteNonQuery()

                        comm2.CommandText = "INSERT INTO Характеристика ( КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, Значение, КодХарактеристики ) " & " SELECT Характеристика.КодСубъектаРФ, Характеристика.КодЛесничества, Характеристика.НомерДоговора, Характеристика.ДатаДоговора, " & " Round([Характеристика_1.Значение]*1000/[Характеристика.Значение],1) AS Выражение1, '3300' AS Выражение2 " & " FROM Характеристика INNER JOIN Характеристика AS Характеристика_1 ON (Характеристика.ДатаДоговора=Характеристика_1.ДатаДоговора) " & "AND (Характеристика.НомерДоговора=Характеристика_1.НомерДоговора) AND (Характеристика.КодЛесничества=Характеристика_1.КодЛесничества) " & "AND (Характеристика.КодСубъектаРФ=Характеристика_1.КодСубъектаРФ) " & " WHERE (((Характеристика.КодХарактеристики)='2140') AND ((Характеристика_1.КодХарактеристики)='2240'));"
                        ' The same pairing for area 2140 and stock 2240, stored as 3300.
                        comm2.ExecuteNonQuery()

                        ' Reached only when every statement in this block succeeded, which makes
                        ' load equal all.
                        load = load + 1

                    Catch mmm As Exception
                        ' The error is handled here and not passed up. The code after this Using
                        ' still runs, and the Finally sees load below all, which selects the
                        ' message that not all contracts were loaded.
                        MsgBox(mmm.Message)
                    Finally
                    End Try
                End Using

                ' This runs even after a failed block. It reads Договоры and
                ' ОбъемыЗаготовкиНеДревесины as they were left.
                U_ВидыИспользования()

            Else
                ' all and load both stay 0, so the Finally shows this text as the closing message.
                mesAll = "Импорт базы 24 ОИП отменен"
            End If
        Catch ex As Exception
            ' Reached for errors outside the inner import block, such as a failure while opening
            ' the source file or writing the protocol header. This message appears before the one
            ' from the Finally.
            MsgBox("Ошибка Взять базы ОИП24: " & vbNewLine & ex.Message, MsgBoxStyle.Exclamation, "Oшибка")
        Finally
            ' all is 0 until the protocol header is written and 7 from then on. An early exit
            ' therefore leaves both at 0, and a failure inside the import leaves load between 0
            ' and 6 against 7.
            If all <> load Then
                MsgBox("Импорт завершен." & vbCr &
                            vbCr & "ВНИМАНИЕ! " &
                            vbCr & "Были загружены НЕ все договоры. " &
                            vbCr & "Подробности смотрите в ПротоколеЗагрузки.txt" _
                         , MsgBoxStyle.Information, "Импорт")
            Else
                ' When mesAll is set it holds the cancel or rejection text; otherwise the
                ' completion text is shown.
                MsgBox(IIf(mesAll.Length > 0, mesAll, "Импорт завершен. Сформирован протокол загрузки."), MsgBoxStyle.Information, "Импорт")
            End If
            ' The row-count part of the protocol is written only when no cancel or rejection
            ' message was set.
            If mesAll.Length = 0 Then
                U_ЗаписатьПротокол()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when all five table names are present. A table name appears once in the
    ''' schema list, so k reaches listTab.Count only then. Any error shows a message and returns
    ''' False.
    ''' </summary>
    Public Function ПроверкаНа24ОИП(nameBD As String) As Boolean
        'проверка наличия необходимых таблиц
        Try


            ' The names must match TABLE_NAME exactly, including spaces and case, because the test
            ' below uses ordinary string equality.
            Dim listTab As New List(Of String) From {"АИС ГЛР", "Карточка аукционной единицы", "Вид права",
                                                     "Договора", "Реестр лесопользователей"}
            Dim k As Integer = 0
            ' The chosen file is opened the same way as in the import, from strConnBD with the
            ' file path.
            Using oleDBConnection As New OleDb.OleDbConnection(String.Format(strConnBD, nameBD))
                oleDBConnection.Open()

                Dim oleDbCommand As New OleDbCommand With {
                    .Connection = oleDBConnection
                }

                ' The restriction "TABLE" lists only user tables, leaving out system tables and
                ' queries.
                Dim tbl As DataTable = oleDBConnection.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables,
                    New Object() {Nothing, Nothing, Nothing, "TABLE"})

                ' Each schema row is compared with each required name, and k counts the matches.
                For ik = 0 To tbl.Rows.Count - 1
                    For ix = 0 To listTab.Count - 1
                        If tbl.Rows(ik)("TABLE_NAME").ToString = listTab(ix) Then
                            k += 1
                        End If
                    Next
                Next

                Return k = listTab.Count
            End Using

        Catch ex As Exception
            ' Err.Description holds the message of the exception just caught. The caller then
            ' treats the file as not a 24 ОИП base.
            MsgBox(Err.Description)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes one protocol line with the row count of each imported local table.
    ''' </summary>
    Public Sub U_ЗаписатьПротокол()
        Try

            ' The same seven tables the import fills, in the order their counts appear in the
            ' protocol.
            Dim listTab As New List(Of String) From {"Договоры", "Нарушения",
                                                     "ОбъемыЗаготовкиНеДревесины", "ОбъемыМероприятий", "РеестрЛесопользователей",
                                                     "Прекращение", "Характеристика"}

            Dim DB24ОИП As String = ""
            DB24ОИП = "SELECT Count(*) FROM "

            ' Counts are read from the local database strBD after the import and
            ' U_ВидыИспользования have run.
            Using oleDBConnection As New OleDb.OleDbConnection(String.Format(strConnBD, strBD))
                Dim zapros As String
                Dim strReturn As String = ""
                oleDBConnection.Open()

                Dim oleDbCommand As OleDbCommand
                For ik = 0 To listTab.Count - 1
                    zapros = DB24ОИП & listTab(ik) & ";"
                    ' Count(*) always returns one row, so strReturn holds this table's count.
                    oleDbCommand = New OleDbCommand(zapros, oleDBConnection)
                    Dim oleDbReader As OleDbDataReader = oleDbCommand.ExecuteReader()
                    If oleDbReader.HasRows Then
                        oleDbReader.Read()
                        strReturn = oleDbReader(0).ToString
                    End If
                    oleDbReader.Close()
                    ' Example: 12 rows in Договоры write "Импортировано:" and 11 spaces, then "12
                    ' строк в таблицу Договоры".
                    WriterTXT(Параметры.fileProtocol,
                              "Импортировано:" & "".PadLeft(11, " ") & strReturn & " строк в таблицу " & listTab(ik), True)
                Next

                oleDBConnection.Close()

            End Using

        Catch ex As Exception
            ' Any failure ends the loop, so counts for the remaining tables are not written.
            MsgBox("Ошибка записи в протокол: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills Договоры.ПереченьВидовИспользования by joining the usage-type names of each contract
    ''' through the temporary tables ДоговорыВрем and ДоговорыВремВИ.
    ''' </summary>
    Public Sub U_ВидыИспользования()
        ' Both work tables are emptied before use and again in the Finally.
        Dim listTab As New List(Of String) From {"ДоговорыВрем", "ДоговорыВремВИ"}
        ' listKod_ and listName_ are parallel: the code at index i is written to column
        ' Текст(i+2).
        Dim listKod_ As New List(Of String) From {"02000", "03000", "04000", "05000",
                         "06000", "07000", "08000", "09000",
                         "10000", "11000", "12000", "13000",
                         "14000", "15000", "16000", "17000", "18000"}
        Dim listName_ As New List(Of String) From {"Текст2", "Текст3", "Текст4", "Текст5",
                         "Текст6", "Текст7", "Текст8", "Текст9",
                         "Текст10", "Текст11", "Текст12", "Текст13",
                         "Текст14", "Текст15", "Текст16", "Текст17", "Текст18"}
        Using oleDBConnection As New OleDb.OleDbConnection(String.Format(strConnBD, strBD))
            Try
                oleDBConnection.Open()

                Dim oleDbCommand As New OleDbCommand With {
                .Connection = oleDBConnection
            }
                ' Starting from empty work tables keeps rows from an earlier run out of the joins
                ' below.
                For ik = 0 To listTab.Count - 1
                    oleDbCommand.CommandText = "DELETE * FROM " & listTab(ik) & ";"
                    oleDbCommand.ExecuteNonQuery()
                Next
                ' ДоговорыВрем gets one row per contract in Договоры, with only the four key
                ' columns filled. These rows are the targets of the per-code updates and of the
                ' final join back to Договоры.
                oleDbCommand.CommandText = "INSERT INTO ДоговорыВрем ( КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора ) SELECT Договоры.КодСубъектаРФ, Договоры.КодЛесничества, Договоры.НомерДоговора, Договоры.ДатаДоговора FROM Договоры;"
                oleDbCommand.ExecuteNonQuery()

                ' One pass per code, in list order; each pass fills only column listName_(ik) of
                ' ДоговорыВрем.
                For ik = 0 To listKod_.Count - 1
                    ' Only rows with a nonzero ПлощадьУстан contribute. The LEFT JOIN leaves Текст
                    ' Null when the code has no name in Сп_ВидИcпользованияЛесовЧ1.
                    oleDbCommand.CommandText = "INSERT INTO ДоговорыВремВИ ( КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, КодВидИcпользованияЛесов, Текст ) SELECT ОбъемыЗаготовкиНеДревесины.КодСубъектаРФ, ОбъемыЗаготовкиНеДревесины.КодЛесничества, ОбъемыЗаготовкиНеДревесины.НомерДоговора, ОбъемыЗаготовкиНеДревесины.ДатаДоговора, ОбъемыЗаготовкиНеДревесины.КодВидИcпользованияЛесов, Сп_ВидИcпользованияЛесовЧ1.Наименование " & " FROM ОбъемыЗаготовкиНеДревесины LEFT JOIN Сп_ВидИcпользованияЛесовЧ1 ON ОбъемыЗаготовкиНеДревесины.КодВидИcпользованияЛесов = Сп_ВидИcпользованияЛесовЧ1.КодВидИcпользованияЛесов " & " WHERE (((ОбъемыЗаготовкиНеДревесины.КодВидИcпользованияЛесов)='" & listKod_(ik) & "') AND ((ОбъемыЗаготовкиНеДревесины.ПлощадьУстан)<>0));"
                    ' The code is compared as text. Because the import's mapping step has already
                    ' run, these are the mapped local codes, not source line codes.
                    oleDbCommand.ExecuteNonQuery()

                    ' Rows are matched on all four key columns. Contracts with no row for this
                    ' code are not touched, so their column stays as it was.
                    oleDbCommand.CommandText = "UPDATE ДоговорыВрем INNER JOIN ДоговорыВремВИ ON (ДоговорыВрем.КодСубъектаРФ = ДоговорыВремВИ.КодСубъектаРФ) AND (ДоговорыВрем.КодЛесничества = ДоговорыВремВИ.КодЛесничества) AND (ДоговорыВрем.НомерДоговора = ДоговорыВремВИ.НомерДоговора) AND (ДоговорыВрем.ДатаДоговора = ДоговорыВремВИ.ДатаДоговора) " & " SET ДоговорыВрем." & listName_(ik) & " = ДоговорыВремВИ.Текст;"
                    oleDbCommand.ExecuteNonQuery()

                    ' ДоговорыВремВИ is emptied after each code, so the next UPDATE sees only that
                    ' code's rows.
                    oleDbCommand.CommandText = "DELETE * FROM ДоговорыВремВИ;"
                    oleDbCommand.ExecuteNonQuery()
                Next

                ' In Access, & treats Null as an empty string, so unfilled Текст columns,
                ' including Текст1, add nothing to the list.
                oleDbCommand.CommandText = "UPDATE Договоры Inner Join ДоговорыВрем on (ДоговорыВрем.КодСубъектаРФ = Договоры.КодСубъектаРФ) AND (ДоговорыВрем.КодЛесничества = Договоры.КодЛесничества) AND (ДоговорыВрем.НомерДоговора = Договоры.НомерДоговора) AND (ДоговорыВрем.ДатаДоговора = Договоры.ДатаДоговора) " &
                        " SET Договоры.ПереченьВидовИспользования =  [Текст1] & [Текст2] & [Текст3] & [Текст4] & [Текст5] & [Текст6] & [Текст7] " & " & [Текст8] & [Текст9] & [Текст10] & [Текст11] & [Текст12] & [Текст13] & [Текст14] & [Текст15] & [Текст16] & [Текст17] & [Текст18];"
                ' Example: a contract whose 03000 row is named A and whose 05000 row is named B
                ' gets A followed directly by B, because no separator is added between the
                ' columns.
                oleDbCommand.ExecuteNonQuery()

            Catch ex As Exception
                ' After this message the Finally still runs and clears the work tables.
                MsgBox("Ошибка : " & vbNewLine & ex.Message, MsgBoxStyle.Exclamation, "Oшибка")
            Finally
                ' The temporary tables are cleared even after an error, so no rows remain for the
                ' next run.
                Dim comm2 As New OleDbCommand With {.Connection = oleDBConnection}
                ' If Open failed the state is not Open and no cleanup is tried. After an error in
                ' a later statement the connection is still open, so the work tables are emptied.
                If oleDBConnection.State = System.Data.ConnectionState.Open Then
                    For ik = 0 To listTab.Count - 1
                        comm2.CommandText = "DELETE * FROM " & listTab(ik) & ";"
                        comm2.ExecuteNonQuery()
                    Next
                End If
            End Try

        End Using

    End Sub

End Module
