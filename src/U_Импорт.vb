' Imports forestry-use data from database files in the Загрузка folder beside the executable into
' the working database named by Параметры.strBD; it can also wipe that database or gunzip a file.
' Импорт walks each .dat or .mdb file and vets it with ПроверкаНа6ОИП, which returns an error text
' and hands back the file's forestry code and version through ByRef arguments. For each accepted
' file it rebuilds the user registry through staging tables, then copies eight contract-keyed
' tables in a fixed order, Договоры first. Source tables are read with Access SQL "IN 'path'"
' clauses over one OleDb connection to the working database. Progress goes to two form bars,
' results to the protocol file through WriterTXT, and a summary to message boxes.
Imports ADODB
Imports System.IO
Imports System.IO.Compression


Module U_Импорт

    'Функция очищает таблицы базы
    Public Sub ОчиститьБазу()
        Dim s As String
        ' Deletes every row of these ten tables in list order, with no filter. The tables joined
        ' to contracts by subject, forestry, number and date go before Договоры, and
        ' РеестрЛесопользователей goes last.
        Dim arrDelTable As New List(Of String) From {"с_Вход", "АренднаяПлата", "Нарушения", "ОбъемыЗаготовкиДревесины", "ОбъемыЗаготовкиНеДревесины", "ОбъемыМероприятий", "Прекращение", "Характеристика", "Договоры", "РеестрЛесопользователей"}

        ' One connection and one reused command run all the deletes. Nothing here catches an
        ' exception, so a failing DELETE propagates to the caller and leaves the tables before it
        ' already emptied.
        Using conn As New Data.OleDb.OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            conn.Open()
            Dim comm As New Data.OleDb.OleDbCommand With {
                .Connection = conn
            }

            For i As Integer = 0 To arrDelTable.Count - 1
                s = "DELETE FROM  " + arrDelTable(i)
                comm.CommandText = s
                comm.ExecuteNonQuery()
            Next
        End Using

    End Sub

    ''' <summary>
    ''' Gunzips a file next to itself. The output name is the full path minus its last extension, so
    ''' base.mdb.gz becomes base.mdb, and File.Create overwrites any file already at that path. Any
    ''' failure is shown in a message box and swallowed, so the caller gets no signal.
    ''' </summary>
    Private Sub Decompress(nameFile As String)
        Try

            Dim fileToDecompress As New FileInfo(nameFile)
            Using originalFileStream As FileStream = fileToDecompress.OpenRead()
                Dim currentFileName As String = fileToDecompress.FullName
                Dim newFileName As String = currentFileName.Remove(currentFileName.Length - fileToDecompress.Extension.Length)

                Using decompressedFileStream As FileStream = File.Create(newFileName)
                    Using decompressionStream As New GZipStream(originalFileStream, CompressionMode.Decompress)
                        decompressionStream.CopyTo(decompressedFileStream)
                        Console.WriteLine("Decompressed: {0}", fileToDecompress.Name)
                    End Using
                End Using

            End Using
        Catch ex As Exception
            MsgBox("Ошибка при разархивации файла!" & vbCrLf & ex.Message, vbExclamation, "Ошибка")
        End Try
    End Sub

    ''' <summary>
    ''' Runs one import pass over the Загрузка folder. Every file must carry codeSub, and codeLesn
    ''' filters the imported rows. paramDelete selects replace mode, where local rows are removed
    ''' and then source rows copied. paramDelete2 selects update mode, where contracts are updated
    ''' in place and child rows replaced. With both False, only new contracts and their rows are
    ''' added. paramDelete wins when both are True.
    ''' </summary>
    Sub Импорт(ByRef frmImp As frmИмпорт, codeSub As String, codeLesn As String, paramDelete As Boolean, paramDelete2 As Boolean)
        Dim UpdateLP As Boolean = False

        Dim strError As String = ""

        ' Hold the staged and accepted registry counts, then the affected-row count of each
        ' statement for the protocol.
        Dim cntRecLP As Integer = 0
        Dim cntRecLP_Ins As Integer = 0

        ' Per-file step counters: cntCopy is the number of steps expected (eight tables plus the
        ' registry, so 9) and cntCopyTrue the steps finished; the outer Finally compares them.
        Dim cntCopy As Integer = 0
        Dim cntCopyTrue As Integer = 0

        'массив изменений в БД за один запуск
        Dim dictChanges As New Dictionary(Of String, String)
        Dim version_Imp As String = ""
        Dim sqlErrors As String = ""

        ' Order matters. Договоры comes first so that in update mode the child tables join to
        ' contracts already updated locally. In add mode, ДоговорыКлючи is filled on the Договоры
        ' pass before the other seven tables read it.
        Dim arrTable As New List(Of String) From {"Договоры", "АренднаяПлата", "Нарушения", "ОбъемыЗаготовкиДревесины", "ОбъемыЗаготовкиНеДревесины", "ОбъемыМероприятий", "Прекращение", "Характеристика"}
        ' LesOfBD and versionBD receive the current file's forestry code and version from
        ' ПроверкаНа6ОИП. A forestry code of "*" is handled below as "no forestry filter".
        Dim LesOfBD As String = ""
        Dim SQLr As String
        Dim versionBD As String = ""

        Dim dt As DataTable
        Dim ds As New DataSet

        Dim lesOfBD_Imp As String
        ' Numbers each accepted file's pair of DataTables so their names stay unique inside ds,
        ' whose Tables.Add rejects a repeated name; the second accepted file yields
        ' Лесопользователи_2 and Ключи_2.
        Dim cntTable As Integer = 0

        Dim pathUnZip As String

        'массив путей где лежат файлы для объединения
        Dim arrFiles As List(Of String)

        Dim conn As Data.OleDb.OleDbConnection
        Dim comm As Data.OleDb.OleDbCommand
        Dim commInsert As Data.OleDb.OleDbCommand

        Try
            pathUnZip = Application.StartupPath & "\Загрузка\"

            ' EndsWith is case-sensitive here, so base.MDB is not picked up. Files are processed
            ' in the order EnumerateFiles returns them.
            arrFiles = (From file In Directory.EnumerateFiles(Application.StartupPath & "\Загрузка") Select file Where file.ToString.EndsWith(".dat") Or file.ToString.EndsWith(".mdb")).ToList()
            'Импортируются только базы имеющие расширение dat или mdb

            If arrFiles.Count = 0 Then
                strError = "В папке Загрузка нет БД 6 ОИП для импорта."
                ' Exit Try skips the rest but still runs the outer Finally. With both step
                ' counters at 0, it shows this text.
                Exit Try
            Else
                ' ProgressBar1 advances once per accepted file. ProgressBar2 advances once for the
                ' registry and once per table, so 9 steps per file.
                frmImp.ProgressBar1.Maximum = arrFiles.Count
                frmImp.ProgressBar2.Maximum = arrTable.Count + 1

                For Each BD_Imp As String In arrFiles
                    ' Reset for every file, so the comparison in the outer Finally reflects only
                    ' the last file processed.
                    cntCopy = 0
                    cntCopyTrue = 0
                    frmImp.ProgressBar2.Value = 0

                    ' An exact string comparison of paths; a match ends the whole import, not just
                    ' this file.
                    If Параметры.strBD = BD_Imp Then
                        strError = "Вы пытаетесь загрузить базу из самой в себя"
                        Exit Try
                    End If

                    ' An empty result means the file passed, and LesOfBD and versionBD now hold
                    ' its forestry code and version.
                    strError = ПроверкаНа6ОИП(BD_Imp, codeSub, LesOfBD, versionBD)

                    If strError.Length > 0 Then
                        ' A rejected file only gets a protocol entry. Clearing strError lets the
                        ' loop move on to the next file and keeps this text out of the final
                        ' message.
                        WriterTXT(Параметры.fileProtocol, "".PadLeft(90, "-"), True)
                        WriterTXT(Параметры.fileProtocol, String.Format("{0}{1}{2}", "ДАТА:", "".PadLeft(11, " "), Now().ToString("yyyy.MM.dd HH:mm")), True)
                        WriterTXT(Параметры.fileProtocol, String.Format("{0}{1}{2}", "ДЕЙСТВИЕ:", "".PadLeft(7, " "), "Импорт информации из 6 ОИП"), True)
                        WriterTXT(Параметры.fileProtocol, String.Format("{0}{1}{2}", "ФАЙЛ:", "".PadLeft(11, " "), BD_Imp), True)
                        WriterTXT(Параметры.fileProtocol, String.Format("{0}{1}{2}", "ОШИБКА:", "".PadLeft(11, " "), strError), True)

                        strError = ""

                    Else
                        'Проверка подошел ли файл для импорта версии и лесничества, если нет то файл пропускается

                        lesOfBD_Imp = LesOfBD

                        ' Protocol header for an accepted file; the registry and per-table counts
                        ' below are appended under it.
                        WriterTXT(Параметры.fileProtocol, "".PadLeft(90, "-"), True)
                        WriterTXT(Параметры.fileProtocol, String.Format("{0}{1}{2}", "ДАТА:", "".PadLeft(11, " "), Now().ToString("yyyy.MM.dd HH:mm")), True)
                        WriterTXT(Параметры.fileProtocol, String.Format("{0}{1}{2}", "ДЕЙСТВИЕ:", "".PadLeft(7, " "), "Импорт информации из 6 ОИП"), True)
                        WriterTXT(Параметры.fileProtocol, String.Format("{0}{1}{2}", "ФАЙЛ:", "".PadLeft(11, " "), BD_Imp), True)

                        ' Set only for accepted files, so a run whose last file was rejected ends
                        ' with both counters at 0.
                        cntCopy = arrTable.Count + 1

                        ' A fresh connection per file, always to the working database. The source
                        ' file is reached only through IN clauses in the SQL, and the inner
                        ' Finally disposes the connection.
                        conn = New Data.OleDb.OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                        Try
                            conn.Open()
                            comm = New Data.OleDb.OleDbCommand With {
                                .Connection = conn
                            }
                            ' Access syntax: removes registry users that no contract references
                            ' any more. It then empties the two staging tables so rows left by an
                            ' interrupted run cannot leak into this file's import.
                            comm.CommandText = "DELETE * FROM РеестрЛесопользователей WHERE Id_LP NOT IN (SELECT Id_LP FROM Договоры);"
                            comm.ExecuteNonQuery()
                            comm.CommandText = "DELETE FROM РеестрЛесопользователейВрем"
                            comm.ExecuteNonQuery()
                            comm.CommandText = "DELETE FROM РеестрЛесопользователейКлючи"
                            comm.ExecuteNonQuery()

                            ' The local registry rows of the incoming forestry are removed before
                            ' reloading, and a "*" file clears the whole registry. Single quotes
                            ' are doubled so a code containing ' stays inside its literal.
                            If lesOfBD_Imp = "*" Then
                                comm.CommandText = "DELETE FROM РеестрЛесопользователей "
                            ElseIf lesOfBD_Imp <> "*" Then
                                comm.CommandText = "DELETE FROM РеестрЛесопользователей  WHERE (РеестрЛесопользователей.КодЛесничества ='" + Replace(lesOfBD_Imp, "'", "''") + "' )"
                            End If

                            ' After this delete, the source registry rows of codeSub are staged in
                            ' РеестрЛесопользователейВрем. SELECT * relies on the source table
                            ' having the nine named columns in the same order.
                            comm.ExecuteNonQuery()

                            'region РЕЕСТР
                            comm.CommandText = "INSERT INTO РеестрЛесопользователейВрем ( Id_LP, КодСубъектаРФ, КодЛесничества, Лесопользователь, ЮридическийАдрес, ФактическийАдрес, " &
                                               " ИНН, ОПФ_краткое, ОПФ_полное ) " & " SELECT  *  FROM [РеестрЛесопользователей] IN '" + Replace(BD_Imp, "'", "''") + "' WHERE КодСубъектаРФ ='" + Replace(codeSub, "'", "''") + "'"
                            comm.ExecuteNonQuery()

                            ' The keys table gets the ids of staged users not already in the local
                            ' registry. For a "*" file the candidates are narrowed to codeLesn or
                            ' '00'. For any other file code, no extra filter is added.
                            comm.CommandText = " INSERT INTO РеестрЛесопользователейКлючи ( Id_LP, КодСубъектаРФ, КодЛесничества ) " & " SELECT РеестрЛесопользователейВрем.Id_LP, РеестрЛесопользователейВрем.КодСубъектаРФ, РеестрЛесопользователейВрем.КодЛесничества " & " FROM РеестрЛесопользователейВрем " & " LEFT JOIN РеестрЛесопользователей ON РеестрЛесопользователейВрем.Id_LP = РеестрЛесопользователей.Id_LP " & " WHERE (((РеестрЛесопользователей.Id_LP) Is Null))"

                            If lesOfBD_Imp = codeLesn Then
                                comm.CommandText = comm.CommandText
                            ElseIf lesOfBD_Imp = "*" Then
                                comm.CommandText = comm.CommandText + " AND (РеестрЛесопользователейВрем.КодЛесничества ='" + Replace(codeLesn, "'", "''") + "' OR РеестрЛесопользователейВрем.КодЛесничества ='00')"
                            End If

                            comm.ExecuteNonQuery()

                            ' Only staged rows whose Id_LP reached the keys table are inserted, so
                            ' an id already present locally is never added twice.
                            comm.CommandText = "INSERT INTO РеестрЛесопользователей " &
                                               " ( Id_LP, КодСубъектаРФ, КодЛесничества, Лесопользователь, ЮридическийАдрес, ФактическийАдрес, ИНН, ОПФ_краткое, ОПФ_полное ) " &
                                               " SELECT РеестрЛесопользователейВрем.Id_LP, РеестрЛесопользователейВрем.КодСубъектаРФ, РеестрЛесопользователейВрем.КодЛесничества, " &
                                               " РеестрЛесопользователейВрем.Лесопользователь, РеестрЛесопользователейВрем.ЮридическийАдрес, РеестрЛесопользователейВрем.ФактическийАдрес, " &
                                               " РеестрЛесопользователейВрем.ИНН, РеестрЛесопользователейВрем.ОПФ_краткое, РеестрЛесопользователейВрем.ОПФ_полное " &
                                               " FROM РеестрЛесопользователейВрем " &
                                               " INNER JOIN РеестрЛесопользователейКлючи ON РеестрЛесопользователейВрем.Id_LP = РеестрЛесопользователейКлючи.Id_LP"
                            comm.ExecuteNonQuery()
                            'endregion

                            cntTable = cntTable + 1

                            ' Counts for the protocol. For example, 120 staged users and 100 keys
                            ' log 100 imported and 20 not transferred, being rows already present
                            ' or filtered out.
                            Using adapter = New Data.OleDb.OleDbDataAdapter(" SELECT Id_LP from РеестрЛесопользователейВрем;", conn)
                                dt = New DataTable("Лесопользователи_" & cntTable)
                                adapter.Fill(dt)
                                ds.Tables.Add(dt)
                                cntRecLP = dt.Rows.Count
                            End Using

                            Using adapter = New Data.OleDb.OleDbDataAdapter(" SELECT Id_LP from РеестрЛесопользователейКлючи;", conn)
                                dt = New DataTable("Ключи_" & cntTable)
                                adapter.Fill(dt)
                                ds.Tables.Add(dt)
                                cntRecLP_Ins = dt.Rows.Count
                            End Using

                            WriterTXT(Параметры.fileProtocol, String.Format("Импортировано:{0}{1} строк в таблицу РеестрЛесопользователей; Непередано: {2} строк", "".PadLeft(11, " "), cntRecLP_Ins, (cntRecLP - cntRecLP_Ins)), True)

                            ' The registry counts as the first of the nine steps.
                            cntCopyTrue = cntCopyTrue + 1

                            ' The staging tables are emptied again so the next file starts from
                            ' empty tables.
                            comm.CommandText = "DELETE FROM РеестрЛесопользователейВрем"
                            comm.ExecuteNonQuery()
                            comm.CommandText = "DELETE FROM РеестрЛесопользователейКлючи"
                            comm.ExecuteNonQuery()

                            ' DoEvents lets the form repaint the bar, and the 300 ms pause makes
                            ' each step visible; nine steps add about 2.7 s per file.
                            Application.DoEvents()
                            System.Threading.Thread.Sleep(300)
                            frmImp.ProgressBar2.Value += 1

                            commInsert = New Data.OleDb.OleDbCommand With {
                                .Connection = conn
                            }

                            For i = 0 To arrTable.Count - 1
                                SQLr = ""
                                cntRecLP_Ins = 0
                                ' Replace mode. Local rows of this table are deleted first: all
                                ' rows for a "*" file, otherwise those of codeSub and the file's
                                ' forestry.
                                If paramDelete = True Then
                                    'удаляет вcе таблицы по коду субъекта
                                    If lesOfBD_Imp = "*" Then
                                        SQLr = "DELETE FROM  " + arrTable(i)
                                    Else
                                        ' In this branch lesOfBD_Imp is never "*", so the IIf
                                        ' always appends the forestry condition.
                                        SQLr = "DELETE FROM  " + arrTable(i) + " WHERE КодСубъектаРФ ='" + Replace(codeSub, "'", "''") & "'" + IIf(lesOfBD_Imp = "*", "", " AND КодЛесничества ='" + Replace(lesOfBD_Imp, "'", "''") + "'")
                                    End If

                                    commInsert.CommandText = SQLr
                                    cntRecLP_Ins = commInsert.ExecuteNonQuery()
                                    ' The deleted count goes to the console only, not to the
                                    ' protocol.
                                    Console.WriteLine("        del: " & cntRecLP_Ins)

                                    ' Then source rows with no local row on the four-part contract
                                    ' key (subject, forestry, number, date) are added. The RIGHT
                                    ' JOIN keeps every source row, and the IS NULL tests keep
                                    ' those without a local match. Unless codeLesn is "*", only
                                    ' source rows of codeLesn are taken.
                                    cntRecLP_Ins = 0
                                    SQLr = "INSERT INTO " + arrTable(i) + " SELECT * FROM (SELECT Dog.* FROM " + arrTable(i) +
                                           " RIGHT JOIN (SELECT * FROM " + arrTable(i) + " IN '" + Replace(BD_Imp, "'", "''") + "')  AS Dog ON (" + arrTable(i) +
                                           ".КодСубъектаРФ = Dog.КодСубъектаРФ) AND (" + arrTable(i) + ".КодЛесничества = Dog.КодЛесничества)" +
                                           " AND (" + arrTable(i) + ".НомерДоговора = Dog.НомерДоговора) AND (" + arrTable(i) + ".ДатаДоговора = Dog.ДатаДоговора)" +
                                           " WHERE (((" + arrTable(i) + ".КодСубъектаРФ) Is Null) AND ((" + arrTable(i) + ".КодЛесничества) Is Null) AND ((" +
                                           arrTable(i) + ".НомерДоговора) Is Null) AND ((" + arrTable(i) + ".ДатаДоговора) Is Null))" &
                                           IIf(codeLesn = "*", "", " AND Dog.КодЛесничества='" + Replace(codeLesn, "'", "''") + "'") & ")"

                                ElseIf paramDelete2 = True Then

                                    ' Update mode for Договоры: matching local contracts take the
                                    ' source values, and no new contracts are inserted. Extra
                                    ' columns join the SET list according to the file's version
                                    ' string, compared character by character. For example,
                                    ' version "3.5" adds ДальГa and the 3.0 group but not Упрощен.
                                    If arrTable(i) = "Договоры" Then
                                        SQLr = "UPDATE Договоры " &
                                               " INNER JOIN (SELECT * FROM Договоры IN '" + Replace(BD_Imp, "'", "''") + "')  AS Dog ON (Договоры.ДатаДоговора = Dog.ДатаДоговора) AND (Договоры.НомерДоговора = Dog.НомерДоговора) AND (Договоры.КодЛесничества = Dog.КодЛесничества) AND (Договоры.КодСубъектаРФ = Dog.КодСубъектаРФ) " &
                                               "SET Договоры.Id_LP = Dog.Id_LP, Договоры.КодВидПраваПользования = Dog.КодВидПраваПользования, Договоры.Местоположение = Dog.Местоположение, " &
                                               "Договоры.SqrAll = Dog.SqrAll, Договоры.КодСрокДействия = Dog.КодСрокДействия, Договоры.КадастровыйНомер = Dog.КадастровыйНомер, " &
                                               "Договоры.НомерУчетнойЗаписиГЛР = Dog.НомерУчетнойЗаписиГЛР, Договоры.НомерГосРегистрации = Dog.НомерГосРегистрации, Договоры.ДатаГосРегистрации = Dog.ДатаГосРегистрации, " &
                                               "Договоры.КодОснованияПредоставленияУчастка = Dog.КодОснованияПредоставленияУчастка, " &
                                               "Договоры.НомерАктаПП = Dog.НомерАктаПП, Договоры.ДатаАктаПП = Dog.ДатаАктаПП, Договоры.НаличиеПроектаОсвоения = Dog.НаличиеПроектаОсвоения, " &
                                               "Договоры.СрокДействияПроекта = Dog.СрокДействияПроекта, Договоры.РазработчикПроекта = Dog.РазработчикПроекта, " &
                                               "Договоры.ДатаВыдачиПоложительного = Dog.ДатаВыдачиПоложительного, Договоры.dt = Dog.dt, Договоры.Оператор = Dog.Оператор, Договоры.ПереченьВидовИспользования = Dog.ПереченьВидовИспользования" &
                                               IIf(versionBD > "2.0", ", Договоры.ДальГa = Dog.ДальГa", "") &
                                               IIf(versionBD > "3.0", ", Договоры.Возобновлен = Dog.Возобновлен, Договоры.ЗаключенНовСрок = Dog.ЗаключенНовСрок, Договоры.НомерДоговораСтар = Dog.НомерДоговораСтар, Договоры.ДатаДоговораСтар = Dog.ДатаДоговораСтар, Договоры.КодОснованияПредоставленияУчасткаСтар = Dog.КодОснованияПредоставленияУчасткаСтар, Договоры.Прекращен = Dog.Прекращен", "") &
                                               IIf(versionBD > "6.0", ", Договоры.Упрощен = Dog.Упрощен", "") &
                                               IIf(versionBD > "7.1", ", Договоры.НаименованиеЭТП = Dog.НаименованиеЭТП, Договоры.Переведен = Dog.Переведен ", "")

                                    Else
                                        'Все таблицы кроме "Договоры"
                                        SQLr = String.Format("DELETE Base.* FROM {0} AS Base INNER JOIN (SELECT * FROM Договоры IN '{1}')  AS Dog " &
                                                             "ON (Base.ДатаДоговора = Dog.ДатаДоговора) AND (Base.НомерДоговора = Dog.НомерДоговора) AND (Base.КодЛесничества = Dog.КодЛесничества) AND (Base.КодСубъектаРФ = Dog.КодСубъектаРФ);", arrTable(i), Replace(BD_Imp, "'", "''"))
                                        ' For child tables in update mode, every local row whose
                                        ' contract key appears among the source file's contracts
                                        ' is deleted. The insert that follows then replaces those
                                        ' contracts' child rows completely.
                                        commInsert.CommandText = SQLr
                                        commInsert.ExecuteNonQuery()

                                        ' Re-inserts source rows that have no local counterpart
                                        ' and whose contract exists in the local Договоры (the
                                        ' INNER JOIN). Child rows of contracts unknown locally are
                                        ' dropped, and rows are filtered to codeLesn unless it is
                                        ' "*".
                                        SQLr = "INSERT INTO " + arrTable(i) + " SELECT * FROM (SELECT Dog.* FROM Договоры INNER JOIN (" + arrTable(i) + " RIGHT JOIN" & " (SELECT * FROM " + arrTable(i) + " IN '" + Replace(BD_Imp, "'", "''") + "')  AS Dog " & "ON (" + arrTable(i) + ".ДатаДоговора = Dog.ДатаДоговора) AND (" + arrTable(i) + ".НомерДоговора = Dog.НомерДоговора) AND (" + arrTable(i) + ".КодЛесничества = Dog.КодЛесничества) AND (" + arrTable(i) + ".КодСубъектаРФ = Dog.КодСубъектаРФ)) ON (Договоры.ДатаДоговора = Dog.ДатаДоговора) AND (Договоры.НомерДоговора = Dog.НомерДоговора) AND (Договоры.КодЛесничества = Dog.КодЛесничества) AND (Договоры.КодСубъектаРФ = Dog.КодСубъектаРФ) " & "WHERE (((" + arrTable(i) + ".КодСубъектаРФ) Is Null) AND ((" + arrTable(i) + ".КодЛесничества) Is Null) AND ((" +
                                               arrTable(i) + ".НомерДоговора) Is Null) AND ((" + arrTable(i) + ".ДатаДоговора) Is Null)" &
                                               IIf(codeLesn = "*", "", " AND ((Dog.КодЛесничества)='" + Replace(codeLesn, "'", "''") + "')") & "))"
                                    End If

                                Else
                                    ' Add mode. On the Договоры pass, ДоговорыKлючи is refilled
                                    ' with the keys of source contracts missing locally. This must
                                    ' happen before the insert below adds those contracts, or none
                                    ' would count as missing; the seven later tables reuse the
                                    ' same list.
                                    If arrTable(i) = "Договоры" Then
                                        SQLr = "DELETE * FROM ДоговорыКлючи"
                                        commInsert.CommandText = SQLr
                                        commInsert.ExecuteNonQuery()

                                        SQLr = "INSERT INTO ДоговорыКлючи " &
                                               "SELECT Base_F.КодСубъектаРФ, Base_F.КодЛесничества, " &
                                               "Base_F.НомерДоговора, Base_F.ДатаДоговора " &
                                               "FROM Договоры AS Base RIGHT JOIN (SELECT * FROM Договоры IN '" + Replace(BD_Imp, "'", "''") + "')  AS Base_F ON " &
                                               "(Base.ДатаДоговора = Base_F.ДатаДоговора) AND (Base.НомерДоговора = Base_F.НомерДоговора) AND (Base.КодЛесничества = Base_F.КодЛесничества) AND (Base.КодСубъектаРФ = Base_F.КодСубъектаРФ) " &
                                               "WHERE (((Base.КодСубъектаРФ) Is Null) AND ((Base.КодЛесничества) Is Null) AND ((Base.НомерДоговора) Is Null) AND ((Base.ДатаДоговора) Is Null));"
                                        commInsert.CommandText = SQLr
                                        commInsert.ExecuteNonQuery()

                                    End If

                                    'ADD
                                    SQLr = "INSERT INTO " + arrTable(i) + " SELECT * FROM (SELECT Dog.* FROM " + "ДоговорыКлючи AS Keys LEFT JOIN" & " (SELECT * FROM " + arrTable(i) + " IN '" + Replace(BD_Imp, "'", "''") + "')  AS Dog " & "ON (Keys.КодСубъектаРФ = Dog.КодСубъектаРФ) AND (Keys.КодЛесничества = Dog.КодЛесничества) AND (Keys.НомерДоговора = Dog.НомерДоговора) AND (Keys.ДатаДоговора = Dog.ДатаДоговора) " & "WHERE (Not (Dog.КодСубъектаРФ) Is Null) AND (Not (Dog.КодЛесничества) Is Null) AND (Not (Dog.НомерДоговора) Is Null) AND (Not (Dog.ДатаДоговора) Is Null)" &
                                           IIf(Параметры.codeLes <> "*", " AND Dog.КодЛесничества='" + Replace(codeLesn, "'", "''") + "'", "") & ")"

                                End If

                                ' Each branch leaves its final statement in SQLr. In add mode that
                                ' statement copies source rows whose contract key is in
                                ' ДоговорыКлючи, so only rows of newly added contracts arrive and
                                ' existing contracts keep their local child rows.
                                commInsert.CommandText = SQLr

                                cntRecLP_Ins = commInsert.ExecuteNonQuery()
                                Console.WriteLine("        ins: " & cntRecLP_Ins)

                                ' The logged count is the rows affected by the final statement:
                                ' inserts in replace and add modes, and for Договоры in update
                                ' mode the number of updated contracts.
                                WriterTXT(Параметры.fileProtocol, String.Format("{0}{1}{2}", "Импортировано:", "".PadLeft(11, " "), cntRecLP_Ins & " строк в таблицу " & arrTable(i)), True)
                                cntCopyTrue = cntCopyTrue + 1

                                Application.DoEvents()
                                System.Threading.Thread.Sleep(300)
                                frmImp.ProgressBar2.Value += 1
                            Next

                            ' The keys are cleared after the loop so they never carry over to the
                            ' next file.
                            SQLr = "DELETE * FROM ДоговорыКлючи"
                            commInsert.CommandText = SQLr
                            commInsert.ExecuteNonQuery()

                            ' Files whose version string sorts below "2.0" (for example "1.9") get
                            ' their old activity codes converted. Rows under 21000 and 23000 are
                            ' copied as 21500 and 23500, and 23600 is derived as 23100 minus
                            ' 23200. These queries read the whole local ОбъемыМероприятий, not
                            ' only the rows just imported.
                            If versionBD < "2.0" Then
                                Dim arrUpdate As String() = {"SELECT КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, '21500' AS КодВидыМероприятий, ОбъёмУстанЕжегод, ФактВыполнение, СуммаРасходов FROM ОбъемыМероприятий WHERE КодВидыМероприятий='21000';",
                                                    "SELECT КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, '23500' AS КодВидыМероприятий, ОбъёмУстанЕжегод, ФактВыполнение, СуммаРасходов FROM ОбъемыМероприятий WHERE КодВидыМероприятий='23000';",
                                                    "SELECT V1.КодСубъектаРФ, V1.КодЛесничества, V1.НомерДоговора, V1.ДатаДоговора, '23600' AS КодВидыМероприятий, (V1.ОбъёмУстанЕжегод-V3.ОбъёмУстанЕжегод) AS ОбъёмУстанЕжегод, (V1.ФактВыполнение-V3.ФактВыполнение) AS ФактВыполнение, (V1.СуммаРасходов-V3.СуммаРасходов) AS СуммаРасходов FROM ОбъемыМероприятий AS V1 INNER JOIN (SELECT DISTINCT V1.КодСубъектаРФ, V1.КодЛесничества, V1.НомерДоговора, V1.ДатаДоговора, V1.КодВидыМероприятий, Max(IIf([V2].[КодВидыМероприятий]='23200',[V2].[ОбъёмУстанЕжегод],0)) AS ОбъёмУстанЕжегод, Max(IIf([V2].[КодВидыМероприятий]='23200',[V2].[ФактВыполнение],0)) AS ФактВыполнение, Max(IIf([V2].[КодВидыМероприятий]='23200',[V2].[СуммаРасходов],0)) AS СуммаРасходов FROM ОбъемыМероприятий AS V1 LEFT JOIN ОбъемыМероприятий AS V2 ON (V1.ДатаДоговора = V2.ДатаДоговора) AND (V1.НомерДоговора = V2.НомерДоговора) AND (V1.КодЛесничества = V2.КодЛесничества) AND (V1.КодСубъектаРФ = V2.КодСубъектаРФ) GROUP BY V1.КодСубъектаРФ, V1.КодЛесничества, V1.НомерДоговора, V1.ДатаДоговора, V1.КодВидыМероприятий HAVING (((V1.КодВидыМероприятий)='23100')))  AS V3 ON (V1.КодВидыМероприятий = V3.КодВидыМероприятий) AND (V1.НомерДоговора = V3.НомерДоговора) AND (V1.КодЛесничества = V3.КодЛесничества) AND (V1.КодСубъектаРФ = V3.КодСубъектаРФ) AND (V1.ДатаДоговора = V3.ДатаДоговора) WHERE Not(((((V1.ОбъёмУстанЕжегод-V3.ОбъёмУстанЕжегод))=0 Or ((V1.ОбъёмУстанЕжегод-V3.ОбъёмУстанЕжегод)) Is Null) AND (((V1.ФактВыполнение-V3.ФактВыполнение))=0 Or ((V1.ФактВыполнение-V3.ФактВыполнение)) Is Null) AND (((V1.СуммаРасходов-V3.СуммаРасходов))=0 Or ((V1.СуммаРасходов-V3.СуммаРасходов)) Is Null)));"}
                                ' In the third query, V3 pairs each contract's 23100 row with the
                                ' largest 23200 values of that contract, or 0 when it has none,
                                ' and V1 subtracts them. For example, volume 50 under 23100 and 20
                                ' under 23200 yields 30 under 23600. No row is written when all
                                ' three differences are 0 or Null.
                                For Each NameaUpd As String In arrUpdate

                                    commInsert.CommandText = "INSERT INTO ОбъемыМероприятий " + NameaUpd
                                    commInsert.ExecuteNonQuery()

                                Next
                            End If

                            ' Runs after the conversion and before the old codes are deleted
                            ' below, so it still sees every contract with rows under 21000, 23000,
                            ' 23100 or 23200. The RIGHT JOIN keeps rows whose forestry has no
                            ' dictionary name.
                            Using adapter = New Data.OleDb.OleDbDataAdapter("SELECT DISTINCT Sl.НаименованиеЛесничества, Vol.НомерДоговора, Vol.ДатаДоговора FROM Словарь_Лесничеств AS Sl RIGHT JOIN ОбъемыМероприятий AS Vol ON (Sl.КодЛесничества = Vol.КодЛесничества) AND (Sl.КодСубъектаРФ = Vol.КодСубъектаРФ) WHERE (((Vol.КодВидыМероприятий)='23000' Or (Vol.КодВидыМероприятий)='21000' Or (Vol.КодВидыМероприятий)='23100' Or (Vol.КодВидыМероприятий)='23200'));", conn)
                                dt = New DataTable("Tmp")
                                adapter.Fill(dt)

                                ' The listing and warning apply only when the file's version
                                ' string sorts below "1.4" and such contracts exist.
                                If versionBD < "1.4" And dt.Rows.Count <> 0 Then
                                    WriterTXT(Параметры.fileProtocol, String.Format("{0}", "ДОГОВОРЫ, у которых изменились данные на вкладке 6. Объемы исполнения работ:"), True)

                                    ' Column widths are the longest forestry name and the longest
                                    ' contract number, each plus one. For example, a longest name
                                    ' of 12 characters pads every name to 13. Dates are cut to
                                    ' their first 10 characters.
                                    Dim lenNaimLes As String = dt.AsEnumerable.[Select](Function(row) Len(row.Field(Of String)("НаименованиеЛесничества"))).Distinct().ToList().Max()
                                    Dim lenNumDog As String = dt.AsEnumerable.[Select](Function(row) Len(row.Field(Of String)("НомерДоговора"))).Distinct().ToList().Max()

                                    For Each line As DataRow In dt.Rows
                                        WriterTXT(Параметры.fileProtocol, String.Format("{0}{1} {2} {3}", "".PadLeft(20, " "), line("НаименованиеЛесничества").ToString.PadRight(lenNaimLes + 1), line("НомерДоговора").ToString.PadRight(lenNumDog + 1), Left(line("ДатаДоговора").ToString, 10)), True)

                                    Next

                                    ' The warning goes into strError, which the outer Finally
                                    ' shows instead of the standard completion text when the step
                                    ' counters match.
                                    strError = (IIf(strError <> "", vbCrLf & vbCrLf, "") _
                                                    & "ВНИМАНИЕ! В разделе '6. Объемы исполнения работ' изменены данные в строках 190, 210 и 211, строка 212 удалена. Возможно данные " _
                                                    & "нуждаются в корректировке. Проверьте!" _
                                                    & vbCrLf & vbCrLf _
                                                    & "Договоров, которых коснулось изменение: " & dt.Rows.Count.ToString _
                                                    & vbCrLf & vbCrLf _
                                                    & "Список всех изменненных договоров смотрите в " & "ПротоколеЗагрузки.txt")
                                End If

                                Call adapter.Dispose

                            End Using

                            ' The old-code rows are deleted whenever they were converted above,
                            ' that is for every file older than 2.0.
                            If versionBD < "2.0" Then

                                Dim arrUpdate As String() = {"21000", "23000", "23100", "23200"}

                                For Each NameaUpd As String In arrUpdate
                                    commInsert.CommandText = String.Format("DELETE FROM ОбъемыМероприятий WHERE КодВидыМероприятий='{0}'", NameaUpd)
                                    commInsert.ExecuteNonQuery()
                                Next
                            End If


                        Catch ex As Exception
                            ' Any failure aborts only the rest of this file. The message is shown,
                            ' cntCopyTrue stays below cntCopy, and the loop continues with the
                            ' next file. Any text already in strError, such as the version
                            ' warning, is written to the protocol.
                            MsgBox(ex.Message)
                            If strError.Length > 0 Then

                                WriterTXT(Параметры.fileProtocol, String.Format("{0}{1}{2}", "Ошибка:", "".PadLeft(11, " "), strError), True)
                            End If

                        Finally
                            ' The connection is disposed whether the file succeeded or failed.
                            If Not conn Is Nothing Then
                                conn.Dispose()
                            End If
                        End Try

                        Application.DoEvents()
                        System.Threading.Thread.Sleep(300)
                        ' Advanced only for accepted files, so rejected files leave this bar short
                        ' of its maximum.
                        frmImp.ProgressBar1.Value += 1

                    End If
                Next

            End If

        Catch ex As Exception
            ' Catches failures outside the per-file block, such as a missing Загрузка folder,
            ' which makes EnumerateFiles throw.
            MsgBox("Ошибка Импорт 6 ОИП: " & vbCrLf & ex.Message, vbExclamation, "Oшибка")

        Finally
            ' A mismatch means the last processed file stopped partway. Otherwise strError, if
            ' set, replaces the standard completion text.
            If cntCopyTrue <> cntCopy Then
                MsgBox("Импорт завершен." & vbCr & vbCr & "ВНИМАНИЕ! " & vbCr & "Были загружены НЕ все договоры. " & vbCr & "Подробности смотрите в " & "ПротоколеЗагрузки.txt", vbInformation, "Импорт")
            Else
                MsgBox(IIf(strError.Length > 0, strError, "Импорт завершен. Сформирован протокол загрузки."), vbInformation, "Импорт")


            End If

            ' versionBD holds the version last read by ПроверкаНа6ОИП, so this notice depends on
            ' the last file checked.
            If versionBD < "8.0" Then
                MsgBox("Обратите внимание!!! В результате импорта из предыдущей версии и в связи с изменением лесного законодательства договоры" &
                       " с подвидом использования «северное оленеводство, пантовое оленеводство» автоматически импортированы в подвид «северное оленеводство». При необходимости" &
                       " внесите изменения.")
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Vets a candidate file, returning "" when it may be imported and otherwise an error text
    ''' naming the file. On the way it writes the file's forestry code into cdLes and its version
    ''' into version_Imp. The file is opened with the same connection string template as the working
    ''' database.
    ''' </summary>
    Public Function ПроверкаНа6ОИП(nameBD As String, codeSub As String, ByRef cdLes As String, ByRef version_Imp As String) As String
        Try
            Dim lPerOne As New List(Of String) From {"с_Вход", "с_Версия", "АренднаяПлата", "Договоры", "Нарушения",
                              "ОбъемыЗаготовкиДревесины", "ОбъемыЗаготовкиНеДревесины", "ОбъемыМероприятий",
                              "Прекращение", "РеестрЛесопользователей", "Характеристика"}

            ' Starts at eleven and drops by one for each user table whose name matches a required
            ' one, so it reaches 0 only when every listed table is present.
            Dim cnt As Integer = lPerOne.Count
            Dim LP As Integer

            Using conn As New Data.OleDb.OleDbConnection(String.Format(Параметры.strConnBD, nameBD))
                conn.Open()
                'проверка на версии БД
                ' Get the list of user tables.
                Dim userTables As DataTable = conn.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
                Dim comm As Data.OleDb.OleDbCommand
                Dim reader As Data.OleDb.OleDbDataReader

                For i As Integer = 0 To userTables.Rows.Count - 1
                    For j As Integer = 0 To lPerOne.Count - 1
                        If userTables.Rows(i).Item("TABLE_NAME").ToString = lPerOne(j) Then
                            cnt = cnt - 1
                        End If
                    Next

                Next

                If cnt <> 0 Then
                    Return "База не явлется АРМ 6 ОИП или база повреждена: " & nameBD
                Else

                    ' Cross join of с_Версия and с_Вход, so with one row in each the loop runs
                    ' once. Column 1 must equal Параметры.appCodeBD and column 2 must equal
                    ' codeSub; any mismatch returns at once.
                    comm = New Data.OleDb.OleDbCommand("SELECT с_Версия.Версия, с_Версия.КодБазы, с_Вход.КодСубъектаРФ, с_Вход.КодЛесничества FROM с_Версия, с_Вход;", conn)

                    reader = comm.ExecuteReader()

                    While reader.Read()
                        If Параметры.appCodeBD <> reader(1).ToString Then
                            Return "Загружаемый файл не является файлом АРМ 6 ОИП: " & nameBD
                        Else
                            version_Imp = reader(0).ToString
                        End If

                        'проверка на субъекта РФ
                        If codeSub <> reader(2).ToString Then
                            Return "Загружаемый файл принадлежит другому субъекту: " & nameBD
                        Else
                            cdLes = reader(3).ToString
                        End If
                    End While

                    reader.Close()
                    'проверка на наличие договора в файле для загрузки
                    LP = 0
                    ' Finally the source must hold at least one contract. Count(КодСубъектаРФ)
                    ' over Договоры, summed over the list, has to be above 0.
                    lPerOne = New List(Of String) From {"Договоры"}
                    For Each namTab As String In lPerOne
                        comm.CommandText = String.Format("SELECT Count(КодСубъектаРФ) AS [Cnt] FROM {0};", namTab)
                        reader = comm.ExecuteReader()
                        While reader.Read()
                            LP += reader(0)
                        End While
                        reader.Close()
                    Next
                    If LP = 0 Then
                        Return "Загружаемый файл не содержит информации по выбранной организации." & nameBD
                    Else
                        Return ""
                    End If
                End If
            End Using
        Catch ex As Exception
            ' Any exception, for example from a file the provider cannot open, becomes a generic
            ' error text, so Импорт logs the file and skips it.
            Return "Ошибка при проверке БД" + nameBD
        End Try
    End Function
End Module
