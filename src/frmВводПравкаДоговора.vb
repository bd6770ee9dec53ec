Partial Public Class frmВводПравкаДоговора
    Inherits System.Windows.Forms.Form

#Region "Свойства для вызывающих форм"
    ''' <summary>Режим формы: "Редактирование" — открыт существующий договор, иначе ввод нового.</summary>
    Public Property mode As String
        Get
            ' The mode string is compared with "Редактирование" in Load, both save handlers and
            ' the tab handler; any other value, including Nothing, is treated as entry of a new
            ' contract.
            Return nameMode
        End Get
        Set(value As String)
            nameMode = value
        End Set
    End Property
    ''' <summary>Код лесничества договора</summary>
    Public Property cdLes As String
        Get
            ' Together with codeSub, cdNum_ and cdDate_, this forestry code forms the contract key
            ' that every section query passes through m_ПараметрыКлюча; the first successful save
            ' overwrites it with the form's values.
            Return cdLes_
        End Get
        Set(value As String)
            cdLes_ = value
        End Set
    End Property
    ''' <summary>Номер договора</summary>
    Public Property cdNum As String
        Get
            Return cdNum_
        End Get
        Set(value As String)
            cdNum_ = value
        End Set
    End Property
    ''' <summary>Дата договора строкой (может приходить со временем, "15.03.2019 0:00:00")</summary>
    Public Property cdDate As String
        Get
            ' An empty cdDate_ doubles as the "not saved yet" marker that the report, control and
            ' FormClosed handlers check before using the key.
            Return cdDate_
        End Get
        Set(value As String)
            cdDate_ = value
        End Set
    End Property
    ''' <summary>Id лесопользователя договора</summary>
    Public Property cdId_LP As String
        Get
            Return cdId_LP_
        End Get
        Set(value As String)
            cdId_LP_ = value
        End Set
    End Property
    ''' <summary>Список договоров, из которого вызвана форма</summary>
    Public Property frmContracts As frmДоговоры
        Get
            ' When both caller properties are set, FormClosed refreshes and shows only the
            ' terminated-contracts list, because it checks that one first.
            Return frmContracts_
        End Get
        Set(value As frmДоговоры)
            frmContracts_ = value
        End Set
    End Property
    ''' <summary>Список прекращённых договоров, из которого вызвана форма</summary>
    Public Property frmContractsEnd As frmДоговорыПрекращенные
        Get
            Return frmContractsEnd_
        End Get
        Set(value As frmДоговорыПрекращенные)
            frmContractsEnd_ = value
        End Set
    End Property
#End Region

#Region "Вспомогательные"
    '--- Гриды разделов в порядке списков tableName_Tbles ---
    Private Function m_ГридРаздела(i As Integer) As DataGridView
        ' Index i follows the order of tableName_Tbles, so 0→dtGrid_6, 1→dtGrid_7, 2→dtGrid_8,
        ' 3→dtGrid_4, 4→dtGrid_3, 5→dtGrid_2 and 6→dtGrid_5; this must stay in step with the
        ' dictionary in m_ИндексРаздела.
        Return {dtGrid_6, dtGrid_7, dtGrid_8, dtGrid_4, dtGrid_3, dtGrid_2, dtGrid_5}(i)
    End Function

    '--- Номер раздела (2-8, из имени кнопки btn_N_...) в индекс списков ---
    Private Function m_ИндексРаздела(sender As Object) As Integer
        ' The second underscore-separated part of the button name is the section number, e.g.
        ' "btn_5_СохранитьДанные" gives "5", which maps to index 6 and so to dtGrid_5; a name with
        ' no such part, or an unmapped number, throws.
        Dim num As String = DirectCast(sender, Control).Name.Split("_"c)(1)
        Return New Dictionary(Of String, Integer) From {{"2", 5}, {"3", 4}, {"4", 3}, {"5", 6}, {"6", 0}, {"7", 1}, {"8", 2}}(num)
    End Function

    '--- Параметры ключа договора: субъект, лесничество, номер, дата ---
    Private Sub m_ПараметрыКлюча(cmd As OleDb.OleDbCommand, les As String, num As String, dat As String)
        ' OleDb parameters are positional, so these four must be added in the same order as the
        ' "?" marks for subject, forestry, number and date in every key WHERE clause;
        ' concatenating with "" turns Nothing into an empty string.
        cmd.Parameters.AddWithValue("?", "" & codeSub)
        cmd.Parameters.AddWithValue("?", "" & les)
        cmd.Parameters.AddWithValue("?", "" & num)
        ' An empty date becomes NULL, and an equality with NULL matches no row, so a not-yet-saved
        ' contract loads empty sections.
        If "" & dat = "" Then
            cmd.Parameters.Add("?", OleDb.OleDbType.Date).Value = DBNull.Value
        Else
            ' CDate parses the string with the current culture and .Date drops any time part, so
            ' "15.03.2019 0:00:00" and "15.03.2019" give the same key value.
            cmd.Parameters.Add("?", OleDb.OleDbType.Date).Value = CDate(dat).Date
        End If
    End Sub

    Private Sub m_ДобавитьПараметр(cmd As OleDb.OleDbCommand, value As Object)
        ' Dates get an explicit Date parameter type, the same way the key date is bound; every
        ' other value lets AddWithValue infer its type.
        If TypeOf value Is Date Then
            cmd.Parameters.Add("?", OleDb.OleDbType.Date).Value = value
        Else
            cmd.Parameters.AddWithValue("?", value)
        End If
    End Sub

    Private Sub m_ЗаполнитьСписок(cmbox As ComboBox, table As String, valueCol As String, displayCol As String, Optional filter As String = "")
        ' Filtering a copy keeps the RowFilter and the binding from touching the shared table in
        ' ds or other lists built on it; SelectedIndex -1 leaves the new list with nothing chosen.
        Dim dv As DataView = ds.Tables(table).Copy.DefaultView
        dv.RowFilter = filter
        cmbox.ValueMember = valueCol
        cmbox.DisplayMember = displayCol
        cmbox.DataSource = dv
        cmbox.SelectedIndex = -1
    End Sub

    Private Sub m_ВыбратьЗначение(cmbox As ComboBox, value As Object)
        ' Связанный список после первого -1 возвращается к первой строке (позиция его источника не бывает -1),
        ' второй -1 оставляет его пустым
        cmbox.SelectedIndex = -1
        cmbox.SelectedIndex = -1
        ' A DBNull value leaves the list empty after the two resets; any other value is then
        ' looked up among the list's ValueMember entries.
        If Not IsDBNull(value) Then cmbox.SelectedValue = value
    End Sub

    '--- Даты, которые могут быть пустыми: пусто = флажок снят ---
    Private Sub m_ЗадатьДату(dp As DateTimePicker, value As Object)
        ' An unchecked box stands for an empty date, which m_ВзятьДату turns back into DBNull when
        ' saving.
        dp.ShowCheckBox = True
        If IsDBNull(value) Then
            dp.Checked = False
        Else
            dp.Value = CDate(value)
            dp.Checked = True
        End If
    End Sub

    Private Function m_ВзятьДату(dp As DateTimePicker) As Object
        ' Only the date part is returned, so the time the picker carries is never written.
        If dp.Checked Then Return dp.Value.Date
        Return DBNull.Value
    End Function

    Private Function m_ВзятьТекст(txt As Control) As Object
        ' Text that is empty or only spaces is stored as NULL; anything else is stored trimmed.
        If Trim(txt.Text) = "" Then Return DBNull.Value
        Return Trim(txt.Text)
    End Function

    Private Function m_ВзятьКод(cmbox As ComboBox) As Object
        ' A list with nothing selected yields NULL for its code column instead of an empty string.
        If cmbox.SelectedValue Is Nothing Then Return DBNull.Value
        Return cmbox.SelectedValue
    End Function

    Private Function m_Флажок(value As Object) As Boolean
        ' A NULL Yes/No field reads as unchecked; anything else goes through CBool.
        If IsDBNull(value) Then Return False
        Return CBool(value)
    End Function

    '--- Доступность полей проекта освоения ---
    Private Sub m_ДоступПроект()
        ' The project dates, developer list and their clear buttons are enabled exactly when the
        ' project checkbox is checked.
        For Each c As Control In {datepicker_СрокОсвоен, cmbox_РазработчОсвоен, datepicker_ДатаПоложЗакл,
                                  btn_Очист_datepicker_СрокОсвоен, btn_Очист_datepicker_ДатаПоложЗакл}
            c.Enabled = chbox_ПроектОсвоен.Checked
        Next
    End Sub

    '--- Доступность блока предыдущего договора ---
    Private Sub m_ДоступСтарыйДоговор()
        ' The whole previous-contract block follows the "new term" checkbox; its fields are
        ' cleared in that checkbox's handler, not here.
        tblPanel_Old.Enabled = checkbox_ЗаключенНовСрок.Checked
    End Sub
#End Region

#Region "Загрузка разделов 2-8"
    ''' <summary>
    ''' Все строки справочника раздела i со значениями договора (LEFT JOIN), в таблицу ds и в грид.
    ''' </summary>
    Private Sub m_ЗагрузитьРаздел(i As Integer, cn As OleDb.OleDbConnection)
        ' The dictionary's code and name columns come first, then every dictionary column and
        ' every contract-table column whose entry contains the digit of this section index.
        Dim cols As New List(Of String) From {"D." & strCodes(i), "D.Наименование"}
        For Each kv In listCol_Dict
            If kv.Value.Contains(i.ToString) Then cols.Add("D." & kv.Key)
        Next
        For Each kv In listCol_Tble
            If kv.Value.Contains(i.ToString) Then cols.Add("T." & kv.Key)
        Next
        ' The key filter sits inside the subquery so the LEFT JOIN still returns every dictionary
        ' line, with empty values where the contract has no row; listWhere(i), when not empty,
        ' further limits the dictionary lines, and rows are ordered by the code.
        Dim query As String = String.Format("SELECT {0} FROM {1} AS D LEFT JOIN (SELECT * FROM {2} WHERE КодСубъектаРФ=? AND КодЛесничества=? AND НомерДоговора=? AND ДатаДоговора=?) AS T ON D.{3} = T.{3}{4} ORDER BY D.{3};",
                                            String.Join(", ", cols), tableName_Dicts(i), tableName_Tbles(i), strCodes(i),
                                            IIf(listWhere(i) <> "", " WHERE D." & listWhere(i), ""))
        Dim dt As New DataTable(tableName_Tbles(i))
        Using da As New OleDb.OleDbDataAdapter(query, cn)
            ' The key comes from the stored cdLes_/cdNum_/cdDate_, not from the form fields, so a
            ' new contract with an empty date loads only dictionary lines.
            m_ПараметрыКлюча(da.SelectCommand, cdLes_, cdNum_, cdDate_)
            da.Fill(dt)
        End Using

        ' Значение раздела 2 — строкой, пусто = "" (так с ним работает код вкладки 2)
        If tableName_Tbles(i) = "Характеристика" Then
            ' The numeric Значение column is swapped for a String column at the same position;
            ' DBNull.ToString gives "", which is the empty value the tab-2 code and the clear
            ' button rely on.
            Dim ord As Integer = dt.Columns("Значение").Ordinal
            Dim sCol As New DataColumn("Значение_", GetType(String))
            dt.Columns.Add(sCol)
            For Each rw As DataRow In dt.Rows
                rw(sCol) = rw("Значение").ToString
            Next
            dt.Columns.Remove("Значение")
            sCol.ColumnName = "Значение"
            sCol.SetOrdinal(ord)
            ' Accepting changes keeps the conversion from counting as user edits.
            dt.AcceptChanges()
        End If

        ' A table from an earlier load of the same section is dropped so ds never holds two tables
        ' with one name.
        If ds.Tables.Contains(dt.TableName) Then ds.Tables.Remove(dt.TableName)
        ds.Tables.Add(dt)

        ' Columns are set up immediately for grids already created; grids on tabs not yet shown
        ' get the same setup later from DataBindingComplete.
        m_ГридРаздела(i).DataSource = dt
        m_НастроитьКолонки(m_ГридРаздела(i))
    End Sub

    '--- Колонки грида раздела: без сортировки, правятся только значения, служебные скрыты ---
    Private Sub m_НастроитьКолонки(grid As DataGridView)
        For Each col As DataGridViewColumn In grid.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            ' Only columns listed in listCol_Tble, i.e. the contract's own values, stay editable;
            ' dictionary code, name and extra columns are read only, and sorting is disabled so
            ' grid row order stays the dictionary order.
            col.ReadOnly = Not listCol_Tble.ContainsKey(col.Name)
            If listHiddenColumns.Contains(col.Name) Then col.Visible = False
        Next
    End Sub

    ' Грид на ещё не показанной вкладке создаёт колонки позже, при привязке
    Private Sub dtGrid_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dtGrid_2.DataBindingComplete,
        dtGrid_3.DataBindingComplete, dtGrid_4.DataBindingComplete, dtGrid_5.DataBindingComplete, dtGrid_6.DataBindingComplete,
        dtGrid_7.DataBindingComplete, dtGrid_8.DataBindingComplete
        ' Runs after each rebinding, so column settings are re-applied whenever a grid builds its
        ' columns late.
        m_НастроитьКолонки(sender)
    End Sub

    '--- Строка договора из БД ---
    Private Function m_СтрокаДоговора(cn As OleDb.OleDbConnection) As DataRow
        ' Returns the single contract row for the stored key, or Nothing when the key matches no
        ' row, e.g. after the contract was deleted elsewhere.
        Dim dt As New DataTable("Договор")
        Using da As New OleDb.OleDbDataAdapter("SELECT * FROM Договоры WHERE КодСубъектаРФ=? AND КодЛесничества=? AND НомерДоговора=? AND ДатаДоговора=?;", cn)
            m_ПараметрыКлюча(da.SelectCommand, cdLes_, cdNum_, cdDate_)
            da.Fill(dt)
        End Using
        If dt.Rows.Count = 0 Then Return Nothing
        Return dt.Rows(0)
    End Function
