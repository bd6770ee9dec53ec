''' <summary>Задания главной формы: запуск, организация, год и период, контроль, папки, сервис, выход.</summary>
Public Class ГлавнаяТесты

    ' J01: пустая база — словари в списках, открыт только выбор организации.
    <Fact>
    Public Sub Запуск_БезНастроек_ПоказываетСубъектыИЗакрываетРаботу()
        ' No с.Данные() call is made here, so с_Вход has no saved organisation, yet the subject
        ' list is still expected to hold four entries.
        Using с As New Среда
            Dim f = с.Главная()
            Assert.Equal(4, f.cmbox_Субъект.Items.Count)
            Assert.True(f.cmbox_Субъект.Enabled)
            Assert.False(f.panel_0_Год.Enabled)
            Assert.False(f.btn_Договоры.Enabled)
            ' The button caption shows the state: "Подтвердить" while no organisation is
            ' confirmed, "Изменить" once one is saved.
            Assert.Equal("Подтвердить", f.btn_Вход.Text)
        End Using
    End Sub

    ' J01: сохранённые субъект, лесничество, год и период читаются, работа открыта.
    <Fact>
    Public Sub Запуск_СНастройками_ОткрываетРаботу()
        Using с As New Среда
            с.Данные()
            Dim f = с.Главная()
            ' Параметры is read through its type name, so its values are global to the test
            ' process. The assembly turning off parallel test runs keeps tests from seeing each
            ' other's values.
            Assert.Equal("42", Параметры.codeSub)
            Assert.Equal("04", Параметры.codeLes)
            Assert.Equal("2024", Параметры.tmp_Год)
            ' With settings saved, the organisation and year selectors are expected locked and the
            ' work buttons open. Changing the organisation then goes through btn_Вход again.
            Assert.False(f.cmbox_Субъект.Enabled)
            Assert.False(f.cmbox_ГодR.Enabled)
            Assert.True(f.btn_Договоры.Enabled)
            Assert.True(f.Panel_3_Сервис.Enabled)
            Assert.Equal("Изменить", f.btn_Вход.Text)
        End Using
    End Sub

    ' J02: лесничества следуют за субъектом; подтверждение сохраняет организацию.
    <Fact>
    Public Sub ВыборСубъектаИЛесничества_Подтвердить()
        Using с As New Среда
            Dim f = с.Главная()
            ' Setting SelectedValue and then calling Application.DoEvents pumps pending window
            ' messages, so the form can refill the forestry list before it is read.
            f.cmbox_Субъект.SelectedValue = "42"
            Application.DoEvents()
            ' Items are cast to DataRowView, so the forestry combo is expected to be bound to a
            ' DataTable or DataView with an НаименованиеЛесничества column.
            Dim лесничества = f.cmbox_Лесничество.Items.Cast(Of DataRowView).Select(Function(r) r("НаименованиеЛесничества").ToString()).ToList()
            Assert.Contains("Кемеровское", лесничества)
            Assert.DoesNotContain("Белгородское", лесничества)
            f.cmbox_Лесничество.SelectedValue = "04"
            с.Нажать(f.btn_Вход)
            ' SQLite's || joins both codes into one scalar, so a single query checks that subject
            ' and forestry were saved together in one row: "42|04".
            Assert.Equal("42|04", с.Выполнить("SELECT КодСубъектаРФ || '|' || КодЛесничества FROM с_Вход"))
            Assert.Equal("42", Параметры.codeSub)
            Assert.True(f.panel_0_Год.Enabled)
            Assert.False(f.cmbox_Субъект.Enabled)
        End Using
    End Sub

    ' J03: смена организации спрашивает и очищает базу; отказ ничего не меняет.
    <Fact>
    Public Sub СменаОрганизации_ОчищаетБазуПослеСогласия()
        ' The Cancel reply is given first and the base must stay untouched. Only the later OK
        ' reply may clear it, so the order of the two clicks matters.
        Using с As New Среда
            с.Данные()
            Dim f = с.Главная()
            с.Ответить(DialogResult.Cancel)
            с.Нажать(f.btn_Вход)
            ' COUNT(*) comes back from SQLite as a 64-bit integer. Boxed Int32 and Int64 are never
            ' Equal, so every expected count here carries the L suffix.
            Assert.Equal(2L, с.Выполнить("SELECT COUNT(*) FROM Договоры"))
            с.Ответить(DialogResult.OK)
            с.Нажать(f.btn_Вход)
            ' After consent, both the contracts and the saved login row are gone, and
            ' Параметры.codeSub is reset to an empty string.
            Assert.Equal(0L, с.Выполнить("SELECT COUNT(*) FROM Договоры"))
            Assert.Equal(0L, с.Выполнить("SELECT COUNT(*) FROM с_Вход"))
            Assert.Equal("", Параметры.codeSub)
            Assert.True(f.cmbox_Субъект.Enabled)
            Assert.False(f.btn_Договоры.Enabled)
        End Using
    End Sub

    ' J04: год и период подтверждаются и открывают работу.
    <Fact>
    Public Sub ГодИПериод_Подтвердить()
        Using с As New Среда
            с.Данные()
            с.Выполнить("UPDATE с_Вход SET Год = '', Период = ''")
            Dim f = с.Главная()
            Assert.False(f.btn_Договоры.Enabled)
            ' The year is confirmed with btn_Год before the period is chosen and confirmed with
            ' btn_Период. After both, the pair is stored as "2025|1".
            f.cmbox_ГодR.SelectedValue = "2025"
            с.Нажать(f.btn_Год)
            f.cmbox_ПериодR.SelectedValue = "1"
            с.Нажать(f.btn_Период)
            Assert.Equal("2025|1", с.Выполнить("SELECT Год || '|' || Период FROM с_Вход"))
            Assert.Equal("2025", Параметры.codeYear)
            Assert.Equal("1", Параметры.codePeriod)
            Assert.True(f.btn_Договоры.Enabled)
            Assert.False(f.cmbox_ГодR.Enabled)
        End Using
    End Sub

    ' J05: смена года ведёт к очистке фактов прошлого года в выбранных разделах.
    <Fact>
    Public Sub НовыйГод_ОчищаетОтмеченныеФакты()
        ' A year is already saved here, so btn_Год opens frmИзменитьГод and hides the main form
        ' instead of confirming directly.
        Using с As New Среда
            с.Данные()
            Dim f = с.Главная()
            с.Нажать(f.btn_Год)
            Dim г = с.Открытая(Of frmИзменитьГод)()
            Assert.NotNull(г)
            Assert.False(f.Visible)
            г.CheckBox_АрПлата.Checked = True
            г.CheckBox_Древесина.Checked = True
            с.Нажать(г.btn_Очистить)
            ' АренднаяПлата was ticked, so it is emptied completely.
            Assert.Equal(0L, с.Выполнить("SELECT COUNT(*) FROM АренднаяПлата"))
            ' Древесина was ticked, but only the fact column of the wood row is nulled, while the
            ' planned value 500 stays.
            Assert.Equal(1L, с.Выполнить("SELECT COUNT(*) FROM ОбъемыЗаготовкиДревесины WHERE ВсегоФактВсего IS NULL AND ВсегоУстВсего = 500"))
            ' Нарушения was not ticked, so its single row survives.
            Assert.Equal(1L, с.Выполнить("SELECT COUNT(*) FROM Нарушения"))
            Assert.True(f.Visible)
            ' After the clearing, the year is blanked in Параметры, so a new year has to be
            ' confirmed.
            Assert.Equal("", Параметры.codeYear)
        End Using
    End Sub

    ' J11: контроль всех договоров пишет Ошибки.txt с ошибками договоров.
    <Fact>
    Public Sub КонтрольВсех_ПишетОшибки()
        ' The error file is written into с.Папка in code page 1251 and must name contract 15-А. A
        ' control pass also fills с_Контроль.
        Using с As New Среда
            с.Данные()
            Dim f = с.Главная()
            с.Нажать(f.btn_Контроль)
            Dim файл = IO.Path.Combine(с.Папка, "Ошибки.txt")
            Assert.True(IO.File.Exists(файл))
            Assert.Contains("15-А", IO.File.ReadAllText(файл, Text.Encoding.GetEncoding(1251)))
            ' The check date line is expected in the same short-date format that
            ' Now.ToShortDateString produces under the current culture.
            Assert.Contains("Дата проверки: " & Now.ToShortDateString, IO.File.ReadAllText(файл, Text.Encoding.GetEncoding(1251)))
            Assert.True(CLng(с.Выполнить("SELECT COUNT(*) FROM с_Контроль")) > 0)
        End Using
    End Sub

    ' J32: каждая кнопка открывает свою папку.
    <Fact>
    Public Sub Папки_КаждаяКнопкаСвоя()
        ' Three clicks are expected to leave exactly three entries in с.Сообщения, in click order,
        ' each naming the folder of its own button.
        Using с As New Среда
            с.Данные()
            Dim f = с.Главная()
            с.Нажать(f.btn_ПапкаВыходные)
            с.Нажать(f.btn_ПапкаЗагрузка)
            с.Нажать(f.btn_ПапкаАрхивы)
            Assert.Equal(3, с.Сообщения.Count)
            Assert.Contains("Выходные_документы", с.Сообщения(0))
            Assert.Contains("Загрузка", с.Сообщения(1))
            Assert.Contains("АрхивыДляПересылки", с.Сообщения(2))
        End Using
    End Sub

    ' J33: сжатие базы оставляет данные на месте.
    <Fact>
    Public Sub СжатьБазу_ДанныеСохраняются()
        ' The recursive CTE counts i from 1 to 5000, writing 5000 random 200-byte blobs (about 1
        ' MB) before the table is dropped. The freed pages keep the file large until it is
        ' compacted.
        Using с As New Среда
            с.Данные()
            с.Выполнить("CREATE TABLE Мусор (x); INSERT INTO Мусор WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 5000) SELECT randomblob(200) FROM n; DROP TABLE Мусор")
            ' The size is measured before the form opens, so the shrink is attributed to
            ' btn_СжатьБазу alone.
            Dim до = New IO.FileInfo(Параметры.strBD).Length
            Dim f = с.Главная()
            с.Нажать(f.btn_СжатьБазу)
            Assert.True(New IO.FileInfo(Параметры.strBD).Length < до)
            Assert.Equal(2L, с.Выполнить("SELECT COUNT(*) FROM Договоры"))
        End Using
    End Sub

    ' J34: очистка базы после согласия; форма возвращается к выбору организации.
    <Fact>
    Public Sub ОчиститьБазу()
        ' After OK, both contracts and the forest-user registry are expected empty, and the form
        ' goes back to the organisation choice.
        Using с As New Среда
            с.Данные()
            Dim f = с.Главная()
            с.Ответить(DialogResult.OK)
            с.Нажать(f.btn_ОчиститьБД)
            Assert.Equal(0L, с.Выполнить("SELECT COUNT(*) FROM Договоры"))
            Assert.Equal(0L, с.Выполнить("SELECT COUNT(*) FROM РеестрЛесопользователей"))
            Assert.True(f.cmbox_Субъект.Enabled)
        End Using
    End Sub

    ' J35: словари субъектов и лесничеств заменяются листами выбранного .xls, списки формы — следом.
    <Fact>
    Public Sub ОбновитьСловари_ИзФайлаXls()
        Using с As New Среда
            с.Данные()
            ' A real .xls file is built with NPOI's HSSF workbook. Each tuple's Item1 holds the
            ' sheet name followed by column headers, and Item2 holds one data row.
            Dim файл = IO.Path.Combine(с.Папка, "Словари.xls")
            Dim книга As New NPOI.HSSF.UserModel.HSSFWorkbook
            For Each лист In {({"Словарь_СубъектовРФ", "КодСубъектаРФ", "НаименованиеСубъектаРФ"}, {"42", "Кузбасс"}),
                              ({"Словарь_Лесничеств", "КодСубъектаРФ", "КодЛесничества", "НаименованиеЛесничества"}, {"42", "04", "Новое лесничество"})}
                Dim ws = книга.CreateSheet(лист.Item1(0))
                Dim заголовок = ws.CreateRow(0), строка = ws.CreateRow(1)
                ' The loop starts at 1 because Item1(0) is the sheet name. Header i goes to cell
                ' i-1 beside value Item2(i-1); for example, the forestry sheet gets three columns.
                For i = 1 To лист.Item1.Length - 1
                    заголовок.CreateCell(i - 1).SetCellValue(лист.Item1(i))
                    строка.CreateCell(i - 1).SetCellValue(лист.Item2(i - 1))
                Next
            Next
            Using fs = IO.File.Create(файл) : книга.Write(fs) : End Using
            Dim f = с.Главная()
            с.Ответить(файл)
            с.Нажать(f.btn_ОбновитьСловари)
            ' group_concat over the whole table returning only "Кузбасс" shows the old subjects
            ' were replaced, not appended to.
            Assert.Equal("Кузбасс", с.Выполнить("SELECT group_concat(НаименованиеСубъектаРФ) FROM Словарь_СубъектовРФ"))
            Assert.Equal("Новое лесничество", с.Выполнить("SELECT group_concat(НаименованиеЛесничества) FROM Словарь_Лесничеств"))
            ' The load journal is expected to store the bare file name, without its folder.
            Assert.Equal("Словари.xls", с.Выполнить("SELECT Имя_Файла FROM с_Журнал_Загрузки_Словарей"))
            Assert.Equal("Кузбасс", f.cmbox_Субъект.Text)
        End Using
    End Sub

    ' J36: перечень видов использования пересчитывается по разделам договора.
    <Fact>
    Public Sub ОбновитьВидыИспользования()
        ' The list of use types is blanked first, so any non-empty result must come from
        ' recalculation over the contract's sections.
        Using с As New Среда
            с.Данные()
            с.Выполнить("UPDATE Договоры SET ПереченьВидовИспользования = ''")
            Dim f = с.Главная()
            с.Нажать(f.btn_ОбновитьВидыИсп)
            ' Lower-casing and matching the stem "древесин" accepts any case or word ending in the
            ' rebuilt text.
            Assert.Contains("древесин", CStr(с.Выполнить("SELECT ПереченьВидовИспользования FROM Договоры WHERE НомерДоговора = '15-А'")).ToLower())
        End Using
    End Sub

    ' J37: удаляются только договоры без лесопользователя.
    <Fact>
    Public Sub УдалитьДоговорыБезЛесопользователя()
        Using с As New Среда
            с.Данные()
            с.Выполнить("UPDATE Договоры SET Id_LP = NULL WHERE НомерДоговора = '16-А'")
            Dim f = с.Главная()
            с.Нажать(f.btn_УдалитьДогБезЛП)
            Assert.Equal("15-А", с.Выполнить("SELECT group_concat(НомерДоговора) FROM Договоры"))
        End Using
    End Sub

    ' J38: удаление всех договоров и лесопользователей — только после подтверждения.
    <Fact>
    Public Sub УдалитьВсеДанные_ПослеПодтверждения()
        Using с As New Среда
            с.Данные()
            Dim f = с.Главная()
            с.Ответить(DialogResult.Cancel)
            с.Нажать(f.btn_УдалитьВсеДанные)
            Assert.Equal(2L, с.Выполнить("SELECT COUNT(*) FROM Договоры"))
            с.Ответить(DialogResult.OK)
            с.Нажать(f.btn_УдалитьВсеДанные)
            Assert.Equal(0L, с.Выполнить("SELECT COUNT(*) FROM Договоры"))
            Assert.Equal(0L, с.Выполнить("SELECT COUNT(*) FROM РеестрЛесопользователей"))
        End Using
    End Sub

    ' J39: выход закрывает главную форму.
    <Fact>
    Public Sub Выход()
        ' No с.Данные() call is needed here, since exit must work from the initial state.
        Using с As New Среда
            Dim f = с.Главная()
            с.Нажать(f.btn_Выход)
            ' IsDisposed shows the form was closed, not merely hidden.
            Assert.True(f.IsDisposed)
        End Using
    End Sub
End Class
