' Loads the saved input settings and the lookup tables into the shared DataSet `Параметры.ds`,
' then binds them to the form combo boxes, filtered by the codes stored in `Параметры`. It also
' writes those settings back to `с_Вход`, clears tables, and rebuilds each contract's list of use
' types from its volume tables. It checks the ИНН check digits and reloads two dictionary tables
' from an Excel workbook. Every database call opens its own connection from `Параметры.strConnBD`
' formatted with `Параметры.strBD`. `m_взятьВходНастройки` and `m_ВзятьСловари` must run before
' the combo-binding routines, because those read tables from `Параметры.ds` and build filters from
' `codeSub`, `codeLes`, `codeYear` and `codePeriod`.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports ADODB

Imports System.Data.OleDb

Module m_Functions
    ''' <summary>
    ''' Reads the four stored settings columns from `с_Вход`; `m_взятьВходНастройки` reads them by
    ''' position 0–3, so the column order here must match.
    ''' </summary>
    Public query_GetSet As String = "SELECT КодСубъектаРФ, КодЛесничества, Год, Период FROM с_Вход;"

    ''' <summary>
    ''' Table names that must stay aligned by index with `listQuerries`: query i fills the DataTable
    ''' named `listDict(i)`. Other methods reach entries by fixed index (7 for
    ''' `РеестрЛесопользователей`, 9 for `Сп_ОПФ`), so inserting or reordering entries shifts those
    ''' too.
    ''' </summary>
    Private listDict As String() = {"Словарь_СубъектовРФ", "Словарь_Лесничеств",
                                    "Сп_ГодОтчёта", "Сп_ПериодОтчёта", "Сп_ОснованиеПредоставленияУчастка",
                                    "Сп_ВидПраваПользования", "Сп_СрокДействия", "РеестрЛесопользователей",
                                    "Сп_РазработчикиПроектов",
                                    "Сп_ОПФ", "Сп_ПериодАренднаяПлата", "Сп_ВидИcпользованияЛесовЧ1", "Сп_ОснованиеПредоставленияУчасткаСтар"}
    ''' <summary>
    ''' The union rows add synthetic entries. The forestry list gains one row with subject '00',
    ''' code '*' and name ' (Все)', which the forestry filter reaches through its
    ''' `КодСубъектаРФ='00'` clause. The register gains a blank user with Id '0'. The ОПФ list
    ''' merges dictionary values with those already used in the register.
    ''' </summary>
    Private listQuerries As String() = {"SELECT * FROM Словарь_СубъектовРФ ORDER BY НаименованиеСубъектаРФ;",
                                        "SELECT * FROM Словарь_Лесничеств ORDER BY НаименованиеЛесничества UNION SELECT '00','*',' (Все)' FROM Словарь_Лесничеств;",
                                        "SELECT * FROM Сп_ГодОтчёта;",
                                        "SELECT * FROM Сп_ПериодОтчёта;",
                                        "SELECT КодОснованияПредоставленияУчастка, ОснованиеПредоставленияУчастка, КодВПП FROM Сп_ОснованиеПредоставленияУчастка;",
                                        "SELECT КодВидПраваПользования, ВидПраваПользования FROM Сп_ВидПраваПользования;",
                                        "SELECT КодСрокДействия, СрокДействия FROM Сп_СрокДействия;",
                                        "SELECT Id_LP, Лесопользователь, КодЛесничества FROM РеестрЛесопользователей UNION SELECT '0','','00' FROM РеестрЛесопользователей ORDER BY Лесопользователь;",
                                        "SELECT Разработчик FROM Сп_РазработчикиПроектов;",
                                        "SELECT Сп_ОПФ.КраткоеОПФ, Сп_ОПФ.ПолноеОПФ FROM Сп_ОПФ UNION SELECT РеестрЛесопользователей.ОПФ_краткое, РеестрЛесопользователей.ОПФ_полное FROM РеестрЛесопользователей  ORDER BY КраткоеОПФ;",
                                        "SELECT КодПериодаАП, Наименование FROM Сп_ПериодАренднаяПлата;",
                                        "SELECT * FROM Сп_ВидИcпользованияЛесовЧ1;",
    "SELECT КодОснованияПредоставленияУчастка, ОснованиеПредоставленияУчастка, КодВПП FROM Сп_ОснованиеПредоставленияУчастка WHERE Сп_ОснованиеПредоставленияУчастка.КодОснованияПредоставленияУчастка Not In ('3');"}


    Private Sub m_ДобавитьПараметры(cmd As OleDbCommand, ParamArray values() As Object)
        For Each value As Object In values
            cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, If(value, ""))
        Next
    End Sub

    ''' <summary>
    ''' Copies the first `с_Вход` row into the `Параметры` code fields. An empty table leaves the
    ''' fields untouched and still returns True. Any failure returns False without a message.
    ''' </summary>
    Public Function m_взятьВходНастройки() As Boolean
        Try
            Using cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                Dim query = query_GetSet
                cn.Open()
                Dim cmd As New OleDbCommand(query, cn)
                Dim reader As OleDbDataReader = cmd.ExecuteReader()
                If reader.HasRows Then
                    ' Only one row is read; extra rows in `с_Вход` are ignored.
                    reader.Read()
                    Параметры.codeSub = reader(0).ToString()
                    Параметры.codeLes = reader(1).ToString()
                    Параметры.codeYear = reader(2).ToString()
                    Параметры.codePeriod = reader(3).ToString()
                End If
            End Using

            Return True
        Catch exp As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds every lookup table in `Параметры.ds` from the database. On any failure it shows a
    ''' message and returns False, and the tables loaded before the failure stay in the DataSet.
    ''' </summary>
    Public Function m_ВзятьСловари() As Boolean
        Dim dataTable_ As DataTable

        Try

            ' Old copies are dropped first because `Tables.Add` throws when a table of the same
            ' name already exists.
            For Each tbl In listDict
                If Параметры.ds.Tables.Contains(tbl) Then Параметры.ds.Tables.Remove(tbl)
            Next

            ' Guards the index pairing between the two arrays before anything is loaded.
            If listQuerries.Count <> listDict.Count Then Throw New MyException("Не сходится количество таблиц и запросов!")

            Using cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))

                cn.Open()
                For i As Integer = 0 To listQuerries.Count - 1
                    Using dataAdapter_ = New OleDbDataAdapter(listQuerries(i), cn)
                        dataTable_ = New DataTable(listDict(i))
                        dataAdapter_.Fill(dataTable_)
                        ' Moves the 'Другое' row of the ОПФ list to the end so it shows last in
                        ' the combo box, whatever the query order.
                        If listDict(i) = "Сп_ОПФ" Then
                            Dim rows_ = dataTable_.Select("КраткоеОПФ ='Другое'")
                            Dim curRow As DataRow = dataTable_.NewRow()
                            ' The values are copied into a new row before the original is removed,
                            ' and the copy is then inserted at the last position. If no 'Другое'
                            ' row exists, `rows_(0)` throws and the general handler reports it.
                            curRow.ItemArray = rows_(0).ItemArray
                            dataTable_.Rows.Remove(rows_(0))
                            dataTable_.Rows.InsertAt(curRow, dataTable_.Rows.Count)
                        End If
                        Параметры.ds.Tables.Add(dataTable_)
                    End Using
                Next
            End Using
            Return True
        Catch exp As MyException
            MsgBox("Ошибка при заполнении словарей: " & vbNewLine & exp.Message, MsgBoxStyle.Exclamation, "Oшибка")
            Return False
        Catch exp As Exception
            MsgBox("Ошибка при заполнении словарей: " & vbNewLine & exp.Message, MsgBoxStyle.Exclamation, "Oшибка")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Binds the subject and forestry combo boxes. `Mode` 0 also rebinds the subject list; any
    ''' other value keeps the current subject selection and rebuilds only the forestry list from it.
    ''' `modeForm` 0 limits forestries to those present in `Данные24ОИП_`. Any failure, for example
    ''' an empty filtered view when `SelectedIndex` is set to 0, ends in one message box.
    ''' </summary>
    Public Sub m_обновитьСпискиСубЛесн(ByRef cmbox_СубъектРФ As ComboBox, ByRef cmbox_Лесничество As ComboBox, Optional Mode As Integer = 0, Optional modeForm As Integer = 4)
        Try
            Dim dv As DataView
            Dim cmbox As ComboBox

            If Mode = 0 Then
                dv = Параметры.ds.Tables("Словарь_СубъектовРФ").DefaultView
                cmbox = cmbox_СубъектРФ
                ' The filter is reset because this view is the table's shared DefaultView and
                ' keeps the filter from the previous call.
                dv.RowFilter = ""
                cmbox.DisplayMember = "НаименованиеСубъектаРФ"
                cmbox.ValueMember = "КодСубъектаРФ"
                ' Once a subject is saved, the list shows only that subject, so the user cannot
                ' pick another.
                If Параметры.codeSub <> "" Then dv.RowFilter = "КодСубъектаРФ='" & Параметры.codeSub & "'"
                cmbox.DataSource = dv
                cmbox.SelectedIndex = 0
                cmbox = Nothing
            End If

            ' The forestry table is copied so this filter does not change the shared table's
            ' DefaultView used elsewhere.
            dv = Параметры.ds.Tables("Словарь_Лесничеств").Copy().DefaultView
            cmbox = cmbox_Лесничество
            ' Uses the saved subject if there is one, otherwise the first column of the currently
            ' selected subject row; in `Mode` 1 with no saved code, this makes the list follow the
            ' subject combo.
            Dim curFltr As String = "КодСубъектаРФ='" & IIf(Параметры.codeSub <> "", Параметры.codeSub, cmbox_СубъектРФ.SelectedItem(0)) & "'"
            ' A saved forestry code other than '*' narrows the list to that one forestry; '*' is
            ' the code of the synthetic "(Все)" row.
            If Параметры.codeLes <> "" And Параметры.codeLes <> "*" Then
                curFltr &= " AND КодЛесничества='" & Параметры.codeLes & "'"
            Else
                If modeForm = 0 Then
                    ' Collects the distinct `id_leshoz` values already in `Данные24ОИП_`; when
                    ' that table is empty, no restriction is added.
                    Dim listLesn_ds As List(Of String) = Параметры.ds.Tables("Данные24ОИП_").AsEnumerable().Select(Function(row) row.Field(Of String)("id_leshoz")).Distinct().ToList()
                    curFltr &= IIf(listLesn_ds.Count > 0, " AND КодЛесничества IN ('" & String.Join("','", listLesn_ds) & "')", "")
                End If

            End If
            ' AND binds tighter than OR, so with subject '05' and no saved forestry the filter
            ' becomes "КодСубъектаРФ='05' OR КодСубъектаРФ='00'", which keeps that subject's
            ' forestries plus the "(Все)" row.
            If Параметры.codeLes = "*" Or Параметры.codeLes = "" Then curFltr &= " OR КодСубъектаРФ='00'"

            ' The existing filter is parenthesised so the extra exclusion applies to the whole
            ' expression, including the OR branch.
            If cmbox_СубъектРФ.SelectedItem(0) = "42" Then curFltr = "(" & curFltr & ") AND КодЛесничества <> '13'"
            dv.RowFilter = curFltr
            dv.Sort = "НаименованиеЛесничества"
            cmbox.DataSource = dv
            cmbox.DisplayMember = "НаименованиеЛесничества"
            cmbox.ValueMember = "КодЛесничества"
            cmbox.SelectedIndex = 0
            cmbox = Nothing
        Catch err As Exception
            MsgBox("Ошибка при заполнении списков Словарь СубъектовРФ  - ОбновлениеСписковСубЛесн", MsgBoxStyle.Exclamation, "Oшибка")
        End Try
    End Sub

    ''' <summary>
    ''' Binds the period and year combos to the shared DefaultViews of their tables, not to copies.
    ''' The filters set here therefore stay on those tables' default views for any other binding to
    ''' them. A saved code reduces each list to that single value.
    ''' </summary>
    Public Sub m_ОбновитьСпПериод(ByRef cmbox_Год As ComboBox, ByRef cmbox_Период As ComboBox)
        Try
            Dim dv As DataView = Параметры.ds.Tables("Сп_ПериодОтчёта").DefaultView
            Dim cmbox As ComboBox = cmbox_Период
            dv.RowFilter = ""
            cmbox.DisplayMember = "Наименование"
            cmbox.ValueMember = "КодПериодаОтчёта"
            If Параметры.codePeriod <> "" Then dv.RowFilter = "КодПериодаОтчёта='" & Параметры.codePeriod & "'"
            cmbox.DataSource = dv
            ' Setting index 0 throws on an empty filtered view, for instance a saved period
            ' missing from the dictionary; the handler shows a message.
            cmbox.SelectedIndex = 0
            cmbox = Nothing

            dv = Параметры.ds.Tables("Сп_ГодОтчёта").DefaultView
            cmbox = cmbox_Год
            dv.RowFilter = ""
            cmbox.DisplayMember = "ГодОтчёта"
            cmbox.ValueMember = "ГодОтчёта"
            If Параметры.codeYear <> "" Then dv.RowFilter = "ГодОтчёта='" & Параметры.codeYear & "'"
            cmbox.DataSource = dv
            cmbox.SelectedIndex = 0
            cmbox = Nothing
        Catch err As Exception
            MsgBox("Ошибка при заполнении списков Период - m_ОбновитьСпПериод", MsgBoxStyle.Exclamation, "Oшибка")
        End Try
    End Sub

    ''' <summary>
    ''' Same as the period part of `m_ОбновитьСпПериод`, but binds a copy, so the shared table's
    ''' DefaultView keeps its own filter.
    ''' </summary>
    Public Sub m_ОбновитьСписокПериод(ByRef cmbox_Период As ComboBox)
        Try
            Dim dv As DataView = Параметры.ds.Tables("Сп_ПериодОтчёта").Copy().DefaultView
            Dim cmbox As ComboBox = cmbox_Период
            dv.RowFilter = ""
            cmbox.DisplayMember = "Наименование"
            cmbox.ValueMember = "КодПериодаОтчёта"
            If Параметры.codePeriod <> "" Then dv.RowFilter = "КодПериодаОтчёта='" & Параметры.codePeriod & "'"
            cmbox.DataSource = dv
            cmbox.SelectedIndex = 0
            cmbox = Nothing
        Catch err As Exception
            MsgBox("Ошибка при заполнении списков Период - m_ОбновитьСпПериод", MsgBoxStyle.Exclamation, "Oшибка")
        End Try
    End Sub

    ''' <summary>
    ''' Year counterpart of `m_ОбновитьСписокПериод`, also working on a copy of the table.
    ''' </summary>
    Public Sub m_ОбновитьСписокГод(ByRef cmbox_Год As ComboBox)
        Try
            Dim dv As DataView = Параметры.ds.Tables("Сп_ГодОтчёта").Copy().DefaultView
            Dim cmbox As ComboBox = cmbox_Год
            dv.RowFilter = ""
            cmbox.DisplayMember = "ГодОтчёта"
            cmbox.ValueMember = "ГодОтчёта"
            If Параметры.codeYear <> "" Then dv.RowFilter = "ГодОтчёта='" & Параметры.codeYear & "'"
            cmbox.DataSource = dv
            cmbox.SelectedIndex = 0
            cmbox = Nothing
        Catch err As Exception
            MsgBox("Ошибка при заполнении списков Период - m_ОбновитьСпПериод", MsgBoxStyle.Exclamation, "Oшибка")
        End Try
    End Sub

    ''' <summary>
    ''' After OK, empties every table listed in `Параметры.listTables`, clears the four saved codes
    ''' and calls `U_Импорт.ОчиститьБазу`. `param` only changes the dialog wording. Returns False on
    ''' cancel or on any error.
    ''' </summary>
    Public Function m_ОчиститьВход(Optional param As Boolean = True) As Boolean
        Try
            Dim cmd_ As OleDbCommand
            Dim res As DialogResult = MessageBox.Show("ВНИМАНИЕ!" & vbNewLine & "При " & IIf(param, "очистке БД", "изменении наименования организации") & " будут удалены все данные! Для продолжения нажмите ОК, чтобы отменить действие" & ChrW(&HA0) & "Отмена!", IIf(param, "Очистка бд", "Настройка огранизации"), MessageBoxButtons.OKCancel, MessageBoxIcon.Information)

            ' Cancel exits before any connection is opened, so nothing is deleted.
            If res = DialogResult.Cancel Then Return False

            Using cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                cn.Open()
                ' Deletes run one by one without a transaction, so a failure part way leaves the
                ' earlier tables already emptied.
                For Each nameT In Параметры.listTables
                    cmd_ = New OleDbCommand
                    cmd_.Connection = cn
                    cmd_.CommandText = String.Format("DELETE FROM {0}", nameT)
                    cmd_.ExecuteNonQuery()
                Next
            End Using
            Параметры.codeSub = ""
            Параметры.codeLes = ""
            Параметры.codeYear = ""
            Параметры.codePeriod = ""
            ' The codes are cleared before this call, so the program state shows no saved settings
            ' even if this call then fails and the error message is shown.
            U_Импорт.ОчиститьБазу()

            MsgBox("Выполнено." & vbNewLine & vbNewLine & "Программа готова к настройке организации и периода." & vbNewLine & " БД пуста.", MsgBoxStyle.Information, "Настройка огранизации")
            Return True
        Catch exp As Exception
            MsgBox("Ошибка при попытке очистить БД", MsgBoxStyle.Exclamation, "Oшибка")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' An empty value marks the settings as not yet confirmed: red "Подтвердить" with `Tag` 0.
    ''' Otherwise the button reads black "Изменить" with `Tag` 1.
    ''' </summary>
    Public Sub m_кнопкаСохрВход(ByRef btn As Button, value As String)
        btn.Text = IIf(value = "", "Подтвердить", "Изменить")
        btn.ForeColor = IIf(value = "", Color.Red, Color.Black)
        btn.Tag = IIf(value = "", 0, 1)
    End Sub

    ''' <summary>
    ''' When `param` is True and a subject code is given, inserts a new `с_Вход` row with the
    ''' subject and forestry codes. In every case it then sets form availability; the second flag is
    ''' True only when both period and year are already saved.
    ''' </summary>
    Public Sub ИзменитьВход(param As Boolean, codeSub_ As String, codeLesn As String)
        Dim cmd_ As OleDbCommand
        If param AndAlso Not String.IsNullOrEmpty(codeSub_) Then
            Using cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                cn.Open()
                cmd_ = New OleDbCommand
                cmd_.Connection = cn
                cmd_.CommandText = "INSERT INTO с_Вход (КодСубъектаРФ, КодЛесничества) VALUES(?,?)"
                m_ДобавитьПараметры(cmd_, codeSub_, codeLesn)
                cmd_.ExecuteNonQuery()
            End Using
        End If

        m_ДоступнФормы(param, IIf(Параметры.codePeriod <> "" And Параметры.codeYear <> "", True, False))

    End Sub

    ''' <summary>
    ''' Writes year and period into `с_Вход`. Column names come from the fixed array, and the values
    ''' go through parameters in the same order as the placeholders.
    ''' </summary>
    Public Sub ИзменитьПериод(param1 As String, param2 As String, Optional mode As Boolean = True)
        Dim param() As String = {"Год", "Период"}
        Dim cmd_ As OleDbCommand
        Using cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            cn.Open()
            cmd_ = New OleDbCommand
            cmd_.Connection = cn
            ' No WHERE clause, so every row of `с_Вход` is updated.
            cmd_.CommandText = String.Format("UPDATE с_Вход SET {0}=?, {1}=?;", param(0), param(1))
            m_ДобавитьПараметры(cmd_, param1, param2)
            cmd_.ExecuteNonQuery()
        End Using

    End Sub

    ''' <summary>
    ''' `name` is placed directly into the SQL text, so it must be a column name of `с_Вход`; the
    ''' value goes through a parameter. All rows are updated.
    ''' </summary>
    Public Sub ИзменитьПериодИлиГод(name As String, value As String)
        Dim cmd_ As OleDbCommand
        Using cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            cn.Open()
            cmd_ = New OleDbCommand
            cmd_.Connection = cn
            cmd_.CommandText = String.Format("UPDATE с_Вход SET {0}=?;", name)
            m_ДобавитьПараметры(cmd_, value)
            cmd_.ExecuteNonQuery()
        End Using
    End Sub


    ''' <summary>
    ''' `param1` True locks the subject and forestry combos and opens the year and period panels.
    ''' `param2` True locks the year and period combos and opens the contract, user, data-exchange
    ''' and service controls.
    ''' </summary>
    Public Sub m_ДоступнФормы(param1 As Boolean, Optional param2 As Boolean = False)
        With frmГлавная
            .cmbox_Субъект.Enabled = Not param1
            .cmbox_Лесничество.Enabled = Not param1
            .panel_0_Год.Enabled = param1
            .panel_0_Период.Enabled = param1

            .btn_Договоры.Enabled = param2
            .btn_Лесопользователи.Enabled = param2

            .cmbox_ПериодR.Enabled = Not param2
            .cmbox_ГодR.Enabled = Not param2

            .panel_1_Ведение.Enabled = param2
            .panel_2_ОбменДанными.Enabled = param2
            .Panel_3_Сервис.Enabled = param2
        End With
    End Sub

    ''' <summary>
    ''' Hides every grid column not in `colName` and gives visible columns captions from
    ''' `headerText`. Returns False if any step throws, for example when one of the centred columns
    ''' is missing; headers already set stay applied.
    ''' </summary>
    Public Function m_ИменаКолонок(ByRef dtGrid As DataGridView) As Boolean
        Dim colName As New List(Of String) From {"ОПФ_краткое", "ИНН", "ЮридическийАдрес", "НомерДоговора", "ДатаДоговора", "SqrAll",
                                                 "Лесопользователь", "НаименованиеЛесничества", "ВидПраваПользования",
                                                  "Прекращен",
                                                 "ПереченьВидовИспользования", "SqrAll", "cntАренда", "sqrlАренда", "cntПБП",
                                                 "sqrlПБП",
                                                 "cntБП", "sqrlБП", "cntС", "sqrlС", "cntПС", "sqrlПС"}
        ' Must stay parallel to `colName`: the caption for a column is found at the same index.
        Dim headerText As New List(Of String) From {"ОПФ краткое", "ИНН", "Юридический адрес", "Номер договора", "Дата договора", "Площадь", "Лесопользователь", "Лесничество", "Право пользования",
                                                   "Прекращен",
                                                    "Виды использования", "Площадь", "Количество договоров аренды, шт", "Площадь участков в аренде, га", "Количество договоров ПБП, шт", "Площадь участков в ПБП, га",
                                                    "Количество договоров БП, шт", "Площадь участков в БП, га", "Количество договоров С, шт", "Площадь участков в С, га",
    "Количество договоров ПС, шт", "Площадь участков в ПС, га"}
        Try
            ' Only the grid with this name keeps `Id_LP` visible.
            If dtGrid.Name = "dtGrid_Лесополь" Then colName.Add("Id_LP") : headerText.Add("Id_LP")
            With dtGrid
                For i As Integer = 0 To dtGrid.ColumnCount - 1
                    If Not colName.Contains(.Columns(i).Name) Then
                        .Columns(i).Visible = False

                    Else
                        ' `SqrAll` appears twice in `colName`; `IndexOf` returns the first match,
                        ' so its caption is always the first "Площадь".
                        .Columns(i).HeaderText = headerText(colName.IndexOf(.Columns(i).Name))
                    End If
                Next
            End With
            For Each ob As String In {"ОПФ_краткое", "Прекращен", "ВидПраваПользования"}
                dtGrid.Columns(ob).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Next
            Return True
        Catch exp As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Checks an ИНН by its check digits. A 10-digit value has one check digit, computed from the
    ''' first nine digits with the `CK10` weights. A 12-digit value has two, computed from the first
    ''' ten digits with `CK12_1` and from the first eleven with `CK12_2`. Worked example: for
    ''' 123456789x, the sum is 1·2+2·4+3·10+4·3+5·5+6·9+7·4+8·6+9·8 = 279, and 279 mod 11 = 4, so
    ''' 1234567894 passes. `errMsq` receives a reason on failure and "" on success.
    ''' </summary>
    Function CheckINN(ByVal txtINN As String, ByRef errMsq As String) As Boolean
        Dim CK10 As Integer() = {2, 4, 10, 3, 5, 9, 4, 6, 8}
        Dim CK12_1 As Integer() = {7, 2, 4, 10, 3, 5, 9, 4, 6, 8}
        Dim CK12_2 As Integer() = {3, 7, 2, 4, 10, 3, 5, 9, 4, 6, 8}
        Dim N12 As Integer
        Dim N11 As Integer
        Dim N10 As Integer
        Dim i As Byte
        errMsq = ""
        If txtINN = "" Then
            errMsq = "ИНН не введен!"
            Return False
        End If
        ' `IsNumeric` alone accepts inputs such as signs or decimal points, which the length test
        ' and digit conversion then meet.
        If Not IsNumeric(txtINN) Then
            errMsq = "ИНН введен не корректно!"
            Return False
        End If
        If Len(txtINN) <> 10 And Len(txtINN) <> 12 Then
            errMsq = "Количество символов в ИНН не соответствует допустимому (10 или 12 символов)"
            Return False
        End If
        ' Turns each character into its digit value through `CharToInt`, so `resInn(k)` is the
        ' k-th digit counted from zero.
        Dim resInn As List(Of Integer) = txtINN.ToList().ConvertAll(New Converter(Of Char, Integer)(AddressOf CharToInt))
        CheckINN = True
        If Len(txtINN) = 10 Then
            N10 = 0
            For i = 1 To 9
                N10 = N10 + CK10(i - 1) * resInn(i - 1)
            Next
            ' A remainder of 10 from mod 11 becomes 0 after mod 10, so every check digit falls in
            ' 0–9.
            N10 = N10 Mod 11 Mod 10

            CheckINN = IIf(resInn(9) = N10, True, False)
        Else
            N11 = 0
            For i = 1 To 10
                N11 = N11 + CK12_1(i - 1) * resInn(i - 1)
            Next
            N11 = N11 Mod 11 Mod 10
            N12 = 0
            For i = 1 To 11
                N12 = N12 + CK12_2(i - 1) * resInn(i - 1)
            Next
            N12 = N12 Mod 11 Mod 10
            ' `And` here works on the two Boolean comparisons, so both check digits must match.
            CheckINN = IIf(resInn(10) = N11 And resInn(11) = N12, True, False)
        End If
        If Not CheckINN Then errMsq = "Неверный ИНН"
        Return CheckINN
    End Function
    ''' <summary>
    ''' `Val` reads the character as a number, so '7' gives 7; a non-digit gives 0.
    ''' </summary>
    Public Function CharToInt(ch_ As Char) As Integer
        Return CType(Val(ch_), Byte)
    End Function

    ''' <summary>
    ''' Creates the file when missing, then writes one line. `Param` True appends, and False
    ''' overwrites the file. Every exception is swallowed, so a failed write is silent.
    ''' </summary>
    Public Sub WriterTXT(ByRef nameFile As String, ByRef strNew As String, Optional Param As Boolean = True)
        Try
            If Not File.Exists(nameFile) Then
                Dim fs As FileStream = File.Create(nameFile)
                fs.Close()
            End If

            ' Text is written in code page 1251.
            Using writer As System.IO.StreamWriter = New System.IO.StreamWriter(nameFile, Param, Encoding.GetEncoding(1251))
                writer.WriteLine(strNew)
                writer.Dispose()
                writer.Close()
            End Using

        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Splits the string with `Month`, `Day` and `Year` and produces a #month/day/year# literal,
    ''' which is how dates are embedded directly in the Jet SQL text of the queries below. The input
    ''' must parse as a date under the current culture.
    ''' </summary>
    Public Function convertDate(curDate As String) As String
        Return String.Format("#{0}/{1}/{2}#", Month(curDate), DateAndTime.Day(curDate), Year(curDate))
    End Function

    ''' <summary>
    ''' Reloads the `Договоры` table in `Параметры.ds` from a join of contracts, users, forestries,
    ''' right types and terminations, then binds it to the grid and navigator. Returns False if
    ''' loading or binding fails; the column widths are set only on success.
    ''' </summary>
    Public Function m_ВзятьДанные(ByRef dtGrid As DataGridView, ByRef bsGrid As BindingSource, ByRef bdNavigator As BindingNavigator) As Boolean
        ' `Прекращен` is 'Да' when a `Прекращение` row matches on all four contract keys, and
        ' empty otherwise. DISTINCT removes duplicates that several matching termination rows
        ' would create.
        Dim query As String = "SELECT DISTINCT S1.НаименованиеЛесничества, LP.ОПФ_краткое, LP.Лесопользователь, " &
                          "DG.КодСубъектаРФ, DG.КодЛесничества, DG.НомерДоговора, DG.ДатаДоговора, " &
                          "DG.Id_LP, " &
                          "DG.КодВидПраваПользования, SP.ВидПраваПользования, " &
                          "DG.SqrAll, DG.ПереченьВидовИспользования, " &
                          "IIf(PR.КодОснованияПрекращения Is Null,'','Да') AS Прекращен " &
                          "FROM РеестрЛесопользователей AS LP INNER JOIN (((Словарь_Лесничеств AS S1 INNER JOIN Договоры AS DG ON (S1.КодЛесничества = DG.КодЛесничества) AND (S1.КодСубъектаРФ = DG.КодСубъектаРФ)) LEFT JOIN Сп_ВидПраваПользования AS SP ON DG.КодВидПраваПользования = SP.КодВидПраваПользования) LEFT JOIN Прекращение AS PR ON (DG.ДатаДоговора = PR.ДатаДоговора) AND (DG.НомерДоговора = PR.НомерДоговора) AND (DG.КодЛесничества = PR.КодЛесничества) AND (DG.КодСубъектаРФ = PR.КодСубъектаРФ)) ON LP.Id_LP = DG.Id_LP ORDER BY S1.НаименованиеЛесничества, DG.НомерДоговора;"

        Using cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            Try
                cn.Open()
                If Параметры.ds.Tables.Contains("Договоры") Then Параметры.ds.Tables.Remove("Договоры")
                Using dAdapter As New OleDbDataAdapter(query, cn)
                    dAdapter.Fill(Параметры.ds, "Договоры")
                End Using
                cn.Close()

                With dtGrid
                    ' `bsGrid` is ByRef, so the caller's variable receives the new BindingSource
                    ' and the navigator shares it with the grid.
                    bsGrid = New BindingSource(Параметры.ds, "Договоры")
                    bdNavigator.BindingSource = bsGrid
                    .DataSource = bsGrid
                    m_ИменаКолонок(dtGrid)
                End With
            Catch exp As Exception
                Return False
            End Try
        End Using
        dtGrid.Columns("ОПФ_краткое").Width = 50
        dtGrid.Columns("ДатаДоговора").Width = 90
        dtGrid.Columns("SqrAll").Width = 90

        dtGrid.Columns("ПереченьВидовИспользования").Width = 200
        dtGrid.PerformLayout()

        Return True
    End Function


    ''' <summary>
    ''' Finds ИНН values that occur more than once in the register and writes them to
    ''' `Параметры.file_ПовторИНН`. It returns the number of distinct duplicated values, not of
    ''' rows, or 0 after an error message.
    ''' </summary>
    Public Function m_ПроверкаПовторИНН() As Integer
        Dim dt_query As String = "SELECT ИНН, Count(ИНН) AS [Count-ИНН] FROM РеестрЛесопользователей  GROUP BY ИНН HAVING Count(РеестрЛесопользователей.ИНН)>1;"

        Dim dt_rNum As DataTable

        Dim cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))

        Try


            cn.Open()
            Using dtAdater As New OleDbDataAdapter(dt_query, cn)
                dt_rNum = New DataTable("ПовторИНН")
                dtAdater.Fill(dt_rNum)
            End Using

            ' The dashed header line is written with append off, so each check starts the file
            ' afresh; the duplicates below are appended.
            WriterTXT(Параметры.file_ПовторИНН, "".PadLeft(15, "-") & Now.ToString("") & "".PadLeft(15, "-"), False)
            For Each row As DataRow In dt_rNum.Rows
                WriterTXT(Параметры.file_ПовторИНН, row(0).ToString())
            Next
            cn.Close()
            Return dt_rNum.Rows.Count()
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Exclamation, "Ошибка при проверке ИНН")
            Return 0
        Finally
            If cn IsNot Nothing Then
                cn.Dispose()
            End If
        End Try


    End Function

    ''' <summary>
    ''' Builds the comma-separated list of use-type names for one contract and stores it in
    ''' `Договоры.ПереченьВидовИспользования`. The first name counts when the contract has a
    ''' non-zero timber volume. Each later name counts when the matching non-timber row has a
    ''' non-zero total. Returns "" on success or the error text.
    ''' </summary>
    Public Function m_ВидыИспользования(codeSub As String, cdLes As String, cdNum As String, cdDate As String) As String
        Dim listUseInPP As New List(Of String)

        ' Names in table order, made distinct. Later index lookups assume at least 20 names, since
        ' code "20000" reaches index 19.
        Dim listUseInSpr = Параметры.ds.Tables("Сп_ВидИcпользованияЛесовЧ1") _
                                         .AsEnumerable().Select(Function(row) row.Field(Of String)("Наименование")).Distinct().ToList()
        Try
            Using cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                Try
                    cn.Open()
                    ' The date goes in as a literal through `convertDate`, while the three key
                    ' values are parameters in placeholder order.
                    Dim query_ = String.Format("SELECT  IIF(Sum(ВсегоУстВсего) IS NULL,0,Sum(ВсегоУстВсего)) AS Sum_ FROM ОбъемыЗаготовкиДревесины WHERE КодСубъектаРФ=? AND КодЛесничества=? AND НомерДоговора=? AND ДатаДоговора={0};", convertDate(cdDate))
                    ' `Smm` adds the five fact columns with NULLs replaced by 0; it is the only
                    ' value tested below.
                    Dim query2_ As String = "SELECT (Sum_1+Sum_2+Sum_3+Sum_4 + Sum_5) As Smm ,Iif(ISNULL(ПлощадьУстан),0,ПлощадьУстан) As Sum_1, Iif(ISNULL(ПлощадьФакИспольз),0,ПлощадьФакИспольз) As Sum_2, Iif(ISNULL(ОбъёмУстанЕжегод),0,ОбъёмУстанЕжегод) As Sum_3, Iif(ISNULL(ФактЗаготовлено),0,ФактЗаготовлено) As Sum_4, Iif(ISNULL(ФактЗаготовленоДревесины),0,ФактЗаготовленоДревесины) As Sum_5 FROM ОбъемыЗаготовкиНеДревесины WHERE КодСубъектаРФ=? AND КодЛесничества=? AND НомерДоговора=? AND ДатаДоговора={0} AND КодВидИcпользованияЛесов=?;"

                    'проверка Лесохоз
                    Dim cmd As New OleDbCommand(query_, cn)
                    m_ДобавитьПараметры(cmd, codeSub, cdLes, cdNum)
                    Dim reader As OleDbDataReader = cmd.ExecuteReader()
                    If reader.HasRows Then
                        reader.Read()
                        ' A non-zero timber total adds the first dictionary name.
                        If reader(0) <> 0.0 Then listUseInPP.Add(listUseInSpr(0))
                    End If
                    reader.Close()
                    'цикл для лесопольз
                    For Each item In {"02000", "03000", "04000", "05000", "06000", "07000", "08000", "09000", "10000", "11000", "12000", "13000", "14000", "15000", "16000", "17000", "18000", "19000", "20000"}
                        cmd = New OleDbCommand(String.Format(query2_, convertDate(cdDate)), cn)
                        m_ДобавитьПараметры(cmd, codeSub, cdLes, cdNum, item)
                        reader = cmd.ExecuteReader()
                        If reader.HasRows Then
                            reader.Read()
                            If reader(0) Is DBNull.Value Then
                                'Ничего не делать
                            ElseIf reader(0) <> 0.0 Then
                                ' The first two characters give the index: "05000" → "05" → 5 →
                                ' `listUseInSpr(4)`.
                                listUseInPP.Add(listUseInSpr(CInt(Strings.Mid(item, 1, 2)) - 1))

                            End If
                        End If
                        reader.Close()
                    Next

                    ' With no matching volumes the list is empty and the column is set to an empty
                    ' string.
                    Dim updQuery = String.Format("UPDATE Договоры SET ПереченьВидовИспользования=? WHERE КодСубъектаРФ=? AND КодЛесничества=? AND НомерДоговора=? AND ДатаДоговора={0};", convertDate(cdDate))
                    cmd = New OleDbCommand(updQuery, cn)
                    m_ДобавитьПараметры(cmd, String.Join(", ", listUseInPP), codeSub, cdLes, cdNum)
                    cmd.ExecuteNonQuery()
                Catch exp As Exception
                    Return exp.Message
                Finally
                    cn.Close()
                End Try
            End Using
            Return ""
        Catch exp As Exception
            Return exp.Message
        End Try
    End Function

    ''' <summary>
    ''' Empties `Договоры`, then `РеестрЛесопользователей`, on one command. A failure stops the loop
    ''' and returns the message, so the second table is left untouched if the first delete fails.
    ''' </summary>
    Public Function m_ОчиститьВсеДанные() As String
        Using cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            Try
                cn.Open()
                Dim cmd As New OleDbCommand
                cmd.Connection = cn
                For Each item In {"Договоры", "РеестрЛесопользователей"}
                    cmd.CommandText = String.Format("DELETE FROM {0}", item)
                    cmd.ExecuteNonQuery()
                Next
            Catch exp As Exception
                Return exp.Message
            Finally
                cn.Close()
            End Try
        End Using
        Return ""
    End Function

    ''' <summary>
    ''' Empties `АренднаяПлата`; errors are shown, not returned.
    ''' </summary>
    Public Sub m_ОчиститьАрендПлату()
        Using cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            Try
                cn.Open()
                Dim cmd As New OleDbCommand("DELETE FROM АренднаяПлата", cn)
                cmd.ExecuteNonQuery()
            Catch exp As Exception
                MsgBox(exp.Message, MsgBoxStyle.Exclamation, "Ошибка")
            Finally
                cn.Close()
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' Empties `Нарушения`; errors are shown, not returned.
    ''' </summary>
    Public Sub n_ОчиститьНарушения()
        Using cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            Try
                cn.Open()
                Dim cmd As New OleDbCommand("DELETE FROM Нарушения", cn)
                cmd.ExecuteNonQuery()
            Catch exp As Exception
                MsgBox(exp.Message, MsgBoxStyle.Exclamation, "Ошибка")
            Finally
                cn.Close()
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' Sets the fact columns of one section to NULL in every row: 1 for the timber table, 2 for the
    ''' non-timber table, 3 for the measures table.
    ''' </summary>
    Public Sub n_ОчиститьФакт(nRazdel As Integer)
        Using cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            Try
                cn.Open()
                Dim cmd As New OleDbCommand
                Dim listQurs As New List(Of String) From {"UPDATE ОбъемыЗаготовкиДревесины SET ОбъемыЗаготовкиДревесины.ПлощадьФакИспольз = Null, ОбъемыЗаготовкиДревесины.ЗащитФактВсего = Null, ОбъемыЗаготовкиДревесины.ЗащитФактСплош = Null, ОбъемыЗаготовкиДревесины.ЗащитФактВыбор = Null, ОбъемыЗаготовкиДревесины.ЭксплФактВсего = Null, ОбъемыЗаготовкиДревесины.ЭксплФактСплош = Null, ОбъемыЗаготовкиДревесины.ЭксплФактВыбор = Null, ОбъемыЗаготовкиДревесины.ВсегоФактВсего = Null, ОбъемыЗаготовкиДревесины.ВсегоФактСплош = Null, ОбъемыЗаготовкиДревесины.ВсегоФактВыбор = Null;",
                                                          "UPDATE ОбъемыЗаготовкиНеДревесины SET ОбъемыЗаготовкиНеДревесины.ПлощадьФакИспольз = Null, ОбъемыЗаготовкиНеДревесины.ФактЗаготовлено = Null, ОбъемыЗаготовкиНеДревесины.ФактЗаготовленоДревесины = Null;",
                                                          "UPDATE ОбъемыМероприятий Set ОбъемыМероприятий.ФактВыполнение = Null, ОбъемыМероприятий.СуммаРасходов = Null;"}
                cmd.Connection = cn
                ' A value outside 1–3 makes the list lookup throw, and the handler shows the
                ' message.
                cmd.CommandText = listQurs(nRazdel - 1)
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
            Finally
                cn.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Reloads the user register, rebinds the form's user combo to a copy of it, and restores a
    ''' selection.
    ''' </summary>
    Public Sub m_ОбновитьЛеспользователей_ВводДоговора(frm_ As frmВводПравкаДоговора, newID_Lp_ As String)
        Dim dt As New DataTable

        ' The id to restore is taken before the reload: `newID_Lp_` wins, and otherwise the first
        ' column of the current selection is used.
        Dim id__ As String = ""
        If newID_Lp_ <> "" Then
            id__ = newID_Lp_
        Else
            If frm_.cmbox_Лесопользователь.SelectedValue IsNot Nothing Then
                id__ = frm_.cmbox_Лесопользователь.SelectedItem(0).ToString()
            End If
        End If
        Try
            Using cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                cn.Open()
                ' Same query as `listQuerries(7)`, so the blank Id '0' row is present here as
                ' well.
                Using dAdapter As New OleDbDataAdapter("SELECT Id_LP, Лесопользователь, КодЛесничества FROM РеестрЛесопользователей UNION SELECT '0','','00' FROM РеестрЛесопользователей ORDER BY Лесопользователь;", cn)
                    dt = New DataTable("РеестрЛесопользователей")
                    dAdapter.Fill(dt)
                    If Параметры.ds.Tables.Contains("РеестрЛесопользователей") Then Параметры.ds.Tables.Remove("РеестрЛесопользователей")
                    Параметры.ds.Tables.Add(dt)
                End Using
            End Using
            With frm_
                Dim dv As DataView = dt.Copy().DefaultView
                Dim cmbox = .cmbox_Лесопользователь
                cmbox.ValueMember = "Id_LP"
                cmbox.DisplayMember = "Лесопользователь"
                cmbox.DataSource = dv
                If dt.Rows.Count > 0 Then cmbox.SelectedIndex = 0
                If id__ <> "" Then
                    ' Selecting by value after index 0 brings back the previous or new user. If
                    ' the id is not in the list, the selection is not moved to any row of it.
                    cmbox.SelectedValue = id__
                End If
            End With
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Exclamation, "Ошибка при обновлении списка лесопользователей")
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes the use-type list for every contract, one call per row. Each call opens its own
    ''' connection while this reader is still open. A failing contract shows its message and the
    ''' loop continues.
    ''' </summary>
    Public Sub m_ОбновитьВидыИспользования()
        Dim dg_query As String = "SELECT КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора FROM Договоры;"
        Try
            Using cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                Dim query = query_GetSet
                cn.Open()
                Dim cmd As New OleDbCommand(dg_query, cn)
                Dim reader As OleDbDataReader = cmd.ExecuteReader()
                If reader.HasRows Then
                    Do While reader.Read()
                        Dim res As String = m_ВидыИспользования(reader(0).ToString(), reader(1).ToString(), reader(2).ToString(), reader(3).ToString())
                        If res <> "" Then MsgBox(res, MsgBoxStyle.Exclamation, "Ошибка")
                    Loop

                End If
            End Using

        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Exclamation, "Ошибка")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the register table into `Параметры.ds` using the entry at index 7. The new table is
    ''' filled before the old one is removed, so a failed fill keeps the previous copy.
    ''' </summary>
    Public Sub m_ОбновитьТаблицуЛесопользователей()
        Using cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            Try
                cn.Open()
                Using dataAdapter_ = New OleDbDataAdapter(listQuerries(7), cn)
                    Dim dataTable_ = New DataTable(listDict(7))
                    dataAdapter_.Fill(dataTable_)
                    If Параметры.ds.Tables.Contains(listDict(7)) Then Параметры.ds.Tables.Remove(listDict(7))
                    Параметры.ds.Tables.Add(dataTable_)
                End Using
            Catch exp As Exception
                MsgBox(exp.Message, MsgBoxStyle.Exclamation, "Ошибки")
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Same reload, but without a handler: the old table is removed before filling, so a failure
    ''' leaves no register table and the exception reaches the caller.
    ''' </summary>
    Public Sub m_ОбновитьРеестрЛесопользователей()
        Dim curNameTable As String = "РеестрЛесопользователей"
        Dim strQuery As String = listQuerries(7)
        Using cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            cn.Open()
            If Параметры.ds.Tables.Contains(curNameTable) Then Параметры.ds.Tables.Remove(curNameTable)
            Using dataAdapter_ = New OleDbDataAdapter(strQuery, cn)
                Dim dtbl As New DataTable(curNameTable)
                dataAdapter_.Fill(dtbl)
                Параметры.ds.Tables.Add(dtbl)
            End Using
        End Using
    End Sub


    ''' <summary>
    ''' True when `Договоры` has at least one row. Failures inside the connection block return False
    ''' without a message.
    ''' </summary>
    Public Function m_ПроверкаНаДанные() As Boolean
        Dim param As Boolean = False
        Try
            Using cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                Try
                    cn.Open()
                    Dim cmd As New OleDbCommand("SELECT COUNT(*) FROM Договоры", cn)

                    If cmd.ExecuteScalar() <> 0 Then param = True
                Catch exp As Exception
                    Return param
                End Try
            End Using
            Return param
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reloads the ОПФ list (index 9, `Сп_ОПФ`) with 'Другое' moved last, and binds it to the
    ''' form's short-ОПФ combo. The value member is the full form.
    ''' </summary>
    Public Function m_Сп_ОФП(ByRef frmLesn As frmЛесопользователи) As Boolean
        Dim dataTable_ As DataTable

        Dim index As Integer = 9

        Try
            If Параметры.ds.Tables.Contains(listDict(index)) Then Параметры.ds.Tables.Remove(listDict(index))

            Using cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                cn.Open()
                Using dataAdapter_ = New OleDbDataAdapter(listQuerries(index), cn)
                    dataTable_ = New DataTable(listDict(index))
                    dataAdapter_.Fill(dataTable_)
                    Dim rows_ = dataTable_.Select("КраткоеОПФ ='Другое'")
                    Dim curRow As DataRow = dataTable_.NewRow()
                    curRow.ItemArray = rows_(0).ItemArray
                    dataTable_.Rows.Remove(rows_(0))
                    dataTable_.Rows.InsertAt(curRow, dataTable_.Rows.Count)

                    Параметры.ds.Tables.Add(dataTable_)
                End Using
            End Using
            Dim dv As DataView = Параметры.ds.Tables("Сп_ОПФ").DefaultView
            Dim cmbox = frmLesn.cmbox_ОПФкраткое
            cmbox.ValueMember = "ПолноеОПФ"
            cmbox.DisplayMember = "КраткоеОПФ"
            cmbox.DataSource = dv
            ' Stepping to 1 and back to 0 changes the selection twice, so selection-change
            ' handlers run for the first item. A list with fewer than two rows throws here and
            ' returns False.
            cmbox.SelectedIndex = 1
            cmbox.SelectedIndex = 0
            cmbox = Nothing

            Return True
        Catch exp As MyException
            MsgBox("Ошибка при заполнении словарей: " & vbNewLine & exp.Message, MsgBoxStyle.Exclamation, "Oшибка")
            Return False
        Catch exp As Exception
            MsgBox("Ошибка при заполнении словарей: " & vbNewLine & exp.Message, MsgBoxStyle.Exclamation, "Oшибка")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens one of the three folders under the program's start directory in the shell: 0, 1 or 2
    ''' picks the folder by position. Returns "" on success, a message when the folder is missing,
    ''' or the error text.
    ''' </summary>
    Public Function m_OpenFolder(numFolder As Integer) As String
        Dim erFolder As String
        Try
            Dim listFolder = New List(Of String) From {"АрхивыДляПересылки", "Загрузка", "Выходные_документы"}
            Dim curFolder As String = System.Windows.Forms.Application.StartupPath & "\" & listFolder(numFolder)
            If IO.Directory.Exists(curFolder) Then
                System.Diagnostics.Process.Start(curFolder)
            Else
                erFolder = "Не существует папки " & curFolder & ". Это не правильно!"
                Return erFolder
            End If
            Return ""
        Catch exp As Exception
            Return exp.Message
        End Try
    End Function

    ''' <summary>
    ''' Deletes contracts whose `Id_LP` is NULL. Returns False after a message on any error.
    ''' </summary>
    Public Function m_УдалитьДогСПустымId_LP() As Boolean
        Dim rowsAffected As Integer = 0
        Dim qrUpdate As String = "DELETE FROM Договоры As Dog WHERE Dog.Id_LP Is Null;"
        Try
            Using cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                cn.Open()
                Using cmd As New OleDbCommand(qrUpdate, cn)
                    rowsAffected = cmd.ExecuteNonQuery()
                    cmd.Dispose()
                End Using
            End Using
            Return True
        Catch exp As MyException
            MsgBox("Ошибка при очистке договоров с пустым Id_LP: " & vbNewLine & exp.Message, MsgBoxStyle.Exclamation, "Oшибка")
            Return False
        Catch exp As Exception
            MsgBox("Ошибка при очистке договоров с пустым Id_LP: " & vbNewLine & exp.Message, MsgBoxStyle.Exclamation, "Oшибка")
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Lets the user pick an .xls workbook and replaces the subject and forestry dictionary tables
    ''' from its sheets. The replacement and a one-row load log run in one transaction. Any error
    ''' rolls everything back and shows the message, so the tables are either fully replaced or
    ''' unchanged.
    ''' </summary>
    Public Sub m_ОбновитьСловари()
        ' Keys select the column list in `GetColumns`, and values are both the target table and
        ' the sheet name.
        Dim mapYr As Dictionary(Of String, String) = New Dictionary(Of String, String) From {
           {2, "Словарь_СубъектовРФ"},
           {1, "Словарь_Лесничеств"}
       }
        Dim dAdapter As New OleDbDataAdapter
        Dim qTmpl As String = ""
        Dim colName As String
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim Fild As New Windows.Forms.OpenFileDialog With {.Title = "Выбор файла для загрузки словаря ",
                                                          .InitialDirectory = Application.StartupPath,
                                                          .Filter = "Microsoft Excel (*.xls)|*.xls",
                                                          .FilterIndex = 1,
                                                          .Multiselect = False,
                                                          .RestoreDirectory = True,
                                                          .AutoUpgradeEnabled = False}

            If Fild.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Cursor.Current = Cursors.WaitCursor
                Using cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                    cn.Open()
                    Dim tr = cn.BeginTransaction(System.Data.IsolationLevel.ReadCommitted) 'Транзакция  
                    Dim cmd As New OleDbCommand With {.Connection = cn, .Transaction = tr}
                    Try
                        ' The workbook is opened through the Jet 4.0 provider with HDR=YES, so the
                        ' first sheet row supplies the column names used in the SELECT.
                        Dim connectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Fild.FileName + ";Extended Properties=""Excel 8.0;HDR=YES;"""
                        Using cn2 As New OleDbConnection(connectionString) 'Подключение к Excel
                        cn2.Open()

                        Dim sheet As String
                        Dim ss As String
                        For Each slovar As KeyValuePair(Of String, String) In mapYr
                            sheet = "[" & slovar.Value & "$]"
                            ss = If(slovar.Value, "")
                            ' The string key is converted back to the integer that `GetColumns`
                            ' expects.
                            colName = GetColumns(slovar.Key)
                            ' Each target table is emptied inside the transaction before its rows
                            ' are inserted.
                            cmd.CommandText = "DELETE * FROM " & ss
                            cmd.ExecuteNonQuery()
                            Dim cmdExcel As OleDbCommand = New OleDbCommand("SELECT " & colName & " FROM " & sheet, cn2)
                            Dim dt As New DataTable()
                            Dim dtAdapte As New OleDbDataAdapter(cmdExcel)
                            dtAdapte.Fill(dt)
                            For Each row As DataRow In dt.Rows
                                qTmpl = ""
                                For i As Integer = 0 To dt.Columns.Count - 1
                                    ' An empty cell in a column whose name contains "Дата" becomes
                                    ' a NULL literal with no parameter added, so placeholders and
                                    ' parameters stay aligned.
                                    If dt.Columns(i).ColumnName.ToString().Contains("Дата") And row(i).ToString() = "" Then
                                        qTmpl += ", NULL"
                                    Else
                                        qTmpl += ",?"
                                        m_ДобавитьПараметры(cmd, row(i).ToString())
                                    End If
                                Next
                                ' `Substring(1)` drops the leading comma built by the loop.
                                cmd.CommandText = String.Format("INSERT INTO {0} ({1}) VALUES ({2})", ss, colName, qTmpl.Substring(1))
                                cmd.ExecuteNonQuery()
                                ' Clearing restarts the parameter names at @p0 for the next row.
                                cmd.Parameters.Clear()

                            Next
                        Next
                        cmd.CommandText = "DELETE * FROM с_Журнал_Загрузки_Словарей;"
                        cmd.ExecuteNonQuery()
                        ' The timestamp is embedded as text; the file name and the full path go
                        ' through parameters in that order.
                        cmd.CommandText = "INSERT INTO с_Журнал_Загрузки_Словарей (Имя_Файла, Дата_Загрузки, Статус) VALUES(?, '" & Format(Now, "yyyy.MM.dd HH:mm") & "', ?)"
                        m_ДобавитьПараметры(cmd, IO.Path.GetFileName(Fild.FileName), Fild.FileName)
                        cmd.ExecuteNonQuery()
                        tr.Commit()
                        cn2.Close()
                        End Using
                    Catch ex As Exception
                        ' Rolls back every delete and insert of this run, then returns before the
                        ' completion message.
                        tr.Rollback()
                        MsgBox(ex.Message)
                        Return
                    Finally
                        cn.Close()
                        cmd.Dispose()
                    End Try
                End Using

                MsgBox("Работа завершена.", MsgBoxStyle.Information, "Обновление словарей")
            Else
                MsgBox("Загрузка отменена.", MsgBoxStyle.Information, "Обновление словарей")
            End If

        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Exclamation, "Загрузка словарей")
        Finally
            Cursor.Current = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' Maps the dictionary key to the column list read from the sheet and written to the table: 2
    ''' for subjects, 1 for forestries, "" for anything else.
    ''' </summary>
    Public Function GetColumns(nm As Integer) As String
        Try
            Select Case nm
                Case 2
                    Return "КодСубъектаРФ, НаименованиеСубъектаРФ"
                Case 1
                    Return "КодСубъектаРФ, КодЛесничества, НаименованиеЛесничества"
                Case Else
                    Return ""
            End Select
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' True when the subject code in `с_Вход` has at least one matching row in `ДальГа`; any error
    ''' gives False.
    ''' </summary>
    Public Function m_ДальГа() As Boolean
        Dim str_query As String = "SELECT Count(с_Вход.КодСубъектаРФ) AS Cnt FROM с_Вход INNER JOIN ДальГа AS Sl ON с_Вход.КодСубъектаРФ = Sl.КодСубъектаРФ ;"
        Using cn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            Try

                cn.Open()
                Dim cmd As New OleDbCommand(str_query, cn)
                Return cmd.ExecuteScalar() > 0
            Catch ex As Exception
                Return False
            End Try
        End Using
    End Function

End Module