#End Region

    '----------------------------------------------------------------------------------------------
    ' Загрузка формы
    '----------------------------------------------------------------------------------------------
    Private Sub frmВводПравкаДоговора_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' The result of m_ДальГа decides whether the ДальГа panel is shown at all.
            resDalGa = m_Functions.m_ДальГа()
            pnl_ДальГа.Visible = resDalGa
            Me.Text = IIf(nameMode = "Редактирование", "Редактирование договора", "Ввод нового договора")
            lbl_CaptionForm.Text = Me.Text

            '--- Словари в списки ---
            m_ЗаполнитьСписок(cmbox_Лесничество, "Словарь_Лесничеств", "КодЛесничества", "НаименованиеЛесничества",
                              "КодСубъектаРФ='" & codeSub & "' AND КодЛесничества<>'00'" & IIf(codeLes <> "*", " AND КодЛесничества='" & codeLes & "'", ""))
            ' These lists are bound without a filter; only the forestry list is limited to the
            ' current subject, excludes code '00' and is pinned to codeLes unless codeLes is "*".
            m_ЗаполнитьСписок(cmbox_ВидПользования, "Сп_ВидПраваПользования", "КодВидПраваПользования", "ВидПраваПользования")
            m_ЗаполнитьСписок(cmbox_ОснованиеПредоставления, "Сп_ОснованиеПредоставленияУчастка", "КодОснованияПредоставленияУчастка", "ОснованиеПредоставленияУчастка")
            m_ЗаполнитьСписок(cmbox_СрокДействия, "Сп_СрокДействия", "КодСрокДействия", "СрокДействия")
            m_ЗаполнитьСписок(cmbox_РазработчОсвоен, "Сп_РазработчикиПроектов", "Разработчик", "Разработчик")
            m_ЗаполнитьСписок(cmbox_ОснованиеПредСтар, "Сп_ОснованиеПредоставленияУчасткаСтар", "КодОснованияПредоставленияУчастка", "ОснованиеПредоставленияУчастка")
            ' The forest-user list is filled with the contract's user id passed along, as an empty
            ' string for a new contract.
            m_Functions.m_ОбновитьЛеспользователей_ВводДоговора(Me, "" & cdId_LP_)

            ' All optional dates start empty; editing mode overwrites those that hold a value in
            ' the contract row.
            For Each dp As DateTimePicker In {datepicker_ДатаГосРег, datepicker_ДатаАктПриема, datepicker_СрокОсвоен, datepicker_ДатаПоложЗакл, datepicker_ДатаДоговораСтар}
                m_ЗадатьДату(dp, DBNull.Value)
            Next

            ' One open connection serves every section load and the contract row read.
            Using cn As New OleDb.OleDbConnection(String.Format(strConnBD, strBD))
                cn.Open()
                '--- Разделы 2-8 ---
                For i As Integer = 0 To tableName_Tbles.Count - 1
                    ' Sections are loaded in tableName_Tbles order, which is the index order
                    ' m_ГридРаздела and m_ИндексРаздела use.
                    m_ЗагрузитьРаздел(i, cn)
                Next

                If nameMode = "Редактирование" Then
                    Dim rw As DataRow = m_СтрокаДоговора(cn)
                    If rw Is Nothing Then
                        MsgBox("Договор не найден в базе!", MsgBoxStyle.Exclamation, "Ошибка")
                    Else
                        cmbox_Лесничество.SelectedValue = cdLes_
                        txtbox_НомерДоговора.Text = cdNum_
                        ' cdDate_ may carry a time part; CDate accepts it and the picker is
                        ' disabled below, so the key date cannot change.
                        datepicker_ДатаДоговора.Value = CDate(cdDate_)
                        cmbox_Лесопользователь.SelectedValue = rw("Id_LP").ToString

                        txtbox_Местоположение.Text = rw("Местоположение").ToString
                        txtbox_КадастрНомер.Text = rw("КадастровыйНомер").ToString
                        txtbox_НомерГЛР.Text = rw("НомерУчетнойЗаписиГЛР").ToString
                        txtbox_НомерГосРегистр.Text = rw("НомерГосРегистрации").ToString
                        txtbox_НомерАктаПриема.Text = rw("НомерАктаПП").ToString
                        txtbox_НаименованиеЭТП.Text = rw("НаименованиеЭТП").ToString
                        m_ЗадатьДату(datepicker_ДатаГосРег, rw("ДатаГосРегистрации"))
                        m_ЗадатьДату(datepicker_ДатаАктПриема, rw("ДатаАктаПП"))
                        m_ЗадатьДату(datepicker_СрокОсвоен, rw("СрокДействияПроекта"))
                        m_ЗадатьДату(datepicker_ДатаПоложЗакл, rw("ДатаВыдачиПоложительного"))

                        checkbox_ДальГа.Checked = m_Флажок(rw("ДальГa"))
                        chbox_ПроектОсвоен.Checked = m_Флажок(rw("НаличиеПроектаОсвоения"))
                        checkbox_Возобновлен.Checked = m_Флажок(rw("Возобновлен"))
                        checkbox_ЗаключенНовСрок.Checked = m_Флажок(rw("ЗаключенНовСрок"))
                        CheckBox_линейные.Checked = m_Флажок(rw("Упрощен"))
                        CheckBox_НеЛесные.Checked = m_Флажок(rw("Переведен"))

                        ' Основание — раньше права пользования: его обработчик перестраивает список прав
                        cd_ПредоствУч = rw("КодОснованияПредоставленияУчастка").ToString
                        cd_ПраваПольз = rw("КодВидПраваПользования").ToString
                        cd_СрокПольз = rw("КодСрокДействия").ToString
                        cd_Разработчик = rw("РазработчикПроекта").ToString
                        ' Each list is reset twice and then set, so a NULL code leaves it empty
                        ' rather than on its first entry.
                        m_ВыбратьЗначение(cmbox_ОснованиеПредоставления, rw("КодОснованияПредоставленияУчастка"))
                        m_ВыбратьЗначение(cmbox_ВидПользования, rw("КодВидПраваПользования"))
                        m_ВыбратьЗначение(cmbox_СрокДействия, rw("КодСрокДействия"))
                        m_ВыбратьЗначение(cmbox_РазработчОсвоен, rw("РазработчикПроекта"))
                        ' A developer name absent from the list is kept as typed text, so it is
                        ' saved back unchanged through m_ВзятьТекст.
                        If cmbox_РазработчОсвоен.SelectedIndex = -1 Then cmbox_РазработчОсвоен.Text = cd_Разработчик

                        txtbox_НомерДоговораСтар.Text = rw("НомерДоговораСтар").ToString
                        m_ЗадатьДату(datepicker_ДатаДоговораСтар, rw("ДатаДоговораСтар"))
                        m_ВыбратьЗначение(cmbox_ОснованиеПредСтар, rw("КодОснованияПредоставленияУчасткаСтар"))
                    End If
                    ' Ключ договора не меняется: по нему связаны все разделы
                    cmbox_Лесничество.Enabled = False
                    ' The key fields are locked in editing mode even when the row was not found.
                    txtbox_НомерДоговора.ReadOnly = True
                    datepicker_ДатаДоговора.Enabled = False
                Else
                    ' A new contract starts on the user's own forestry when one is fixed, and on
                    ' today's date.
                    If codeLes <> "*" Then cmbox_Лесничество.SelectedValue = codeLes
                    datepicker_ДатаДоговора.Value = Today
                End If
            End Using

            ' Enabled states are applied here because the checkbox handlers only re-apply them
            ' when a value actually changes.
            m_ДоступПроект()
            m_ДоступСтарыйДоговор()
            ' Called explicitly so the user list is filtered even when setting the forestry raised
            ' no change, e.g. a new contract with codeLes "*".
            cmbox_Лесничество_SelectedValueChanged(cmbox_Лесничество, EventArgs.Empty)
            ' m_ЗаполнитьВид_dtGrid returns an error text; an empty string means success, and a
            ' failure only warns, the form still opens.
            Dim strErr As String = m_ЗаполнитьВид_dtGrid()
            If strErr <> "" Then MsgBox(strErr, MsgBoxStyle.Exclamation, "Виды использования")
            ' Форма заполнена: с этого момента обработчики флажков меняют данные
            saveStep_3 = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка при загрузке договора")
        End Try
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Закрытие формы: обновить и показать список, из которого она вызвана
    '----------------------------------------------------------------------------------------------
    Private Sub frmВводПравкаДоговора_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' Removing the section tables from the shared ds lets the next opening of this form
            ' rebuild them from scratch.
            For Each t As String In tableName_Tbles
                If ds.Tables.Contains(t) Then ds.Tables.Remove(t)
            Next
            If frmContractsEnd_ IsNot Nothing Then
                frmContractsEnd_.m_ВзятьДанные()
                frmContractsEnd_.m_ВыделитьСтроку()
                frmContractsEnd_.Show()
            ElseIf frmContracts_ IsNot Nothing Then
                frmContracts_.m_ВзятьДанные()
                frmContracts_.m_ВыделитьСтроку()
                ' Reselecting is skipped for a contract never saved; the index is used only when
                ' it is below the row count of the refreshed grid.
                If "" & cdDate_ <> "" Then
                    Dim index As Integer = m_НайтиСтрокуВДоговорах()
                    If index < frmContracts_.dtGrid.Rows.Count Then
                        frmContracts_.dtGrid.ClearSelection()
                        frmContracts_.dtGrid.Rows(index).Selected = True
                    End If
                End If
                frmContracts_.Show()
            Else
                ' With no calling list, the main form is shown instead.
                frmГлавная.Show()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
        End Try
    End Sub

    Private Sub btn_Close_Click(sender As Object, e As System.EventArgs) Handles btn_Close.Click
        Me.Close()
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Сохранение общих сведений (таблица Договоры)
    '----------------------------------------------------------------------------------------------
    Private Sub btn_0_СохранитьДанные_Click(sender As Object, e As System.EventArgs) Handles btn_0_СохранитьДанные.Click
        ' Each check stops the save with a message and nothing is written.
        If cmbox_Лесничество.SelectedValue Is Nothing Then
            MsgBox("Выберите лесничество!", MsgBoxStyle.Exclamation, "Сохранение")
            Exit Sub
        End If
        If Trim(txtbox_НомерДоговора.Text) = "" Then
            MsgBox("Введите номер договора!", MsgBoxStyle.Exclamation, "Сохранение")
            Exit Sub
        End If
        ' A user value of "" or "0" is treated as no user selected.
        If cmbox_Лесопользователь.SelectedValue Is Nothing OrElse {"", "0"}.Contains(cmbox_Лесопользователь.SelectedValue.ToString) Then
            MsgBox("Выберите лесопользователя!", MsgBoxStyle.Exclamation, "Сохранение")
            Exit Sub
        End If
        ' Rule: with basis "6" only timber harvesting may be among the use types;
        ' m_ПроверитьКонтроль124 returning False blocks saving.
        If Not m_ПроверитьКонтроль124() Then
            MsgBox("При основании предоставления ""6"" не допускаются виды использования, кроме заготовки древесины!", MsgBoxStyle.Exclamation, "Сохранение")
            Exit Sub
        End If

        Dim les As String = cmbox_Лесничество.SelectedValue.ToString
        Dim num As String = Trim(txtbox_НомерДоговора.Text)
        ' The date string has the same shape as cdDate_ from the caller, since it becomes cdDate_
        ' after a first save.
        Dim dat As String = datepicker_ДатаДоговора.Value.Date.ToString
        ' names and values are parallel arrays: entry k of values is written to column k of names,
        ' so adding a field means adding it at the same position in both.
        Dim names As String() = {"Id_LP", "КодОснованияПредоставленияУчастка", "КодВидПраваПользования", "КодСрокДействия",
                                 "Местоположение", "КадастровыйНомер", "НомерУчетнойЗаписиГЛР", "НомерГосРегистрации", "ДатаГосРегистрации",
                                 "НомерАктаПП", "ДатаАктаПП", "НаличиеПроектаОсвоения", "СрокДействияПроекта", "РазработчикПроекта",
                                 "ДатаВыдачиПоложительного", "ДальГa", "Возобновлен", "ЗаключенНовСрок", "НомерДоговораСтар",
                                 "ДатаДоговораСтар", "КодОснованияПредоставленияУчасткаСтар", "Упрощен", "НаименованиеЭТП", "Переведен"}
        ' Text fields become NULL when blank, codes NULL when nothing is selected, dates NULL when
        ' unchecked, and checkboxes are written as Booleans.
        Dim values As Object() = {cmbox_Лесопользователь.SelectedValue.ToString, m_ВзятьКод(cmbox_ОснованиеПредоставления),
                                  m_ВзятьКод(cmbox_ВидПользования), m_ВзятьКод(cmbox_СрокДействия),
                                  m_ВзятьТекст(txtbox_Местоположение), m_ВзятьТекст(txtbox_КадастрНомер), m_ВзятьТекст(txtbox_НомерГЛР),
                                  m_ВзятьТекст(txtbox_НомерГосРегистр), m_ВзятьДату(datepicker_ДатаГосРег),
                                  m_ВзятьТекст(txtbox_НомерАктаПриема), m_ВзятьДату(datepicker_ДатаАктПриема), chbox_ПроектОсвоен.Checked,
                                  m_ВзятьДату(datepicker_СрокОсвоен), m_ВзятьТекст(cmbox_РазработчОсвоен), m_ВзятьДату(datepicker_ДатаПоложЗакл),
                                  checkbox_ДальГа.Checked, checkbox_Возобновлен.Checked, checkbox_ЗаключенНовСрок.Checked,
                                  m_ВзятьТекст(txtbox_НомерДоговораСтар), m_ВзятьДату(datepicker_ДатаДоговораСтар),
                                  m_ВзятьКод(cmbox_ОснованиеПредСтар), CheckBox_линейные.Checked, m_ВзятьТекст(txtbox_НаименованиеЭТП),
                                  CheckBox_НеЛесные.Checked}
        Dim strWhere As String = " WHERE КодСубъектаРФ=? AND КодЛесничества=? AND НомерДоговора=? AND ДатаДоговора=?;"

        Using cn As New OleDb.OleDbConnection(String.Format(strConnBD, strBD))
            Try
                cn.Open()
                Dim cmd As OleDb.OleDbCommand
                If nameMode <> "Редактирование" Then
                    ' Only new contracts check for a duplicate key; in editing mode the key fields
                    ' are locked, so the key cannot collide.
                    cmd = New OleDb.OleDbCommand("SELECT COUNT(*) FROM Договоры" & strWhere, cn)
                    m_ПараметрыКлюча(cmd, les, num, dat)
                    If cmd.ExecuteScalar() > 0 Then
                        MsgBox("Договор с таким номером и датой в этом лесничестве уже есть в базе!", MsgBoxStyle.Exclamation, "Сохранение")
                        Exit Sub
                    End If
                    ' The INSERT has 4 key columns, the 24 named columns and Прекращен, so 29
                    ' placeholders; parameters go key first, then values, then False, so a new
                    ' contract starts as not terminated.
                    cmd = New OleDb.OleDbCommand(String.Format("INSERT INTO Договоры (КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, {0}, Прекращен) VALUES (?, ?, ?, ?, {1}, ?);",
                                                               String.Join(", ", names), String.Join(", ", names.Select(Function(n) "?"))), cn)
                    m_ПараметрыКлюча(cmd, les, num, dat)
                    For Each v In values
                        m_ДобавитьПараметр(cmd, v)
                    Next
                    m_ДобавитьПараметр(cmd, False)
                Else
                    ' Here the SET parameters are added first and the key parameters last,
                    ' matching the placeholder order of "SET ... WHERE ...".
                    cmd = New OleDb.OleDbCommand("UPDATE Договоры SET " & String.Join(", ", names.Select(Function(n) n & "=?")) & strWhere, cn)
                    For Each v In values
                        m_ДобавитьПараметр(cmd, v)
                    Next
                    m_ПараметрыКлюча(cmd, cdLes_, cdNum_, cdDate_)
                End If
                cmd.ExecuteNonQuery()
                cn.Close()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка при сохранении договора")
                ' On any failure the method returns before the form switches mode, so a new
                ' contract stays in entry mode.
                Exit Sub
            End Try
        End Using

        ' Договор сохранён: дальше он редактируется, разделы 2-8 доступны
        If nameMode <> "Редактирование" Then
            ' After the first save the form's values become the stored key, so later saves update
            ' this row and sections 2-8 become reachable.
            cdLes_ = les : cdNum_ = num : cdDate_ = dat
            nameMode = "Редактирование"
            cmbox_Лесничество.Enabled = False
            txtbox_НомерДоговора.ReadOnly = True
            datepicker_ДатаДоговора.Enabled = False
            Me.Text = "Редактирование договора"
            lbl_CaptionForm.Text = Me.Text
        End If
        cdId_LP_ = cmbox_Лесопользователь.SelectedValue.ToString
        ' m_ВзятьКод returns DBNull for an empty list and DBNull.ToString is "", so these fields
        ' hold "" rather than Nothing.
        cd_ПредоствУч = "" & m_ВзятьКод(cmbox_ОснованиеПредоставления).ToString
        cd_ПраваПольз = "" & m_ВзятьКод(cmbox_ВидПользования).ToString
        cd_СрокПольз = "" & m_ВзятьКод(cmbox_СрокДействия).ToString
        cd_Разработчик = cmbox_РазработчОсвоен.Text
        ' Use types are recomputed for the saved contract; a non-empty return is an error text
        ' shown to the user.
        Dim strErr As String = m_Functions.m_ВидыИспользования(codeSub, cdLes_, cdNum_, cdDate_)
        If strErr <> "" Then MsgBox(strErr, MsgBoxStyle.Exclamation, "Ошибка при обновлении видов использования")
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Сохранение раздела 2-8: строки раздела договора заменяются строками грида, где есть значения
    '----------------------------------------------------------------------------------------------
    Private Sub btn_N_СохранитьДанные_Click(sender As Object, e As System.EventArgs) Handles btn_2_СохранитьДанные.Click,
        btn_3_СохранитьДанные.Click, btn_4_СохранитьДанные.Click, btn_5_СохранитьДанные.Click, btn_6_СохранитьДанные.Click,
        btn_7_СохранитьДанные.Click, btn_8_СохранитьДанные.Click

        Dim i As Integer = m_ИндексРаздела(sender)
        Dim tbl As String = tableName_Tbles(i)
        ' EndEdit pushes a cell still being edited into the DataTable before its rows are read.
        m_ГридРаздела(i).EndEdit()
        Dim dtTable As DataTable = ds.Tables(tbl)

        Select Case tbl
            Case "Характеристика"
                If Not m_ПроверитьПредупреждениеСрЗапасДревесины() Then
                    If MsgBox("В строках 3100, 3200, 3300 значение больше 700. Сохранить данные?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, "Предупреждение") <> MsgBoxResult.Yes Then Exit Sub
                End If
            Case "ОбъемыЗаготовкиНеДревесины"
                ' Errors in section 4 sub-sums stop the save with no database change.
                Dim strCheck As String = m_ПроверитьПодСуммыРазд04()
                If strCheck <> "" Then
                    MsgBox(strCheck, MsgBoxStyle.Exclamation, "Ошибки в разделе 4")
                    Exit Sub
                End If
        End Select

        ' The INSERT carries the key, the dictionary code, then each value column of this section;
        ' with two value columns that is 4 + 1 + 2 = 7 placeholders.
        Dim valCols As List(Of String) = (From kv In listCol_Tble Where kv.Value.Contains(i.ToString) Select kv.Key).ToList
        Dim sqlInsert As String = String.Format("INSERT INTO {0} (КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, {1}, {2}) VALUES (?, ?, ?, ?, ?, {3});",
                                                tbl, strCodes(i), String.Join(", ", valCols), String.Join(", ", valCols.Select(Function(c) "?")))
        Dim strWhere As String = " WHERE КодСубъектаРФ=? AND КодЛесничества=? AND НомерДоговора=? AND ДатаДоговора=?;"

        Using cn As New OleDb.OleDbConnection(String.Format(strConnBD, strBD))
            Dim tr As OleDb.OleDbTransaction = Nothing
            Try
                cn.Open()
                ' Удаление и вставка строк раздела — одной транзакцией: при ошибке раздел в базе остаётся прежним
                tr = cn.BeginTransaction(IsolationLevel.ReadCommitted)
                ' The contract's rows in this section are first deleted, then rebuilt from the
                ' grid, so rows emptied in the grid disappear from the base.
                Dim cmd As New OleDb.OleDbCommand("DELETE FROM " & tbl & strWhere, cn, tr)
                m_ПараметрыКлюча(cmd, cdLes_, cdNum_, cdDate_)
                cmd.ExecuteNonQuery()

                For Each rw As DataRow In dtTable.Rows
                    ' Строка без значений в базу не пишется
                    If Not valCols.Any(Function(c) c <> "dt" AndAlso rw(c).ToString <> "") Then Continue For
                    cmd = New OleDb.OleDbCommand(sqlInsert, cn, tr)
                    m_ПараметрыКлюча(cmd, cdLes_, cdNum_, cdDate_)
                    cmd.Parameters.AddWithValue("?", rw(strCodes(i)).ToString)
                    For Each c As String In valCols
                        ' Blank cells are written as NULL, "dt" and columns starting with "Дата"
                        ' as dates, every other value as Double; text that CDbl cannot parse
                        ' throws and the whole transaction is rolled back.
                        If rw(c).ToString = "" Then
                            cmd.Parameters.AddWithValue("?", DBNull.Value)
                        ElseIf c = "dt" OrElse c.StartsWith("Дата") Then
                            m_ДобавитьПараметр(cmd, CDate(rw(c)))
                        Else
                            cmd.Parameters.AddWithValue("?", CDbl(rw(c)))
                        End If
                    Next
                    cmd.ExecuteNonQuery()
                Next

                Select Case tbl
                    Case "Характеристика"
                        ' Общая площадь договора — строка 1100
                        Dim rw1100 As DataRow() = dtTable.Select("КодХарактеристики='1100'")
                        cmd = New OleDb.OleDbCommand("UPDATE Договоры SET SqrAll=?" & strWhere, cn, tr)
                        If rw1100.Length > 0 AndAlso rw1100(0)("Значение").ToString <> "" Then
                            cmd.Parameters.AddWithValue("?", CDbl(rw1100(0)("Значение")))
                        Else
                            cmd.Parameters.AddWithValue("?", DBNull.Value)
                        End If
                        m_ПараметрыКлюча(cmd, cdLes_, cdNum_, cdDate_)
                        cmd.ExecuteNonQuery()
                    Case "Прекращение"
                        cmd = New OleDb.OleDbCommand("UPDATE Договоры SET Прекращен=?" & strWhere, cn, tr)
                        ' The contract counts as terminated when any row of the termination
                        ' section has a termination date, and stops counting once all dates are
                        ' cleared.
                        cmd.Parameters.AddWithValue("?", dtTable.AsEnumerable.Any(Function(r) r("ДатаПрекращения").ToString <> ""))
                        m_ПараметрыКлюча(cmd, cdLes_, cdNum_, cdDate_)
                        cmd.ExecuteNonQuery()
                End Select
                tr.Commit()
                cn.Close()
                ' The DataTable is marked unchanged only after the commit, so a failed save leaves
                ' the edits pending in the grid.
                dtTable.AcceptChanges()
            Catch ex As Exception
                ' Rolling back restores the deleted rows, so the section in the base stays as it
                ' was.
                If tr IsNot Nothing Then tr.Rollback()
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка при сохранении раздела")
                Exit Sub
            End Try
        End Using

        ' Only the two harvesting-volume sections affect use types; the grid is refilled only if
        ' the recalculation returned no error.
        If {"ОбъемыЗаготовкиДревесины", "ОбъемыЗаготовкиНеДревесины"}.Contains(tbl) Then
            Dim strErr As String = m_Functions.m_ВидыИспользования(codeSub, cdLes_, cdNum_, cdDate_)
            If strErr = "" Then strErr = m_ЗаполнитьВид_dtGrid()
            If strErr <> "" Then MsgBox(strErr, MsgBoxStyle.Exclamation, "Виды использования")
        End If
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Очистка раздела 2-8 в гриде (в базу — кнопкой «Сохранить»)
    '----------------------------------------------------------------------------------------------
    Private Sub btn_N_ОчиститьДанные_Click(sender As Object, e As System.EventArgs) Handles btn_2_ОчиститьДанные.Click,
        btn_3_ОчиститьДанные.Click, btn_4_ОчиститьДанные.Click, btn_5_ОчиститьДанные.Click, btn_6_ОчиститьДанные.Click,
        btn_7_ОчиститьДанные.Click, btn_8_ОчиститьДанные.Click

        Dim i As Integer = m_ИндексРаздела(sender)
        Dim dtTable As DataTable = ds.Tables(tableName_Tbles(i))
        ' CancelEdit discards a cell still in edit mode so it cannot write its old text back after
        ' clearing.
        m_ГридРаздела(i).CancelEdit()
        For Each rw As DataRow In dtTable.Rows
            For Each kv In listCol_Tble
                If kv.Value.Contains(i.ToString) AndAlso kv.Key <> "dt" Then
                    ' String columns, such as Значение of section 2, get "" and all others DBNull,
                    ' matching how each column marks empty; "dt" is left as is.
                    rw(kv.Key) = IIf(dtTable.Columns(kv.Key).DataType Is GetType(String), "", DBNull.Value)
                End If
            Next
        Next
        m_ГридРаздела(i).Refresh()
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Отчёт по договору (L_Договор берёт договор, выделенный в списке договоров)
    '----------------------------------------------------------------------------------------------
    Private Sub btn_ReportContract_Click(sender As Object, e As System.EventArgs) Handles btn_ReportContract.Click,
        btn_2_Печать.Click, Button6.Click, Button3.Click, Button9.Click, Button12.Click, Button15.Click, Button18.Click
        ' A contract not yet saved has no key the report could find.
        If "" & cdDate_ = "" Then
            MsgBox("Сначала сохраните общие сведения о договоре!", MsgBoxStyle.Exclamation, "Отчёт по договору")
            Exit Sub
        End If
        If frmContracts_ Is Nothing Then
            MsgBox("Отчёт по договору строится из списка договоров.", MsgBoxStyle.Exclamation, "Отчёт по договору")
            Exit Sub
        End If
        Try
            frmContracts_.m_ВзятьДанные()
            frmContracts_.dtGrid.ClearSelection()
            ' L_Договор reports the row selected in the contracts list, so the contract is
            ' selected there first; a row that cannot be found ends in the message below.
            frmContracts_.dtGrid.Rows(m_НайтиСтрокуВДоговорах()).Selected = True
            L_Аналитика.L_Договор()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Отчёт по договору")
        End Try
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Очистка дат
    '----------------------------------------------------------------------------------------------
    Private Sub btn_Очист_Click(sender As Object, e As System.EventArgs) Handles btn_Очист_ДатаГосРег.Click,
        btn_Очист_ДатаАктПриема.Click, btn_Очист_datepicker_СрокОсвоен.Click, btn_Очист_datepicker_ДатаПоложЗакл.Click,
        btn_Очист_ДатаДоговораСтар.Click
        ' Maps each clear button to its picker; clearing means unchecking through m_ЗадатьДату.
        Dim pickers As New Dictionary(Of Object, DateTimePicker) From {
            {btn_Очист_ДатаГосРег, datepicker_ДатаГосРег}, {btn_Очист_ДатаАктПриема, datepicker_ДатаАктПриема},
            {btn_Очист_datepicker_СрокОсвоен, datepicker_СрокОсвоен}, {btn_Очист_datepicker_ДатаПоложЗакл, datepicker_ДатаПоложЗакл},
            {btn_Очист_ДатаДоговораСтар, datepicker_ДатаДоговораСтар}}
        m_ЗадатьДату(pickers(sender), DBNull.Value)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Флажки
    '----------------------------------------------------------------------------------------------
    Private Sub chbox_ПроектОсвоен_CheckedChanged(sender As Object, e As System.EventArgs) Handles chbox_ПроектОсвоен.CheckedChanged
        ' Enabled states are refreshed on every change, but fields are cleared only after Load has
        ' finished filling the form.
        m_ДоступПроект()
        If Not saveStep_3 Then Exit Sub
        If Not chbox_ПроектОсвоен.Checked Then
            m_ЗадатьДату(datepicker_СрокОсвоен, DBNull.Value)
            m_ЗадатьДату(datepicker_ДатаПоложЗакл, DBNull.Value)
            cmbox_РазработчОсвоен.SelectedIndex = -1
            cmbox_РазработчОсвоен.Text = ""
        End If
        ' Строка 1170 (ДальГа) снова доступна без проекта освоения
        Try
            If checkbox_ДальГа.Checked And Not chbox_ПроектОсвоен.Checked And Not CheckBox_НеЛесные.Checked Then
                Dim index_1_170 As Integer = ds.Tables("Характеристика").Rows.IndexOf(ds.Tables("Характеристика").Select("КодХарактеристики='1170'")(0))
                dtGrid_2.Rows(index_1_170).ReadOnly = False
                dtGrid_2.Rows(index_1_170).DefaultCellStyle.BackColor = Color.White
            End If
            dtGrid_2.Invalidate()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка на 2й вкладке")
        End Try
    End Sub

    Private Sub checkbox_Возобновлен_CheckedChanged(sender As Object, e As System.EventArgs) Handles checkbox_Возобновлен.CheckedChanged
        ' Возобновлен, ЗаключенНовСрок и ДальГа исключают друг друга
        If saveStep_3 And checkbox_Возобновлен.Checked Then
            checkbox_ЗаключенНовСрок.Checked = False
            checkbox_ДальГа.Checked = False
        End If
    End Sub

    Private Sub checkbox_ЗаключенНовСрок_CheckedChanged(sender As Object, e As System.EventArgs) Handles checkbox_ЗаключенНовСрок.CheckedChanged
        m_ДоступСтарыйДоговор()
        If Not saveStep_3 Then Exit Sub
        ' Checking "new term" unchecks the other two; unchecking it empties the previous-contract
        ' number, date and basis.
        If checkbox_ЗаключенНовСрок.Checked Then
            checkbox_Возобновлен.Checked = False
            checkbox_ДальГа.Checked = False
        Else
            ' Без нового срока сведений о предыдущем договоре нет
            txtbox_НомерДоговораСтар.Text = ""
            m_ЗадатьДату(datepicker_ДатаДоговораСтар, DBNull.Value)
            m_ВыбратьЗначение(cmbox_ОснованиеПредСтар, DBNull.Value)
        End If
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Списки
    '----------------------------------------------------------------------------------------------
    Private Sub cmbox_ВидПользования_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles cmbox_ВидПользования.SelectedValueChanged
        ' Возобновить можно право 1 или 3, заключить на новый срок — право 1
        Dim code As String = "" & If(cmbox_ВидПользования.SelectedValue, "").ToString
        ' While the list is still being bound, SelectedValue is a DataRowView, not a code, so
        ' nothing is changed.
        If TypeOf cmbox_ВидПользования.SelectedValue Is DataRowView Then Exit Sub
        cd_ПраваПольз = code
        ' A box that is already checked stays enabled whatever the right, so the user can still
        ' uncheck it; e.g. right "2" with Возобновлен checked keeps that box enabled.
        checkbox_Возобновлен.Enabled = {"1", "3"}.Contains(code) Or checkbox_Возобновлен.Checked
        checkbox_ЗаключенНовСрок.Enabled = code = "1" Or checkbox_ЗаключенНовСрок.Checked
    End Sub

    Private Sub cmbox_Лесничество_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles cmbox_Лесничество.SelectedValueChanged
        ' Лесопользователи выбранного лесничества, всех лесничеств ('00') и уже выбранный
        Try
            Dim dv As DataView = TryCast(cmbox_Лесопользователь.DataSource, DataView)
            ' Nothing is filtered before the user list has a DataView source, while no forestry is
            ' selected, or during binding.
            If dv Is Nothing OrElse cmbox_Лесничество.SelectedValue Is Nothing OrElse TypeOf cmbox_Лесничество.SelectedValue Is DataRowView Then Exit Sub
            Dim id As Object = cmbox_Лесопользователь.SelectedValue
            ' Quotes are doubled for the RowFilter syntax; including the current Id_LP keeps an
            ' already chosen user of another forestry in the list so it can be selected again.
            dv.RowFilter = String.Format("КодЛесничества='{0}' OR КодЛесничества='00' OR Id_LP='{1}'",
                                         cmbox_Лесничество.SelectedValue.ToString.Replace("'", "''"), ("" & If(id, "").ToString).Replace("'", "''"))
            If id IsNot Nothing Then cmbox_Лесопользователь.SelectedValue = id
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка при изменении списка лесопользователей")
        End Try
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Вкладки: разделы 2-8 — только после сохранения общих сведений
    '----------------------------------------------------------------------------------------------
    Private Sub tabcntrl_Pages_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles tabcntrl_Pages.SelectedIndexChanged
        ' Tab changes made while Load is running are ignored.
        If Not saveStep_3 Then Exit Sub
        If tabcntrl_Pages.SelectedIndex > 0 And nameMode <> "Редактирование" Then
            MsgBox("Сначала сохраните общие сведения о договоре!", MsgBoxStyle.Information, "Ввод договора")
            ' Going back to tab 0 raises this handler again with index 0, which then refreshes the
            ' use-types grid.
            tabcntrl_Pages.SelectedIndex = 0
        ElseIf tabcntrl_Pages.SelectedIndex = 0 Then
            Dim strErr As String = m_ЗаполнитьВид_dtGrid()
            If strErr <> "" Then MsgBox(strErr, MsgBoxStyle.Exclamation, "Виды использования")
        End If
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Предыдущий договор лесопользователя
    '----------------------------------------------------------------------------------------------
    Private Sub btn_AddOldContract_Click(sender As Object, e As System.EventArgs) Handles btn_AddOldContract.Click
        If cmbox_Лесопользователь.SelectedValue Is Nothing OrElse cmbox_Лесничество.SelectedValue Is Nothing Then
            MsgBox("Выберите лесничество и лесопользователя!", MsgBoxStyle.Exclamation, "Предыдущий договор")
            Exit Sub
        End If
        Dim frm As New frmДобавитьСтарыйДоговор
        frm.parentMe = Me
        ' The dialog receives the current contract's user, forestry, number and date, taken from
        ' the form fields rather than the stored key.
        frm.Id_LP = cmbox_Лесопользователь.SelectedValue.ToString
        frm.cLesDog = cmbox_Лесничество.SelectedValue.ToString
        frm.numDog = Trim(txtbox_НомерДоговора.Text)
        frm.dateDog = datepicker_ДатаДоговора.Value.Date.ToString
        Dim numOld As String = txtbox_НомерДоговораСтар.Text
        Dim dateOld As Date = datepicker_ДатаДоговораСтар.Value
        frm.ShowDialog()
        ' Форма выбора пишет дату текстом, флажок даты ставится здесь
        If txtbox_НомерДоговораСтар.Text <> numOld Or datepicker_ДатаДоговораСтар.Value <> dateOld Then datepicker_ДатаДоговораСтар.Checked = True
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Лесопользователь: информация и добавление (frmЛесопользователи)
    '----------------------------------------------------------------------------------------------
    Private Sub btn_ИнфоЛесопользователь_Click(sender As Object, e As System.EventArgs) Handles btn_ИнфоЛесопользователь.Click
        ' Same "" or "0" rule as the save check for an unselected user.
        If cmbox_Лесопользователь.SelectedValue Is Nothing OrElse {"", "0"}.Contains(cmbox_Лесопользователь.SelectedValue.ToString) Then
            MsgBox("Лесопользователь не выбран!", MsgBoxStyle.Information, "Лесопользователь")
            Exit Sub
        End If
        Dim id As String = cmbox_Лесопользователь.SelectedValue.ToString
        Dim frm As New frmЛесопользователи
        frm.parentName = "Contract"
        frm.frmParent = Me
        frm.codeLesn = codeLes
        frm.Mode = "View"
        frm.assignment = "Info"
        frm.Show()
        ' The row is selected after Show, once the user form has been displayed; this form is then
        ' hidden.
        frm.m_ВыделитьСтроку(id)
        Me.Hide()
    End Sub

    Private Sub btn_ДобавитьЛесопользователь_Click(sender As Object, e As System.EventArgs) Handles btn_ДобавитьЛесопользователь.Click
        Dim frm As New frmЛесопользователи
        frm.parentName = "Contract"
        frm.frmParent = Me
        ' Without a selected forestry, the user's own forestry code is passed on.
        frm.codeLesn = IIf(cmbox_Лесничество.SelectedValue Is Nothing, codeLes, "" & If(cmbox_Лесничество.SelectedValue, "").ToString)
        frm.Mode = "New"
        frm.assignment = "Enter"
        frm.Show()
        Me.Hide()
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Контроль договора / всех договоров (результат — Ошибки.txt)
    '----------------------------------------------------------------------------------------------
    Private Sub btn_Контроль_Click(sender As Object, e As System.EventArgs) Handles btn_Контроль.Click, btn_Контроль_Все.Click
        Dim cond_ As String = ""
        ' The single-contract button limits every check to the stored key; the "all" button leaves
        ' cond_ empty, so all contracts are checked.
        If sender Is btn_Контроль Then
            If "" & cdDate_ = "" Then
                MsgBox("Сначала сохраните общие сведения о договоре!", MsgBoxStyle.Exclamation, "Контроль")
                Exit Sub
            End If
            ' m_ЗаполнитьКонтроль дописывает условие к каждой проверке (псевдоним Dog_cur)
            cond_ = String.Format(" WHERE Dog_cur.КодСубъектаРФ='{0}' AND Dog_cur.КодЛесничества='{1}' AND Dog_cur.НомерДоговора='{2}' AND Dog_cur.ДатаДоговора={3}",
                                  Replace(codeSub, "'", "''"), Replace(cdLes_, "'", "''"), Replace(cdNum_, "'", "''"), convertDate(cdDate_))
        End If
        Cursor = Cursors.WaitCursor
        ' The preparation steps run in this order before the checks, and the year is set before
        ' m_ЗаполнитьКонтроль uses it.
        m_Control.m_ЧистимИнформациюИОбноSqlAll()
        m_Control.m_УдаляемПустыеНулевые()
        tmp_Год = m_Control.m_Год()
        Dim strErr As String = m_Control.m_ЗаполнитьКонтроль(cond_)
        Cursor = Cursors.Default
        If strErr <> "" Then MsgBox(strErr, MsgBoxStyle.Exclamation, "Контроль")
    End Sub

End Class
