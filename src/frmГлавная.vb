''' <summary>
''' The start form. It keeps the saved organisation, year and period, and opens every job of the
''' program. Forms opened here hide it; their own FormClosed shows it again.
''' </summary>
Public Class frmГлавная

    '----------------------------------------------------------------------------------------------
    ' Загрузка формы
    '----------------------------------------------------------------------------------------------
    Private Sub frmГлавная_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "6-ОИП (версия " & Параметры.Version & ")"
        lbl_Подвал.Text = Параметры.strНадписьОбОрганизации

        ' Settings are read before the dictionaries and lists. If reading fails, Load stops here,
        ' so no list is filled and no button or access is set.
        If Not m_взятьВходНастройки() Then
            MsgBox("Ошибка при чтении настроек из БД " & Параметры.strBD, MsgBoxStyle.Exclamation, "Oшибка")
            Exit Sub
        End If
        ' m_ВзятьСловари shows its own message on failure.
        If Not m_ВзятьСловари() Then Exit Sub
        ' The lists are filled before the buttons are set, because the last step reads the
        ' subject's selected item text, and that needs the subject list filled.
        m_ЗаполнитьСписки()

        ' Each button gets its saved code, which is empty when nothing is saved. The click
        ' handlers below branch on each button's Tag.
        m_кнопкаСохрВход(btn_Вход, Параметры.codeSub)
        m_кнопкаСохрВход(btn_Год, Параметры.codeYear)
        m_кнопкаСохрВход(btn_Период, Параметры.codePeriod)
        ' The first flag is true once a subject is saved. The second is true only when both year
        ' and period are saved. For example, a saved year with an empty period gives False.
        m_ДоступнФормы(Параметры.codeSub <> "", Параметры.codeYear <> "" And Параметры.codePeriod <> "")

        ' nameSub is only taken from the picker when a subject code is saved. Otherwise it keeps
        ' its current value.
        If Параметры.codeSub <> "" Then Параметры.nameSub = cmbox_Субъект.GetItemText(cmbox_Субъект.SelectedItem)
        Параметры.tmp_Год = Параметры.codeYear
    End Sub

    ''' <summary>
    ''' Fills every picker from the dictionaries in Параметры.ds. The subject's change is attached
    ''' only after the lists are filled, because filling them raises it while the lists are half
    ''' built.
    ''' </summary>
    Private Sub m_ЗаполнитьСписки()
        ' Removing the handler before adding it leaves exactly one attachment, even though this
        ' method runs again on reset and after the dictionaries are refreshed.
        RemoveHandler cmbox_Субъект.SelectedIndexChanged, AddressOf cmbox_Субъект_SelectedIndexChanged
        m_обновитьСпискиСубЛесн(cmbox_Субъект, cmbox_Лесничество)
        m_ОбновитьСпПериод(cmbox_ГодR, cmbox_ПериодR)
        With cmbox_ВидПрава
            .DisplayMember = "ВидПраваПользования"
            .ValueMember = "КодВидПраваПользования"
            ' The picker gets a copy of the dictionary table, so its position and any change made
            ' through it stay off the table in Параметры.ds.
            .DataSource = Параметры.ds.Tables("Сп_ВидПраваПользования").Copy()
        End With
        AddHandler cmbox_Субъект.SelectedIndexChanged, AddressOf cmbox_Субъект_SelectedIndexChanged
    End Sub

    Private Sub cmbox_Субъект_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' This runs only for changes made after the lists are built, since m_ЗаполнитьСписки
        ' detaches it during the fill. It reuses the same helper as the fill, with the extra
        ' argument 1.
        m_обновитьСпискиСубЛесн(cmbox_Субъект, cmbox_Лесничество, 1)
    End Sub

    ''' <summary>
    ''' Brings the form back to "nothing saved" after the base was emptied: full lists, red
    ''' buttons, only the subject and forestry open.
    ''' </summary>
    Private Sub m_СброситьВход()
        ИзменитьВход(False, "", "")
        Параметры.nameSub = ""
        Параметры.tmp_Год = ""
        ' The lists are refilled after the saved organisation and names are blanked. Then every
        ' button is set with an empty code, as in Load with nothing saved.
        m_ЗаполнитьСписки()
        m_кнопкаСохрВход(btn_Вход, "")
        m_кнопкаСохрВход(btn_Год, "")
        m_кнопкаСохрВход(btn_Период, "")
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Организация: "Подтвердить" сохраняет субъект и лесничество, "Изменить" очищает базу
    '----------------------------------------------------------------------------------------------
    Private Sub btn_Вход_Click(sender As Object, e As EventArgs) Handles btn_Вход.Click
        Try
            ' Tag 0 means the organisation is not saved yet. The chosen subject and forestry are
            ' stored through ИзменитьВход and copied into Параметры. Any other Tag takes the
            ' clearing path.
            If btn_Вход.Tag = 0 Then
                ИзменитьВход(True, cmbox_Субъект.SelectedValue, cmbox_Лесничество.SelectedValue)
                Параметры.codeSub = cmbox_Субъект.SelectedValue
                Параметры.codeLes = cmbox_Лесничество.SelectedValue
                Параметры.nameSub = cmbox_Субъект.GetItemText(cmbox_Субъект.SelectedItem)
                ' The button is refreshed with the code that was just saved, so its Tag decides
                ' the next click.
                m_кнопкаСохрВход(btn_Вход, Параметры.codeSub)
            Else
                ' m_ОчиститьВход asks first and reports the result itself.
                If Not m_ОчиститьВход(False) Then Exit Sub
                ' The reset runs only when clearing succeeded. A refusal leaves the saved values
                ' and lists as they were.
                m_СброситьВход()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
        End Try
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Отчётный год. Смена сохранённого года открывает очистку фактов прошлого года
    '----------------------------------------------------------------------------------------------
    Private Sub btn_Год_Click(sender As Object, e As EventArgs) Handles btn_Год.Click
        Try
            ' Tag 1 means change. An empty year is stored, so the second access flag becomes
            ' False, and frmИзменитьГод opens afterwards. Any other Tag stores the year chosen in
            ' cmbox_ГодR.
            Dim изменить As Boolean = (btn_Год.Tag = 1)
            Dim год As String = IIf(изменить, "", cmbox_ГодR.SelectedValue)
            ИзменитьПериодИлиГод("Год", год)
            Параметры.codeYear = год
            Параметры.tmp_Год = Параметры.codeYear
            m_ОбновитьСписокГод(cmbox_ГодR)
            m_кнопкаСохрВход(btn_Год, Параметры.codeYear)
            ' The first flag is passed as True here, while in Load it depends on whether a subject
            ' is saved.
            m_ДоступнФормы(True, Параметры.codeYear <> "" And Параметры.codePeriod <> "")
            If изменить Then
                ' Only the change path opens frmИзменитьГод, and the saved year is already cleared
                ' when it opens.
                frmИзменитьГод.Show()
                Me.Hide()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
        End Try
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Отчётный период
    '----------------------------------------------------------------------------------------------
    Private Sub btn_Период_Click(sender As Object, e As EventArgs) Handles btn_Период.Click
        Try
            ' The period uses the same Tag rule as the year: Tag 1 stores an empty period and any
            ' other Tag stores the choice. No follow-up form is opened.
            Dim период As String = IIf(btn_Период.Tag = 1, "", cmbox_ПериодR.SelectedValue)
            ИзменитьПериодИлиГод("Период", период)
            Параметры.codePeriod = период
            m_ОбновитьСписокПериод(cmbox_ПериодR)
            m_кнопкаСохрВход(btn_Период, Параметры.codePeriod)
            m_ДоступнФормы(True, Параметры.codeYear <> "" And Параметры.codePeriod <> "")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
        End Try
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Формы ведения: открываются, главная форма скрывается до их закрытия
    '----------------------------------------------------------------------------------------------
    Private Sub btn_Договоры_Click(sender As Object, e As EventArgs) Handles btn_Договоры.Click
        ' The default instance is shown here, while the buttons that use New build a fresh form on
        ' each click.
        frmДоговоры.Show()
        Me.Hide()
    End Sub

    Private Sub btn_Лесопользователи_Click(sender As Object, e As EventArgs) Handles btn_Лесопользователи.Click
        ' The initializer sets parentName, codeLesn and Mode before Show, so the form already has
        ' them when its Load runs.
        Dim frm As New frmЛесопользователи With {.parentName = "Main", .codeLesn = Параметры.codeLes, .Mode = "View"}
        frm.Show()
        Me.Hide()
    End Sub

    Private Sub btn_ДоговорыПрекращенные_Click(sender As Object, e As EventArgs) Handles btn_ДоговорыПрекращенные.Click
        Dim frm As New frmДоговорыПрекращенные
        frm.Show()
        Me.Hide()
    End Sub

    Private Sub btn_Статистика_Click(sender As Object, e As EventArgs) Handles btn_Статистика.Click
        ' A new instance: the form reads the codes when it is built.
        Dim frm As New frmСтатистика
        frm.Show()
        Me.Hide()
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Контроль всех договоров
    '----------------------------------------------------------------------------------------------
    Private Sub btn_Контроль_Click(sender As Object, e As EventArgs) Handles btn_Контроль.Click
        ' The order matters here: information is cleaned and SQL updated, empty and zero records
        ' are deleted, then the working year is taken from m_Год. Only after that is the control
        ' list filled.
        m_ЧистимИнформациюИОбноSqlAll()
        m_УдаляемПустыеНулевые()
        Параметры.tmp_Год = m_Год()
        ' An empty string means the check ran without error. Any text is shown as a warning.
        Dim strErr As String = m_ЗаполнитьКонтроль()
        If strErr <> "" Then MsgBox(strErr, MsgBoxStyle.Exclamation, "Контроль")
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Отчёты. Сводные берут код права пользования (Num) из cmbox_ВидПрава
    '----------------------------------------------------------------------------------------------
    Private Sub btn_Отчет_6ОИП_Свод_Click(sender As Object, e As EventArgs) Handles btn_Отчет_6ОИП_Свод.Click
        ' This summary and 9-ГЛР take no right-of-use code, unlike the other summaries.
        L_6_ОИП_Свод()
    End Sub

    Private Sub btn_Отчет_1_Договоры_Click(sender As Object, e As EventArgs) Handles btn_Отчет_1_Договоры.Click
        L_ОбщиеСведения_договор_Мемо()
    End Sub

    Private Sub btn_Отчет_1_Свод_Click(sender As Object, e As EventArgs) Handles btn_Отчет_1_Свод.Click
        ' The code is whatever is selected in cmbox_ВидПрава at click time, taken from its
        ' КодВидПраваПользования column.
        L_ОбщиеСведения_СВОД(cmbox_ВидПрава.SelectedValue)
    End Sub

    Private Sub btn_Отчет_3_Договоры_Click(sender As Object, e As EventArgs) Handles btn_Отчет_3_Договоры.Click
        L_ЗаготовкаДревесины_договоры()
    End Sub

    Private Sub btn_Отчет_3_Свод_Click(sender As Object, e As EventArgs) Handles btn_Отчет_3_Свод.Click
        L_Отчеты_ЗаготовкаДревесины_СВОД(cmbox_ВидПрава.SelectedValue)
    End Sub

    Private Sub btn_Отчет_4_Свод_Click(sender As Object, e As EventArgs) Handles btn_Отчет_4_Свод.Click
        L_Отчеты_ЗаготовкаНедревесных_СВОД(cmbox_ВидПрава.SelectedValue)
    End Sub

    Private Sub btn_Отчет_6_Договоры_Click(sender As Object, e As EventArgs) Handles btn_Отчет_6_Договоры.Click
        L_ОбъемыРабот_договоры_Memo()
    End Sub

    Private Sub btn_Отчет_6_Свод_Click(sender As Object, e As EventArgs) Handles btn_Отчет_6_Свод.Click
        L_ОбъемыРабот_СВОД(cmbox_ВидПрава.SelectedValue)
    End Sub

    Private Sub btn_Отчет_7_Свод_Click(sender As Object, e As EventArgs) Handles btn_Отчет_7_Свод.Click
        L_Нарушения_СВОД(cmbox_ВидПрава.SelectedValue)
    End Sub

    Private Sub btn_Отчет_8_Договоры_Click(sender As Object, e As EventArgs) Handles btn_Отчет_8_Договоры.Click
        L_ПрекращениеПраваПользования_договоры_Memo()
    End Sub

    Private Sub btn_Отчет_8_Свод_Click(sender As Object, e As EventArgs) Handles btn_Отчет_8_Свод.Click
        L_ПрекращениеПраваПользования_СВОД(cmbox_ВидПрава.SelectedValue)
    End Sub

    Private Sub btn_Отчет_9ГЛР_Click(sender As Object, e As EventArgs) Handles btn_Отчет_9ГЛР.Click
        L_9_ГЛР_Свод()
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Папки: 2 выходные документы, 1 загрузка, 0 архивы для пересылки
    '----------------------------------------------------------------------------------------------
    Private Sub btn_ПапкаВыходные_Click(sender As Object, e As EventArgs) Handles btn_ПапкаВыходные.Click
        m_ОткрытьПапку(2)
    End Sub

    Private Sub btn_ПапкаЗагрузка_Click(sender As Object, e As EventArgs) Handles btn_ПапкаЗагрузка.Click
        m_ОткрытьПапку(1)
    End Sub

    Private Sub btn_ПапкаАрхивы_Click(sender As Object, e As EventArgs) Handles btn_ПапкаАрхивы.Click
        m_ОткрытьПапку(0)
    End Sub

    Private Sub m_ОткрытьПапку(numFolder As Integer)
        ' An empty string means the folder opened. Any text is shown as an error.
        Dim strErr As String = m_OpenFolder(numFolder)
        If strErr <> "" Then MsgBox(strErr, MsgBoxStyle.Exclamation, "Ошибка")
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Обмен данными
    '----------------------------------------------------------------------------------------------
    Private Sub btn_Импорт6ОИП_Click(sender As Object, e As EventArgs) Handles btn_Импорт6ОИП.Click
        frmИмпорт.Show()
        Me.Hide()
    End Sub

    Private Sub btn_Импорт24ОИП_Click(sender As Object, e As EventArgs) Handles btn_Импорт24ОИП.Click
        ' The saved subject and forestry codes are passed as they are, and they are empty when
        ' nothing is saved.
        U_ИмпортИз24ОИП.Взять24ОИП(Параметры.codeSub, Параметры.codeLes)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Сервис
    '----------------------------------------------------------------------------------------------
    Private Sub btn_СжатьБазу_Click(sender As Object, e As EventArgs) Handles btn_СжатьБазу.Click
        L_program.СжатьБазу()
    End Sub

    Private Sub btn_ОчиститьБД_Click(sender As Object, e As EventArgs) Handles btn_ОчиститьБД.Click
        ' m_ОчиститьВход asks first and reports the result itself.
        If m_ОчиститьВход(True) Then m_СброситьВход()
    End Sub

    Private Sub btn_ОбновитьСловари_Click(sender As Object, e As EventArgs) Handles btn_ОбновитьСловари.Click
        ' The dictionaries are re-read after the refresh. The lists are refilled only if that read
        ' succeeds, and the subject handler is attached again exactly once.
        m_ОбновитьСловари()
        If m_ВзятьСловари() Then m_ЗаполнитьСписки()
    End Sub

    Private Sub btn_ОбновитьВидыИсп_Click(sender As Object, e As EventArgs) Handles btn_ОбновитьВидыИсп.Click
        m_ОбновитьВидыИспользования()
    End Sub

    Private Sub btn_УдалитьДогБезЛП_Click(sender As Object, e As EventArgs) Handles btn_УдалитьДогБезЛП.Click
        ' The confirmation appears only when the deletion reports True.
        If m_УдалитьДогСПустымId_LP() Then MsgBox("Выполнено.", MsgBoxStyle.Information, "Удаление договоров")
    End Sub

    Private Sub btn_УдалитьВсеДанные_Click(sender As Object, e As EventArgs) Handles btn_УдалитьВсеДанные.Click
        ' Any answer other than OK, including closing the box, returns Cancel and stops here.
        If MessageBox.Show("Удалить все договоры и всех лесопользователей?", "Удаление данных", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then Exit Sub
        ' An empty string means success, and any text is the error to show.
        Dim strErr As String = m_ОчиститьВсеДанные()
        If strErr <> "" Then
            MsgBox(strErr, MsgBoxStyle.Exclamation, "Ошибка")
        Else
            MsgBox("Выполнено.", MsgBoxStyle.Information, "Удаление данных")
        End If
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Кнопка "Выход"
    '----------------------------------------------------------------------------------------------
    Private Sub btn_Выход_Click(sender As Object, e As EventArgs) Handles btn_Выход.Click
        Me.Close()
    End Sub

End Class
