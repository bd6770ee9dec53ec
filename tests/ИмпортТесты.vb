''' <summary>Импорт договоров из других баз 6 ОИП (папка Загрузка) и из базы 24 ОИП.</summary>
Public Class ИмпортТесты

    ' База 6 ОИП того же лесничества 42/04: договор 15-А изменён (кв. 99, характеристика 200), договор 17-А новый.
    Private Const Файл6ОИП As String = "
INSERT INTO с_Вход VALUES ('42', '04', '2024', '2');
INSERT INTO РеестрЛесопользователей VALUES ('42044205001235', '42', '04', 'Лесной край', 'г. Кемерово', 'г. Кемерово', '4205001235', 'ООО', 'Общество с ограниченной ответственностью'),
  ('42047700000001', '42', '04', 'Кедр', 'г. Юрга', 'г. Юрга', '7700000001', 'АО', 'Акционерное общество');
INSERT INTO Договоры (КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, Id_LP, КодОснованияПредоставленияУчастка, КодВидПраваПользования, Местоположение, SqrAll)
VALUES ('42', '04', '15-А', '2020-03-05 00:00:00', '42044205001235', '2', '1', 'кв. 99', 200),
       ('42', '04', '17-А', '2022-01-01 00:00:00', '42047700000001', '2', '1', 'кв. 1', 50);
INSERT INTO Характеристика VALUES ('42', '04', '15-А', '2020-03-05 00:00:00', '1100', 200), ('42', '04', '17-А', '2022-01-01 00:00:00', '1100', 50);"

    ''' <summary>
    ''' Read once, when the class is first used, from the folder of the test assembly. CodeBase is a
    ''' URI, so it goes through Uri.LocalPath to become a file path before the directory is taken.
    ''' If the script file is missing, every test in the class fails with a type initialization
    ''' error.
    ''' </summary>
    Private Shared ReadOnly Скрипт24 As String = IO.File.ReadAllText(IO.Path.Combine(
        IO.Path.GetDirectoryName(New Uri(GetType(ИмпортТесты).Assembly.CodeBase).LocalPath), "База24ОИП.sql"))
    ''' <summary>
    ''' The import tests put their database here, under the application's startup folder, because
    ''' the 6 ОИП import button is exercised against this folder.
    ''' </summary>
    Private Shared ReadOnly Загрузка As String = IO.Path.Combine(Application.StartupPath, "Загрузка")

    ' Файл SQLite из скрипта (база 6 ОИП — копия чистой базы программы, дополненная скриптом).
    Private Shared Sub База(файл As String, sql As String, Optional из As String = Nothing)
        ' Passing True lets the copy overwrite a file left by an earlier run. Without a source
        ' path, opening the connection below makes SQLite create a new empty file, so the database
        ' holds only what the script creates.
        If из IsNot Nothing Then IO.File.Copy(из, файл, True)
        Using cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & файл)
            cn.Open()
            ' The whole script, with its several statements, runs as one command on the new file.
            Using cmd As New Mono.Data.Sqlite.SqliteCommand(sql, cn) : cmd.ExecuteNonQuery() : End Using
        End Using
    End Sub

    ' Главная → «Импорт 6 ОИП» → режим → «Импорт»; файл базы кладёт в Загрузка, потом убирает его (и папку, если создал её).
    Private Shared Sub Импорт(с As Среда, режим As Func(Of frmИмпорт, RadioButton), sql As String, Optional изПрограммы As Boolean = True)
        ' Remembered so that the Finally block removes the folder only if this call created it.
        Dim былаПапка = IO.Directory.Exists(Загрузка)
        ' CreateDirectory does nothing when the folder already exists, so this line is needed only
        ' for the first run.
        IO.Directory.CreateDirectory(Загрузка)
        Dim файл = IO.Path.Combine(Загрузка, "Тест6ОИП.mdb")
        ' Try/Finally removes the test file even when a step of the import throws, so a failed run
        ' does not leave a database for the next test to pick up.
        Try
            База(файл, sql, If(изПрограммы, IO.Path.Combine(Среда.ПапкаПрограммы, Параметры.nameBD), Nothing))
            Dim f = с.Главная()
            с.Нажать(f.btn_Импорт6ОИП)
            Dim и = с.Открытая(Of frmИмпорт)()
            режим(и).Checked = True
            с.Нажать(и.btn_Импорт)
        Finally
            ' Pooled SQLite connections keep the database file open, so without clearing the pools
            ' the Delete on the next line can fail.
            Mono.Data.Sqlite.SqliteConnection.ClearAllPools()
            IO.File.Delete(файл)
            ' Directory.Delete without the recursive flag expects an empty folder. That is why the
            ' file is deleted first.
            If Not былаПапка Then IO.Directory.Delete(Загрузка)
        End Try
    End Sub

    Private Shared Function Протокол() As String
        ' The protocol file is read as code page 1251 (Cyrillic Windows), so its Russian text
        ' compares equal to the literals in the asserts.
        Return IO.File.ReadAllText(Параметры.fileProtocol, Text.Encoding.GetEncoding(1251))
    End Function

    Private Shared Function Строки(с As Среда, sql As String) As String
        ' The caller's query must name its single column x. The outer select joins all rows with
        ' '|', so several rows can be checked with one string compare.
        Return CStr(с.Выполнить("SELECT group_concat(x, '|') FROM (" & sql & ")"))
    End Function

    ' J30: «Добавить новые» — добавляется только новый договор с его разделами, прежние не меняются.
    <Fact>
    Public Sub Импорт6ОИП_ДобавитьНовые()
        Using с As New Среда
            с.Данные()
            Импорт(с, Function(и) и.rb_ДобавитьНовые, Файл6ОИП)
            ' 15-А keeps its own location instead of "кв. 99" from the file, so existing contracts
            ' are left unchanged. 17-А appears with the file's "кв. 1".
            Assert.Equal("15-А кв. 12, выд. 3|16-А кв. 40|17-А кв. 1", Строки(с, "SELECT НомерДоговора || ' ' || Местоположение AS x FROM Договоры ORDER BY 1"))
            ' 15-А still has 120.5 rather than the file's 200, and only the new contract brings
            ' its characteristic (50).
            Assert.Equal("15-А 120.5|17-А 50.0", Строки(с, "SELECT НомерДоговора || ' ' || Значение AS x FROM Характеристика ORDER BY 1"))
            ' The lessee of the new contract is added to the registry exactly once.
            Assert.Equal(1L, с.Выполнить("SELECT COUNT(*) FROM РеестрЛесопользователей WHERE Id_LP = '42047700000001'"))
            Dim п = Протокол()
            Assert.Contains("Импорт информации из 6 ОИП", п)
            ' The protocol names the imported file, here the fixed name used by Импорт.
            Assert.Contains("Тест6ОИП.mdb", п)
            Assert.Contains("Импортировано:           1 строк в таблицу Договоры", п)
            Assert.Contains("Импорт завершен. Сформирован протокол загрузки.", с.Сообщения)
        End Using
    End Sub

    ' J30: «Заменить» — договоры лесничества заменяются договорами файла вместе с разделами.
    <Fact>
    Public Sub Импорт6ОИП_Заменить()
        Using с As New Среда
            с.Данные()
            Импорт(с, Function(и) и.rb_Заменить, Файл6ОИП)
            ' 16-А, which is absent from the file, is gone, and 15-А now has the file's location.
            Assert.Equal("15-А кв. 99|17-А кв. 1", Строки(с, "SELECT НомерДоговора || ' ' || Местоположение AS x FROM Договоры ORDER BY 1"))
            Assert.Equal("15-А 200.0|17-А 50.0", Строки(с, "SELECT НомерДоговора || ' ' || Значение AS x FROM Характеристика ORDER BY 1"))
            ' No termination rows remain once the forestry's contracts are replaced.
            Assert.Equal(0L, с.Выполнить("SELECT COUNT(*) FROM Прекращение"))
            Assert.Contains("Импортировано:           2 строк в таблицу Договоры", Протокол())
        End Using
    End Sub

    ' J30: «Обновить» — имеющиеся договоры и их разделы берутся из файла, новые не добавляются.
    <Fact>
    Public Sub Импорт6ОИП_Обновить()
        Using с As New Среда
            с.Данные()
            Импорт(с, Function(и) и.rb_Обновить, Файл6ОИП)
            ' 15-А takes the file's location, 16-А stays, and 17-А from the file is not added.
            Assert.Equal("15-А кв. 99|16-А кв. 40", Строки(с, "SELECT НомерДоговора || ' ' || Местоположение AS x FROM Договоры ORDER BY 1"))
            Assert.Equal("15-А 200.0", Строки(с, "SELECT НомерДоговора || ' ' || Значение AS x FROM Характеристика ORDER BY 1"))
            ' 15-А's work volumes are taken from the file, which has none, so the table ends up
            ' empty. The termination row checked next remains.
            Assert.Equal(0L, с.Выполнить("SELECT COUNT(*) FROM ОбъемыМероприятий"))
            Assert.Equal(1L, с.Выполнить("SELECT COUNT(*) FROM Прекращение"))
            Assert.Contains("Импортировано:           1 строк в таблицу Договоры", Протокол())
            Assert.Contains("Импорт завершен. Сформирован протокол загрузки.", с.Сообщения)
        End Using
    End Sub

    ' J30: файл версии 1.4–2.0 — старые коды работ (21000) переводятся в новые (21500) и не остаются рядом с ними.
    <Fact>
    Public Sub Импорт6ОИП_СтарыеКодыРабот()
        Using с As New Среда
            с.Данные()
            Импорт(с, Function(и) и.rb_ДобавитьНовые, Файл6ОИП & "UPDATE с_Версия SET Версия = '1.5';
INSERT INTO ОбъемыМероприятий VALUES ('42', '04', '17-А', '2022-01-01 00:00:00', '21000', 5, 4, 100);")
            ' A single "21500" as the whole concatenation proves that no row with 21000 is left
            ' next to the converted one.
            Assert.Equal("21500", Строки(с, "SELECT КодВидыМероприятий AS x FROM ОбъемыМероприятий WHERE НомерДоговора = '17-А'"))
        End Using
    End Sub

    ' J30: файл, который не является базой 6 ОИП, пропускается с записью в протоколе.
    <Fact>
    Public Sub Импорт6ОИП_ЧужойФайлОтвергнут()
        Using с As New Среда
            с.Данные()
            Импорт(с, Function(и) и.rb_Заменить, "CREATE TABLE Договоры (КодСубъектаРФ TEXT);", изПрограммы:=False)
            ' The two contracts from the test data are still there, even in "Заменить" mode.
            Assert.Equal(2L, с.Выполнить("SELECT COUNT(*) FROM Договоры"))
            ' The text must match the program's protocol message character for character.
            Assert.Contains("База не явлется АРМ 6 ОИП", Протокол())
        End Using
    End Sub

    ' J31: база 24 ОИП своего лесничества заменяет договоры, лесопользователей и разделы; протокол с числом строк.
    <Fact>
    Public Sub Импорт24ОИП()
        Using с As New Среда
            с.Данные()
            ' This file goes in the environment folder, not in Загрузка. Its path reaches the
            ' import through Ответить, not through the folder.
            Dim файл = IO.Path.Combine(с.Папка, "База24.mdb")
            База(файл, Скрипт24)
            Dim f = с.Главная()
            с.Ответить(файл)
            с.Нажать(f.btn_Импорт24ОИП)
            ' A single row shows that the two contracts from the test data were replaced by the
            ' one contract in the script.
            Assert.Equal("1-24 кв. 7 49", Строки(с, "SELECT НомерДоговора || ' ' || Местоположение || ' ' || КодСрокДействия AS x FROM Договоры"))
            Assert.Equal("Тайга", с.Выполнить("SELECT group_concat(Лесопользователь) FROM РеестрЛесопользователей"))
            Assert.Equal("1100 55.5|1200 10.0|1210 10.0", Строки(с, "SELECT КодХарактеристики || ' ' || Значение AS x FROM Характеристика ORDER BY 1"))
            Assert.Equal("010 3.0", Строки(с, "SELECT КодВидыНарушений || ' ' || ОбъемНарушения AS x FROM Нарушения"))
            Assert.Equal("300", с.Выполнить("SELECT group_concat(КодОснованияПрекращения) FROM Прекращение"))
            Dim п = Протокол()
            Assert.Contains("Импорт информации из 24 ОИП", п)
            Assert.Contains("Импортировано:           1 строк в таблицу Договоры", п)
            Assert.Contains("Импорт завершен. Сформирован протокол загрузки.", с.Сообщения)
        End Using
    End Sub

    ' J31: база 24 ОИП другого лесничества ничего не загружает.
    <Fact>
    Public Sub Импорт24ОИП_ДругоеЛесничество_НичегоНеМеняет()
        Using с As New Среда
            с.Данные()
            Dim файл = IO.Path.Combine(с.Папка, "База24.mdb")
            База(файл, Скрипт24 &
                 "UPDATE [Текущий АРМ] SET id_leshoz = '07';")
            Dim f = с.Главная()
            с.Ответить(файл)
            с.Нажать(f.btn_Импорт24ОИП)
            ' Both test contracts are untouched when the forestry does not match.
            Assert.Equal(2L, с.Выполнить("SELECT COUNT(*) FROM Договоры"))
            ' Only the last message is checked, so earlier messages from the import do not matter.
            Assert.Contains("загружено 0 договоров", с.Сообщения.Last())
        End Using
    End Sub
End Class
