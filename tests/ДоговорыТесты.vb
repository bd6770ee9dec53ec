''' <summary>Задания списка договоров и формы договора: список, ввод, разделы, прежний договор, лесопользователь, контроль, удаление.</summary>
Public Class ДоговорыТесты

    ''' <summary>Список договоров, открытый с главной формы.</summary>
    Private Shared Function Список(с As Среда) As frmДоговоры
        с.Нажать(с.Главная().btn_Договоры)
        ' Clicks btn_Договоры on the main form and returns the contract list that opens.
        Return с.Открытая(Of frmДоговоры)()
    End Function

    ''' <summary>Договор, выделенный в списке и открытый кнопкой «Информация о договоре».</summary>
    Private Shared Function Открыть(с As Среда, номер As String) As frmВводПравкаДоговора
        ' ClearSelection runs first so only the target row is selected when btn_ИнфоДоговор reads
        ' the selection. First throws if the number is not in the list.
        Dim сп = Список(с)
        сп.dtGrid.ClearSelection()
        сп.dtGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("НомерДоговора").Value.ToString = номер).Selected = True
        с.Нажать(сп.btn_ИнфоДоговор)
        Return с.Открытая(Of frmВводПравкаДоговора)()
    End Function

    ''' <summary>Новый договор из списка: кнопка «Новый договор».</summary>
    Private Shared Function Новый(с As Среда) As frmВводПравкаДоговора
        с.Нажать(Список(с).btn_NewContract)
        Return с.Открытая(Of frmВводПравкаДоговора)()
    End Function

    ''' <summary>Строка грида раздела по коду строки справочника.</summary>
    Private Shared Function Строка(grid As DataGridView, код As String) As DataGridViewRow
        ' Rows are matched on their first cell, which holds the reference code. A missing code
        ' makes First throw, failing the test at that point.
        Return grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value.ToString = код)
    End Function

    ''' <summary>Действие над модальной формой типа T, когда она появится.</summary>
    Private Shared Function КогдаОткроется(Of T As Form)(действие As Action(Of T)) As Timer
        ' A modal dialog blocks с.Нажать until it closes, so the action runs from a Windows Forms
        ' timer ticking inside the dialog's message loop. It checks every 50 ms, and the timer is
        ' returned so a caller can stop it if the dialog never appears.
        Dim таймер As New Timer With {.Interval = 50}
        AddHandler таймер.Tick, Sub()
                                    ' Only a visible instance of T counts, so a hidden or already
                                    ' closed copy does not trigger the action.
                                    Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                    ' The timer is stopped before the action runs, so the action
                                    ' runs at most once even if it takes longer than one interval.
                                    If f Is Nothing Then Return
                                    таймер.Stop()
                                    действие(f)
                                End Sub
        таймер.Start()
        Return таймер
    End Function

    ''' <summary>
    ''' Reads the error file again on each call, so every assertion sees the latest control pass.
    ''' </summary>
    Private Shared Function Ошибки(с As Среда) As String
        Return IO.File.ReadAllText(IO.Path.Combine(с.Папка, "Ошибки.txt"), Text.Encoding.GetEncoding(1251))
    End Function

    ' J06: список показывает договоры базы с лесопользователем и признаком прекращения.
    <Fact>
    Public Sub Список_ПоказываетДоговорыБазы()
        Using с As New Среда
            с.Данные()
            Dim г = с.Главная()
            Dim сп = Список(с)
            Assert.NotNull(сп)
            Assert.False(г.Visible)
            Dim строки = сп.dtGrid.Rows.Cast(Of DataGridViewRow).ToList()
            ' Both contracts are expected in the order 15-А, then 16-А.
            Assert.Equal({"15-А", "16-А"}, строки.Select(Function(r) r.Cells("НомерДоговора").Value.ToString).ToArray())
            Assert.Equal("Лесной край", строки(0).Cells("Лесопользователь").Value)
            ' The Прекращен column is text: empty for an active contract and "Да" for a terminated
            ' one.
            Assert.Equal("", строки(0).Cells("Прекращен").Value)
            Assert.Equal("Да", строки(1).Cells("Прекращен").Value)
        End Using
    End Sub

    ' J07: новый договор сохраняется с общей страницы — строка в Договоры с введёнными значениями.
    <Fact>
    Public Sub НовыйДоговор_СохраняетсяСОбщейСтраницы()
        Using с As New Среда
            с.Данные()
            Dim ф = Новый(с)
            ' A new contract opens titled as new entry, and the three section labels are checked
            ' by their codes 17000, 18000 and 20000.
            Assert.Equal("Ввод нового договора", ф.Text)
            Assert.Equal({"Объекты, не связанные с созданием лесной инфраструктуры", "Иные виды использования лесов", "Аквакультура (рыбоводство)"},
                         {ф.lbl_17000.Text, ф.lbl_18000.Text, ф.lbl_20000.Text})
            ф.txtbox_НомерДоговора.Text = "17-Б"
            ф.datepicker_ДатаДоговора.Value = #2023-04-20#
            ф.cmbox_Лесопользователь.SelectedValue = "42044205001235"
            ф.cmbox_ОснованиеПредоставления.SelectedValue = "2"
            ф.cmbox_ВидПользования.SelectedValue = "1"
            ф.cmbox_СрокДействия.SelectedValue = 10
            ф.txtbox_Местоположение.Text = "кв. 7"
            с.Нажать(ф.btn_0_СохранитьДанные)
            Assert.Empty(с.Сообщения)
            ' date() turns the stored date into ISO form "2023-04-20". The trailing 0 shows a new
            ' contract is saved as not terminated.
            Assert.Equal("04|2023-04-20|42044205001235|2|1|10|кв. 7|0",
                         с.Выполнить("SELECT КодЛесничества || '|' || date(ДатаДоговора) || '|' || Id_LP || '|' || КодОснованияПредоставленияУчастка || '|' || КодВидПраваПользования || '|' || КодСрокДействия || '|' || Местоположение || '|' || Прекращен FROM Договоры WHERE НомерДоговора = '17-Б'"))
            ' After a successful save the title switches to editing, so later saves update this
            ' row instead of inserting another.
            Assert.Equal("Редактирование договора", ф.Text)
            с.Нажать(ф.btn_Close)
            ' Closing the form returns to the list, which must now show three rows.
            Assert.Equal(3, с.Открытая(Of frmДоговоры)().dtGrid.Rows.Count)
        End Using
    End Sub

    ' J07: договор с тем же номером и датой в лесничестве не сохраняется второй раз.
    <Fact>
    Public Sub НовыйДоговор_ПовторКлючаОтклонён()
        ' 15-А dated 2020-03-05 already exists in this forestry, so the save must be refused with
        ' one "уже есть" message and the form stays in new-entry mode.
        Using с As New Среда
            с.Данные()
            Dim ф = Новый(с)
            ф.txtbox_НомерДоговора.Text = "15-А"
            ф.datepicker_ДатаДоговора.Value = #2020-03-05#
            ф.cmbox_Лесопользователь.SelectedValue = "42044205001235"
            с.Нажать(ф.btn_0_СохранитьДанные)
            Assert.Contains("уже есть", с.Сообщения.Single())
            Assert.Equal(2L, с.Выполнить("SELECT COUNT(*) FROM Договоры"))
            Assert.Equal("Ввод нового договора", ф.Text)
        End Using
    End Sub

    ' J07: разделы 2–8 закрыты, пока общие сведения нового договора не сохранены.
    <Fact>
    Public Sub НовыйДоговор_РазделыЗакрытыДоСохранения()
        Using с As New Среда
            с.Данные()
            Dim ф = Новый(с)
            ф.tabcntrl_Pages.SelectedIndex = 1
            Application.DoEvents()
            Assert.Equal(0, ф.tabcntrl_Pages.SelectedIndex)
            Assert.Contains("Сначала сохраните", с.Сообщения.Single())
        End Using
    End Sub

    ' J08: раздел договора загружается в грид, правка сохраняется в свою таблицу, очистка её опустошает.
    <Fact>
    Public Sub Раздел_ЗагрузкаПравкаСохранениеОчистка()
        Using с As New Среда
            с.Данные()
            Dim ф = Открыть(с, "15-А")
            Assert.Equal("Редактирование договора", ф.Text)
            Assert.Equal("кв. 12, выд. 3", ф.txtbox_Местоположение.Text)
            ф.tabcntrl_Pages.SelectedIndex = 6
            Application.DoEvents()
            Dim р = Строка(ф.dtGrid_7, "010")
            Assert.Equal(2.0, CDbl(р.Cells("ОбъемНарушения").Value))
            р.Cells("ОбъемНарушения").Value = 3
            с.Нажать(ф.btn_7_СохранитьДанные)
            ' ОбъемНарушения is stored as REAL, so it reads back as "3.0", next to a damage sum of
            ' 15000.0.
            Assert.Equal("010|3.0|15000.0", с.Выполнить("SELECT КодВидыНарушений || '|' || ОбъемНарушения || '|' || СуммаНачисленногоУщерба FROM Нарушения WHERE НомерДоговора = '15-А'"))
            с.Нажать(ф.btn_7_ОчиститьДанные)
            с.Нажать(ф.btn_7_СохранитьДанные)
            Assert.Equal(0L, с.Выполнить("SELECT COUNT(*) FROM Нарушения"))
            Assert.Empty(с.Сообщения)
        End Using
    End Sub

    ' J08: раздел 2 — строки сводятся в итоги, площадь 1100 сохраняется в SqrAll договора; строка 1170 открыта при дальней подготовке.
    <Fact>
    Public Sub Раздел2_ИтогиИПлощадьДоговора()
        Using с As New Среда
            с.Данные()
            Dim ф = Открыть(с, "15-А")
            ф.tabcntrl_Pages.SelectedIndex = 1
            Application.DoEvents()
            Строка(ф.dtGrid_2, "1100").Cells("Значение").Value = ""
            Строка(ф.dtGrid_2, "1210").Cells("Значение").Value = "50"
            Строка(ф.dtGrid_2, "1310").Cells("Значение").Value = "10,5"
            ' Значение, которое не читается числом: ошибка, раздел в базе прежний
            Строка(ф.dtGrid_2, "1120").Cells("Значение").Value = "1O"
            с.Нажать(ф.btn_2_СохранитьДанные)
            ' "1O" holds a letter O, so it does not parse. The single message quotes it, and the
            ' table keeps only its original row 1100=120.5, so a failed save writes nothing.
            Assert.Contains("1O", с.Сообщения.Single())
            Assert.Equal("1100=120.5", с.Выполнить("SELECT group_concat(КодХарактеристики || '=' || Значение) FROM Характеристика"))
            с.Сообщения.Clear()
            Строка(ф.dtGrid_2, "1120").Cells("Значение").Value = ""
            с.Нажать(ф.btn_2_СохранитьДанные)
            ' Traced result: 1200 becomes 50 from 1210. 1100 becomes 50 + 10.5 = 60.5 and is
            ' copied into the contract's SqrAll, so the blanked 1100 cell is recomputed rather
            ' than taken as entered.
            Assert.Equal(50.0, CDbl(с.Выполнить("SELECT Значение FROM Характеристика WHERE КодХарактеристики = '1200'")))
            Assert.Equal(60.5, CDbl(с.Выполнить("SELECT Значение FROM Характеристика WHERE КодХарактеристики = '1100'")))
            Assert.Equal(60.5, CDbl(с.Выполнить("SELECT SqrAll FROM Договоры WHERE НомерДоговора = '15-А'")))
            Assert.Empty(с.Сообщения)
            ' Строка 1170 закрыта без дальней подготовки и открывается, когда её отмечают
            Assert.True(Строка(ф.dtGrid_2, "1170").ReadOnly)
            ф.checkbox_ДальГа.Checked = True
            ф.dtGrid_2.Refresh()
            Assert.False(Строка(ф.dtGrid_2, "1170").ReadOnly)
        End Using
    End Sub

    ' J08: раздел 2 — средний запас больше 700 м³/га сохраняется только после согласия.
    <Fact>
    Public Sub Раздел2_БольшойЗапас_СохраняетсяПослеСогласия()
        Using с As New Среда
            с.Данные()
            Dim ф = Открыть(с, "15-А")
            ф.tabcntrl_Pages.SelectedIndex = 1
            Application.DoEvents()
            Строка(ф.dtGrid_2, "2120").Cells("Значение").Value = "1"
            Строка(ф.dtGrid_2, "2220").Cells("Значение").Value = "0,8"
            с.Ответить(DialogResult.No)
            с.Нажать(ф.btn_2_СохранитьДанные)
            Assert.Contains("больше 700", с.Сообщения.Single())
            Assert.Equal(0L, с.Выполнить("SELECT COUNT(*) FROM Характеристика WHERE КодХарактеристики = '3100'"))
            с.Ответить(DialogResult.Yes)
            с.Нажать(ф.btn_2_СохранитьДанные)
            Assert.Equal(800.0, CDbl(с.Выполнить("SELECT Значение FROM Характеристика WHERE КодХарактеристики = '3100'")))
        End Using
    End Sub

    ' J08: раздел 8 — дата прекращения отмечает договор прекращённым, очистка снимает отметку.
    <Fact>
    Public Sub Раздел8_ОтмечаетПрекращение()
        Using с As New Среда
            с.Данные()
            Dim ф = Открыть(с, "15-А")
            ф.tabcntrl_Pages.SelectedIndex = 7
            Application.DoEvents()
            Строка(ф.dtGrid_8, "400").Cells("ДатаПрекращения").Value = #2024-02-01#
            с.Нажать(ф.btn_8_СохранитьДанные)
            Assert.Equal("400|2024-02-01", с.Выполнить("SELECT КодОснованияПрекращения || '|' || date(ДатаПрекращения) FROM Прекращение WHERE НомерДоговора = '15-А'"))
            Assert.Equal(True, с.Выполнить("SELECT Прекращен FROM Договоры WHERE НомерДоговора = '15-А'"))
            с.Нажать(ф.btn_8_ОчиститьДанные)
            с.Нажать(ф.btn_8_СохранитьДанные)
            Assert.Equal(0L, с.Выполнить("SELECT COUNT(*) FROM Прекращение WHERE НомерДоговора = '15-А'"))
            Assert.Equal(False, с.Выполнить("SELECT Прекращен FROM Договоры WHERE НомерДоговора = '15-А'"))
        End Using
    End Sub

    ' J09: прежний договор того же лесопользователя переносится в блок «заключён на новый срок».
    <Fact>
    Public Sub ПрежнийДоговор_Присоединяется()
        Using с As New Среда
            с.Данные()
            Dim ф = Открыть(с, "16-А")
            ф.checkbox_ЗаключенНовСрок.Checked = True
            Dim дата = ""
            КогдаОткроется(Of frmДобавитьСтарыйДоговор)(Sub(д)
                                                             дата = д.txtbox_DateContract.Text
                                                             д.btn_Импорт.PerformClick()
                                                             If д.Visible Then д.Close()
                                                         End Sub)
            с.Нажать(ф.btn_AddOldContract)
            Assert.Equal("05.03.2020", дата)
            Assert.Equal("15-А", ф.txtbox_НомерДоговораСтар.Text)
            Assert.True(ф.datepicker_ДатаДоговораСтар.Checked)
            с.Нажать(ф.btn_0_СохранитьДанные)
            ' The earlier contract's number, date and placement basis code 2 are copied onto 16-А.
            Assert.Equal("15-А|2020-03-05|2", с.Выполнить("SELECT НомерДоговораСтар || '|' || date(ДатаДоговораСтар) || '|' || КодОснованияПредоставленияУчасткаСтар FROM Договоры WHERE НомерДоговора = '16-А'"))
            ф.checkbox_ЗаключенНовСрок.Checked = False
            с.Нажать(ф.btn_0_СохранитьДанные)
            ' ifnull maps NULL to '', so "||" accepts either NULL or empty values once the block
            ' is unticked and saved.
            Assert.Equal("||", с.Выполнить("SELECT ifnull(НомерДоговораСтар, '') || '|' || ifnull(ДатаДоговораСтар, '') || '|' || ifnull(КодОснованияПредоставленияУчасткаСтар, '') FROM Договоры WHERE НомерДоговора = '16-А'"))
        End Using
    End Sub

    ' J09: у лесопользователя нет более раннего договора — сообщение, поля не меняются.
    <Fact>
    Public Sub ПрежнийДоговор_НетРанних()
        Using с As New Среда
            с.Данные()
            Dim ф = Открыть(с, "15-А")
            ф.checkbox_ЗаключенНовСрок.Checked = True
            ' Окно выбора, если бы не закрылось само, закрывается здесь (иначе тест ждал бы вечно).
            Dim т = КогдаОткроется(Of frmДобавитьСтарыйДоговор)(Sub(д) д.Close())
            с.Нажать(ф.btn_AddOldContract)
            т.Stop()
            ' 15-А has no other contract of its forest user, so one "нет других договоров" message
            ' is expected and the earlier-contract fields stay empty.
            Assert.Contains("нет других договоров", с.Сообщения.Single())
            Assert.Equal("", ф.txtbox_НомерДоговораСтар.Text)
        End Using
    End Sub

    ' J10: сведения о лесопользователе договора — реестр с его строкой, по закрытии снова договор.
    <Fact>
    Public Sub Лесопользователь_Сведения()
        Using с As New Среда
            с.Данные()
            с.Выполнить("INSERT INTO РеестрЛесопользователей VALUES ('42044205000001', '42', '04', 'Бор', 'г. Юрга', 'г. Юрга', '4205000001', 'ООО', 'Общество с ограниченной ответственностью')")
            Dim ф = Открыть(с, "15-А")
            с.Нажать(ф.btn_ИнфоЛесопользователь)
            Dim р = с.Открытая(Of frmЛесопользователи)()
            Assert.NotNull(р)
            Assert.False(ф.Visible)
            ' The registry must open on the contract's forest user, with its add panel locked.
            Assert.Equal("42044205001235", р.dtGrid_Лесополь.SelectedRows(0).Cells("Id_LP").Value)
            Assert.False(р.tablepanel_ButtonsAdd.Enabled)
            с.Нажать(р.btn_Close)
            ' After closing the registry, the contract form is shown again with the same forest
            ' user still selected.
            Assert.True(ф.Visible)
            Assert.Equal("42044205001235", ф.cmbox_Лесопользователь.SelectedValue)
        End Using
    End Sub

    ' J10: новый лесопользователь, добавленный из договора, записан в реестр и выбран в договоре.
    <Fact>
    Public Sub Лесопользователь_Добавить()
        Using с As New Среда
            с.Данные()
            Dim ф = Открыть(с, "15-А")
            с.Нажать(ф.btn_ДобавитьЛесопользователь)
            Dim р = с.Открытая(Of frmЛесопользователи)()
            р.txtbox_Лесопользователь.Text = "Тайга"
            р.txtbox_ИНН.Text = "4205009999"
            р.txtbox_ФактАдрес.Text = "г. Юрга"
            р.txtbox_ЮрАдрес.Text = "г. Юрга"
            с.Нажать(р.btn_Сохранить)
            ' The expected Id_LP is the subject code 42, the forestry code 04 and the entered ИНН
            ' 4205009999 written one after another.
            Assert.Equal("Тайга", с.Выполнить("SELECT Лесопользователь FROM РеестрЛесопользователей WHERE Id_LP = '42044205009999'"))
            с.Нажать(р.btn_Close)
            Assert.True(ф.Visible)
            ' After the registry closes, the newly added forest user must be the one selected in
            ' the contract.
            Assert.Equal("42044205009999", ф.cmbox_Лесопользователь.SelectedValue)
        End Using
    End Sub

    ' J11: контроль одного договора пишет Ошибки.txt (1251) только о нём, контроль всех — обо всех.
    <Fact>
    Public Sub Контроль_ОдинДоговорИВсе()
        Using с As New Среда
            с.Данные()
            Dim ф = Открыть(с, "15-А")
            с.Нажать(ф.btn_Контроль_Все)
            Assert.Contains("16-А", Ошибки(с))
            с.Нажать(ф.btn_Контроль)
            Assert.Contains("15-А", Ошибки(с))
            Assert.DoesNotContain("16-А", Ошибки(с))
        End Using
    End Sub

    ' J12: удаляются отмеченные договоры, список обновляется.
    <Fact>
    Public Sub Удаление_ОтмеченныхДоговоров()
        Using с As New Среда
            с.Данные()
            Dim сп = Список(с)
            сп.dtGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("НомерДоговора").Value.ToString = "15-А").Cells("chk_Delete").Value = True
            с.Нажать(сп.btn_DeleteContract)
            Assert.Equal("16-А", с.Выполнить("SELECT group_concat(НомерДоговора) FROM Договоры"))
            Assert.Equal("16-А", сп.dtGrid.Rows.Cast(Of DataGridViewRow).Single().Cells("НомерДоговора").Value)
            ' Разделы удалённого договора удалены с ним; прекращение договора 16-А осталось
            Assert.Equal("16-А", с.Выполнить("SELECT group_concat(НомерДоговора) FROM (SELECT НомерДоговора FROM Характеристика UNION ALL SELECT НомерДоговора FROM ОбъемыЗаготовкиДревесины " &
                                             "UNION ALL SELECT НомерДоговора FROM ОбъемыМероприятий UNION ALL SELECT НомерДоговора FROM Нарушения UNION ALL SELECT НомерДоговора FROM АренднаяПлата UNION ALL SELECT НомерДоговора FROM Прекращение)"))
        End Using
    End Sub
End Class
