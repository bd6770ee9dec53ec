''' <summary>Задание J15: реестр лесопользователей — список, фильтр, ввод, правка, удаление, проверки ИНН, замена.</summary>
Public Class ЛесопользователиТесты

    ''' <summary>
    ''' Opens the registry the way a user does, through the main form's button, and returns the form
    ''' that was then opened.
    ''' </summary>
    Private Shared Function Открыть(с As Среда) As frmЛесопользователи
        Dim г = с.Главная()
        с.Нажать(г.btn_Лесопользователи)
        Return с.Открытая(Of frmЛесопользователи)()
    End Function

    Private Shared Function Файл(путь As String) As String
        ' Report text files are read as code page 1251, so Cyrillic names compare correctly with
        ' the literals.
        Return IO.File.ReadAllText(путь, Text.Encoding.GetEncoding(1251))
    End Function

    ' J15: кнопка главной формы открывает реестр с лесничеством лесопользователя; закрытие возвращает главную.
    <Fact>
    Public Sub Открыть_ПоказываетРеестр()
        Using с As New Среда
            с.Данные()
            Dim f = Открыть(с)
            Assert.NotNull(f)
            ' While the registry is open, the main form is hidden. It is checked again after
            ' closing.
            Assert.False(Pr_6BRIDEMEX_tmp.My.MyProject.Forms.frmГлавная.Visible)
            ' The test data have one lessee, so the grid shows exactly one row.
            Assert.Equal(1, f.dtGrid_Лесополь.Rows.Count)
            Assert.Equal("Кемеровское", f.dtGrid_Лесополь.Rows(0).Cells("НаименованиеЛесничества").Value)
            Assert.Equal("4205001235", f.dtGrid_Лесополь.Rows(0).Cells("ИНН").Value)
            ' The replace button is off here. In the replace tests it is on after
            ' с_Вход.КодЛесничества is set to '*'.
            Assert.False(f.btn_ЗаменаЛесп.Enabled)
            с.Нажать(f.btn_Close)
            Assert.True(Pr_6BRIDEMEX_tmp.My.MyProject.Forms.frmГлавная.Visible)
        End Using
    End Sub

    ' J15: фильтр по части имени и по ИНН, сброс фильтра.
    <Fact>
    Public Sub Фильтр_ПоИмениИИНН()
        Using с As New Среда
            с.Данные()
            с.Выполнить("INSERT INTO РеестрЛесопользователей VALUES ('42047707083893', '42', '04', 'Тайга', 'г. Москва', 'г. Москва', '7707083893', 'ПАО', 'Публичное акционерное общество')")
            Dim f = Открыть(с)
            Assert.Equal(2, f.dtGrid_Лесополь.Rows.Count)
            ' The item text must match the combo box entry exactly, spelling included.
            f.cmbox_Фильтр.SelectedItem = "Леспользователь"
            ' "край" matches only "Лесной край", not "Тайга".
            f.txtbox_Фильтр.Text = "край"
            с.Нажать(f.btn_Искать)
            Assert.Equal(1, f.dtGrid_Лесополь.Rows.Count)
            Assert.Equal("Лесной край", f.dtGrid_Лесополь.Rows(0).Cells("Лесопользователь").Value)
            f.cmbox_Фильтр.SelectedItem = "ИНН"
            f.txtbox_Фильтр.Text = "7707083893"
            с.Нажать(f.btn_Искать)
            Assert.Equal(1, f.dtGrid_Лесополь.Rows.Count)
            Assert.Equal("Тайга", f.dtGrid_Лесополь.Rows(0).Cells("Лесопользователь").Value)
            с.Нажать(f.Button2)
            Assert.Equal(2, f.dtGrid_Лесополь.Rows.Count)
        End Using
    End Sub

    ' J15: новый лесопользователь сохраняется с ключом субъект + лесничество + ИНН.
    <Fact>
    Public Sub Добавить_СохраняетВРеестр()
        Using с As New Среда
            с.Данные()
            Dim f = Открыть(с)
            с.Нажать(f.btn_ДобавитьЛесп_1)
            f.txtbox_Лесопользователь.Text = "Тайга"
            f.txtbox_ЮрАдрес.Text = "г. Москва"
            f.txtbox_ФактАдрес.Text = "г. Кемерово"
            f.txtbox_ИНН.Text = "7707083893"
            ' FindStringExact picks the item by its full text. The full legal form is not typed,
            ' and the assert below expects it filled in from the short form.
            f.cmbox_ОПФкраткое.SelectedIndex = f.cmbox_ОПФкраткое.FindStringExact("ПАО")
            с.Нажать(f.btn_Сохранить)
            ' The key is the subject, then the forestry, then the INN: '42' + '04' + '7707083893'
            ' gives '42047707083893'. The legal address is not part of the checked string.
            Assert.Equal("42|04|Тайга|г. Кемерово|ПАО|Публичное акционерное общество",
                         с.Выполнить("SELECT КодСубъектаРФ || '|' || КодЛесничества || '|' || Лесопользователь || '|' || ФактическийАдрес || '|' || ОПФ_краткое || '|' || ОПФ_полное FROM РеестрЛесопользователей WHERE Id_LP = '42047707083893'"))
            Assert.Equal(2, f.dtGrid_Лесополь.Rows.Count)
            ' After saving, the grid is refreshed and the new record is the selected row.
            Assert.Equal("42047707083893", f.dtGrid_Лесополь.SelectedRows(0).Cells("Id_LP").Value)
            Assert.Empty(с.Сообщения)
        End Using
    End Sub

    ' J15: ввод лесопользователя с уже существующим ключом отклоняется.
    <Fact>
    Public Sub Добавить_ПовторКлюча_Отклоняется()
        Using с As New Среда
            с.Данные()
            Dim f = Открыть(с)
            с.Нажать(f.btn_ДобавитьЛесп_2)
            f.txtbox_Лесопользователь.Text = "Двойник"
            f.txtbox_ФактАдрес.Text = "г. Кемерово"
            ' '42' + '04' + '4205001235' gives the key 42044205001235, which the test data already
            ' hold, so the save must be refused.
            f.txtbox_ИНН.Text = "4205001235"
            с.Нажать(f.btn_Сохранить)
            Assert.Equal(1L, с.Выполнить("SELECT COUNT(*) FROM РеестрЛесопользователей"))
            Assert.Equal("Лесной край", с.Выполнить("SELECT Лесопользователь FROM РеестрЛесопользователей"))
            ' Assert.Single requires exactly one message, the refusal.
            Assert.Contains("уже существует", Assert.Single(с.Сообщения))
        End Using
    End Sub

    ' J15: правка выделенного лесопользователя, новый ИНН меняет его ключ.
    <Fact>
    Public Sub Править_ОбновляетЗапись()
        Using с As New Среда
            с.Данные()
            Dim f = Открыть(с)
            ' Editing and deleting act on the selected grid row, so it is selected before the
            ' button.
            f.dtGrid_Лесополь.Rows(0).Selected = True
            с.Нажать(f.btn_ПравкаЛесполь)
            Assert.Equal("Лесной край", f.txtbox_Лесопользователь.Text)
            Assert.Equal("ООО", f.cmbox_ОПФкраткое.Text)
            f.txtbox_Лесопользователь.Text = "Лесной край 2"
            ' A new INN changes the key: '42' + '04' + '4205000070' gives '42044205000070'.
            f.txtbox_ИНН.Text = "4205000070"
            с.Нажать(f.btn_Сохранить)
            Assert.Equal("42044205000070|Лесной край 2|4205000070|Общество с ограниченной ответственностью",
                         с.Выполнить("SELECT Id_LP || '|' || Лесопользователь || '|' || ИНН || '|' || ОПФ_полное FROM РеестрЛесопользователей"))
            Assert.Equal(1, f.dtGrid_Лесополь.Rows.Count)
        End Using
    End Sub

    ' J15: удаление выделенного лесопользователя после подтверждения; он пропадает и из базы, и из списка.
    <Fact>
    Public Sub Удалить_ПослеПодтверждения()
        Using с As New Среда
            с.Данные()
            с.Выполнить("INSERT INTO РеестрЛесопользователей VALUES ('42047707083893', '42', '04', 'Тайга', '', 'а', '7707083893', 'ПАО', 'п')")
            Dim f = Открыть(с)
            f.dtGrid_Лесополь.Rows(0).Selected = True
            с.Ответить(DialogResult.No)
            с.Нажать(f.btn_УдалитьЛесполь)
            Assert.Equal(2L, с.Выполнить("SELECT COUNT(*) FROM РеестрЛесопользователей"))
            Assert.Contains("(всего: 2)", с.Сообщения(0))
            с.Ответить(DialogResult.Yes)
            с.Нажать(f.btn_УдалитьЛесполь)
            ' After Yes, the selected first row, Лесной край, is gone from the table and Тайга
            ' stays.
            Assert.Equal("42047707083893", с.Выполнить("SELECT group_concat(Id_LP) FROM РеестрЛесопользователей"))
            ' The grid holds only Тайга, so it was reloaded after the delete.
            Assert.Equal("Тайга", Assert.Single(f.dtGrid_Лесополь.Rows.Cast(Of DataGridViewRow)).Cells("Лесопользователь").Value)
        End Using
    End Sub

    ' J15: проверка ИНН пишет в Проверка ИНН.txt только неверные ИНН (ФЛ не проверяются, и без ИНН тоже).
    <Fact>
    Public Sub ПроверкаИНН_ПишетНеверные()
        Using с As New Среда
            с.Данные()
            с.Выполнить("INSERT INTO РеестрЛесопользователей VALUES " &
                        "('42044205000000', '42', '04', 'Неверный10', '', 'а', '4205000000', 'ООО', 'о'), " &
                        "('42045001007322', '42', '04', 'Верный12', '', 'а', '500100732259', 'ИП', 'и'), " &
                        "('42045001007323', '42', '04', 'Неверный12', '', 'а', '500100732258', 'ИП', 'и'), " &
                        "('4204123', '42', '04', 'Физлицо', '', 'а', '123', 'ФЛ', 'ф'), " &
                        "('4204124', '42', '04', 'ФизлицоБезИНН', '', 'а', NULL, 'ФЛ', 'ф')")
            Dim f = Открыть(с)
            с.Нажать(f.btn_ПроверитьИНН)
            ' The check writes its result into the environment folder under this fixed name.
            Dim текст = Файл(IO.Path.Combine(с.Папка, "Проверка ИНН.txt"))
            Assert.Contains("42044205000000 - ООО - Неверный10 - 4205000000", текст)
            Assert.Contains("Неверный12 - 500100732258", текст)
            ' Removing "Неверный12" first means the check looks only at other occurrences, so a
            ' valid 12-digit INN must not be listed.
            Assert.DoesNotContain("Верный12", текст.Replace("Неверный12", ""))
            ' The valid INN 4205001235 from the test data is not listed, nor are the ФЛ records.
            Assert.DoesNotContain("Лесной край", текст)
            Assert.DoesNotContain("Физлицо", текст)
            ' Exactly one message, and it counts 2 invalid INNs: Неверный10 and Неверный12.
            Assert.Contains("Неверно: (2", Assert.Single(с.Сообщения))
        End Using
    End Sub

    ' J15 (правило CheckINN): контрольные цифры 10- и 12-значного ИНН, остаток 10 даёт цифру 0.
    <Fact>
    Public Sub CheckINN_КонтрольныеЦифры()
        ' CheckINN writes its explanation into this variable, which the asserts read after the
        ' false results.
        Dim сообщение As String = ""
        Assert.True(m_Functions.CheckINN("4205001235", сообщение))
        Assert.True(m_Functions.CheckINN("4205000070", сообщение))
        Assert.False(m_Functions.CheckINN("4205001236", сообщение))
        Assert.Equal("Неверный ИНН", сообщение)
        Assert.True(m_Functions.CheckINN("500100732259", сообщение))
        Assert.False(m_Functions.CheckINN("500100732266", сообщение))
        ' The 11-digit value fails on length before any check digit, and the message says so.
        Assert.False(m_Functions.CheckINN("50010073225", сообщение))
        Assert.StartsWith("Количество символов", сообщение)
    End Sub

    ' J15: повторяющиеся ИНН пишутся в Повтор ИНН.txt, по одному на строку.
    <Fact>
    Public Sub ПовторИНН_ПишетПовторы()
        Using с As New Среда
            с.Данные()
            с.Выполнить("INSERT INTO РеестрЛесопользователей VALUES " &
                        "('42034205001235', '42', '03', 'Лесной край', '', 'а', '4205001235', 'ООО', 'о'), " &
                        "('42047707083893', '42', '04', 'Тайга', '', 'а', '7707083893', 'ПАО', 'п')")
            Dim f = Открыть(с)
            с.Нажать(f.btn_ПроверитьПовторИНН)
            ' Both Windows and Unix line ends are split and empty lines dropped, so a trailing
            ' newline does not change the count.
            Dim строки = Файл(IO.Path.Combine(с.Папка, "Повтор ИНН.txt")).Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Assert.Equal(2, строки.Length)
            Assert.Equal("4205001235", строки(1))
            ' "Повторы: 1 " counts one repeated INN, not two records.
            Assert.Contains("Повторы: 1 ", Assert.Single(с.Сообщения))
        End Using
    End Sub

    ' J15: замена — договоры заменяемого переходят к оставляемому, заменяемый удаляется.
    <Fact>
    Public Sub Замена_ПереноситДоговорыИУдаляет()
        Using с As New Среда
            с.Данные()
            с.Выполнить("UPDATE с_Вход SET КодЛесничества = '*'; INSERT INTO РеестрЛесопользователей VALUES ('42004205001235', '42', '00', 'Лесной край (общий)', '', 'а', '4205001235', 'ООО', 'о')")
            Dim f = Открыть(с)
            Assert.True(f.btn_ЗаменаЛесп.Enabled)
            с.Нажать(f.btn_ЗаменаЛесп)
            For Each r As DataGridViewRow In f.dtGrid_Лесополь.Rows
                ' Each grid row gets exactly one mark: the 00 record is kept and every other row
                ' is marked for replacement.
                r.Cells(If(CStr(r.Cells("Id_LP").Value) = "42004205001235", "chk_Stayed", "chk_Delete")).Value = True
            Next
            с.Ответить(DialogResult.OK)
            с.Нажать(f.btn_ЗаменаЛеспль)
            ' Only the kept record remains in the registry.
            Assert.Equal("42004205001235", с.Выполнить("SELECT group_concat(Id_LP) FROM РеестрЛесопользователей"))
            ' Both contracts of the test data, 15-А and 16-А, now point to the kept record.
            Assert.Equal(2L, с.Выполнить("SELECT COUNT(*) FROM Договоры WHERE Id_LP = '42004205001235'"))
            Assert.Equal(1, f.dtGrid_Лесополь.Rows.Count)
            Assert.Contains("успешно", с.Сообщения.Last())
        End Using
    End Sub

    ' J15 (правило замены): оставляемый не из лесничества 00 заменяется своей копией с ключом лесничества 00.
    <Fact>
    Public Sub Замена_ОставляемыйИзЛесничества_ПереноситсяВ00()
        Using с As New Среда
            с.Данные()
            с.Выполнить("UPDATE с_Вход SET КодЛесничества = '*'; INSERT INTO РеестрЛесопользователей VALUES ('42034205001235', '42', '03', 'Лесной край', '', 'а', '4205001235', 'ООО', 'о')")
            с.Выполнить("UPDATE Договоры SET Id_LP = '42034205001235' WHERE НомерДоговора = '16-А'")
            Dim f = Открыть(с)
            с.Нажать(f.btn_ЗаменаЛесп)
            For Each r As DataGridViewRow In f.dtGrid_Лесополь.Rows
                ' This time the kept record is the forestry 04 one, not a 00 record.
                r.Cells(If(CStr(r.Cells("Id_LP").Value) = "42044205001235", "chk_Stayed", "chk_Delete")).Value = True
            Next
            с.Ответить(DialogResult.OK)
            с.Нажать(f.btn_ЗаменаЛеспль)
            Assert.Equal("42004205001235|00|Лесной край|г. Кемерово",
                         с.Выполнить("SELECT group_concat(Id_LP || '|' || КодЛесничества || '|' || Лесопользователь || '|' || ФактическийАдрес) FROM РеестрЛесопользователей"))
            ' Both contracts, including the one moved to the 03 record, end up on the new 00 key.
            Assert.Equal(2L, с.Выполнить("SELECT COUNT(*) FROM Договоры WHERE Id_LP = '42004205001235'"))
        End Using
    End Sub

    ' J15: удаляются только лесопользователи без договоров.
    <Fact>
    Public Sub УдалитьБезДоговоров()
        Using с As New Среда
            с.Данные()
            с.Выполнить("INSERT INTO РеестрЛесопользователей VALUES ('42047707083893', '42', '04', 'Тайга', '', 'а', '7707083893', 'ПАО', 'п')")
            Dim f = Открыть(с)
            с.Ответить(DialogResult.OK)
            с.Нажать(f.btn_УдалитьЛеспБезДог)
            ' Only the lessee with contracts remains, so Тайга, who has none, is gone.
            Assert.Equal("42044205001235", с.Выполнить("SELECT group_concat(Id_LP) FROM РеестрЛесопользователей"))
            Assert.Equal(1, f.dtGrid_Лесополь.Rows.Count)
        End Using
    End Sub
End Class
