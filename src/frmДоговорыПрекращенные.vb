''' <summary>
''' Shows the terminated contracts returned by the _ПрекращенныеДоговоры query in a grid, lets the
''' user tick rows for deletion, and opens one selected contract in the edit form. m_ВзятьДанные is
''' the single reload path: it is called on load and after deletion, and it rebuilds the shared
''' dataset table, the binding source and the tick column each time. Opening a contract hides this
''' form, passes the edit form a reference to it, and records the selected row in indexRow so
''' m_ВыделитьСтроку can select that row again. Closing removes the table from the shared dataset
''' and shows frmГлавная again.
''' </summary>
Public Class frmДоговорыПрекращенные
    ''' <summary>
    ''' Selects every column of the query, so the grid columns read later (КодЛесничества,
    ''' НомерДоговора, ДатаДоговора, Id_LP, Лесопользователь) must be among its columns.
    ''' </summary>
    Dim queryData As String = "SELECT * FROM _ПрекращенныеДоговоры"
    ''' <summary>
    ''' Replaced by a new instance on every reload, so any reference kept from an earlier load
    ''' points to the old binding.
    ''' </summary>
    Public bsGrid As BindingSource

#Region "Переменные уровня модуля"
    ''' <summary>
    ''' Set once after the first load; later reloads do not update it.
    ''' </summary>
    Dim cntContracts As Integer = 0 ' Количество строк изначально
    ''' <summary>
    ''' Set when a contract is opened and read by m_ВыделитьСтроку to select the same row again.
    ''' </summary>
    Dim indexRow As Integer = 0 ' Индекс строки в Grid
#End Region
    '----------------------------------------------------------------------------------------------
    ' Кнопка "Выход"
    '----------------------------------------------------------------------------------------------
    Private Sub btn_Close_Click(sender As Object, e As System.EventArgs) Handles btn_Close.Click
        Me.Close()
    End Sub
    '----------------------------------------------------------------------------------------------
    ' Закрытие формы из любого источника
    '----------------------------------------------------------------------------------------------
    Private Sub frmДоговоры_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases this form's table from the dataset shared with other forms, whichever way the
        ' form was closed.
        If ds.Tables.Contains("ДоговорыПрекращенные") Then
            ds.Tables.Remove("ДоговорыПрекращенные")
        End If
        frmГлавная.Show()

    End Sub
    '----------------------------------------------------------------------------------------------
    ' Загрузка формы
    '----------------------------------------------------------------------------------------------
    Private Sub frmДоговоры_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        m_ВзятьДанные()
        ' Taken after the first reload, so it is the number of rows the form started with.
        cntContracts = dtGrid.RowCount
        Me.Text = "Прекращенные договоры "
    End Sub
    '----------------------------------------------------------------------------------------------
    ' Кнопка "Информация о договоре"
    '----------------------------------------------------------------------------------------------
    Private Sub btn_ИнфоДоговор_Click(sender As System.Object, e As System.EventArgs) Handles btn_ИнфоДоговор.Click
        Dim frm As New frmВводПравкаДоговора
        frm.mode = "Редактирование"
        ' SelectedRows(0) is read below, so a selected row is required; the check returns before
        ' anything is passed to frm.
        If dtGrid.Rows.Count = 0 Or dtGrid.SelectedRows.Count = 0 Then
            MsgBox("Нет записей для просмотра и редактирования!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Отменено")
            Return
        End If
        ' The index is remembered so m_ВыделитьСтроку can reselect the same row, for example row
        ' 5, after this form is shown again.
        indexRow = dtGrid.SelectedRows(0).Index
        '*** Передать ключевые поля для чтения
        frm.cdLes = dtGrid.SelectedRows(0).Cells("КодЛесничества").Value.ToString
        frm.cdNum = dtGrid.SelectedRows(0).Cells("НомерДоговора").Value.ToString
        frm.cdDate = dtGrid.SelectedRows(0).Cells("ДатаДоговора").Value.ToString
        frm.cdId_LP = dtGrid.SelectedRows(0).Cells("Id_LP").Value.ToString

        ' Opens the edit form directly on its contract termination tab.
        frm.tabcntrl_Pages.SelectedTab = frm.TabPage5 ' Вкладка с прекращением договора

        '*** Назначить данной форме форму, откуда будет вызов
        frm.frmContractsEnd = Me
        '*** Прочитать данные, спозиционировать по ключу, вызвать форму на экран
        frm.Show()
        '*** Закрыть родительскую форму
        Me.Hide()
    End Sub
    '----------------------------------------------------------------------------------------------
    ' Кнопка "Удаление договора"
    ' Можно удалять по одному или сразу несколько договоров
    '----------------------------------------------------------------------------------------------
    Private Sub btn_DeleteContract_Click(sender As System.Object, e As System.EventArgs) Handles btn_DeleteContract.Click
        ' One connection is used for every ticked row in the loop.
        Using conBD As New OleDb.OleDbConnection(String.Format(strConnBD, strBD))
            Try
                conBD.Open()
                ' Заполнение команда
                For i = 0 To dtGrid.Rows.Count - 1
                    ' Rows whose tick cell was never set have no value, which VB treats as False,
                    ' so they are skipped.
                    If dtGrid.Rows(i).Cells("chk_Delete").Value Then
                        ' The date is formatted by convertDate into the SQL text, while the other
                        ' keys use positional ? placeholders. OleDb binds these by order, not by
                        ' name, so the AddWithValue calls must stay in the same order as the
                        ' placeholders.
                        Dim cmdBD = New OleDb.OleDbCommand( _
                     String.Format("DELETE FROM Договоры WHERE КодСубъектаРФ=? AND КодЛесничества=? AND НомерДоговора=? AND ДатаДоговора={0}", _
                                   convertDate(dtGrid.Rows(i).Cells("ДатаДоговора").Value.ToString)), conBD)
                        cmdBD.Parameters.AddWithValue("@p1", CStr(codeSub))
                        cmdBD.Parameters.AddWithValue("@p2", dtGrid.Rows(i).Cells("КодЛесничества").Value.ToString)
                        cmdBD.Parameters.AddWithValue("@p3", dtGrid.Rows(i).Cells("НомерДоговора").Value.ToString)
                        ' Each ticked row is deleted by a separate command with no transaction, so
                        ' an error stops the loop and rows already deleted stay deleted.
                        cmdBD.ExecuteNonQuery()
                    End If
                Next
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Ошибка при удалении договора")
            Finally
                conBD.Close()
            End Try
        End Using
        ' Reloads whether or not the deletion succeeded, which rebuilds the grid and clears all
        ' ticks.
        m_ВзятьДанные()

    End Sub
    '----------------------------------------------------------------------------------------------
    ' Обновление списка договоров
    '----------------------------------------------------------------------------------------------
    Public Sub m_ВзятьДанные()
        Using conBD As New OleDb.OleDbConnection(String.Format(strConnBD, strBD))
            Try
                conBD.Open()
                ' Обновить данные
                If ds.Tables.Contains("ДоговорыПрекращенные") Then
                    ds.Tables.Remove("ДоговорыПрекращенные")
                End If
                Using da = New OleDb.OleDbDataAdapter(queryData, conBD)
                    da.Fill(ds, "ДоговорыПрекращенные")
                End Using
                conBD.Close()

                ' Настройка
                With dtGrid
                    ' The navigator and the grid share one binding source, so they move together.
                    bsGrid = New BindingSource(ds, "ДоговорыПрекращенные")
                    bdNavigator.BindingSource = bsGrid
                    .DataSource = bsGrid
                    Dim chk As DataGridViewCheckBoxColumn
                    '*** Задать русские имена колонок
                    m_ИменаКолонок(dtGrid)
                    '*** Сделать колонки грида только для чтения
                    For k = 0 To dtGrid.Columns.Count - 1
                        dtGrid.Columns(k).ReadOnly = True
                    Next
                    '*** Добавление столбца выбора
                    If dtGrid.Columns.Contains("chk_Delete") Then
                        dtGrid.Columns.Remove("chk_Delete")
                    End If

                    chk = New DataGridViewCheckBoxColumn()
                    .Columns.Add(chk)
                    chk.HeaderText = "Bыбор"
                    chk.Name = "chk_Delete"
                    .Columns(chk.Name).Width = 70
                    ' The tick column is added last, but setting DisplayIndex 0 shows it first.
                    .Columns(chk.Name).DisplayIndex = 0

                    ' Fails if the query has no Лесопользователь column; the exception is caught
                    ' below and shown in a message.
                    .Columns("Лесопользователь").Width = 250
                End With
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Ошибка")
            End Try
        End Using
    End Sub
    '----------------------------------------------------------------------------------------------
    ' Выделение строки 
    '----------------------------------------------------------------------------------------------
    Public Sub m_ВыделитьСтроку()
        Try
            ' indexRow can be past the end after rows are deleted; for example, indexRow 7 with 5
            ' rows falls through and selects row 0.
            If indexRow < dtGrid.Rows.Count Then
                ' Переместить строку в начало грида
                dtGrid.FirstDisplayedScrollingRowIndex = indexRow
                ' Выделить строку
                dtGrid.Rows(indexRow).Selected = True
            Else
                ' With an empty grid nothing is selected.
                If dtGrid.RowCount <> 0 Then
                    ' Выделить строку
                    dtGrid.Rows(0).Selected = True
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Ошибка")
        End Try
    End Sub
    '----------------------------------------------------------------------------------------------
    ' Кнопка "Выделить"
    '----------------------------------------------------------------------------------------------
    Private Sub btn_ВыбратьВсе_Click(sender As System.Object, e As System.EventArgs) Handles btn_ВыбратьВсе.Click
        m_СнятьВзятьВыделение(True)
    End Sub
    '----------------------------------------------------------------------------------------------
    ' Кнопка "Убрать выделение"
    '----------------------------------------------------------------------------------------------
    Private Sub btn_ВнятьВыделение_Click(sender As System.Object, e As System.EventArgs) Handles btn_ВнятьВыделение.Click
        m_СнятьВзятьВыделение(False)
    End Sub
    '----------------------------------------------------------------------------------------------
    ' Выделение/расвыделение колонки chk_
    '----------------------------------------------------------------------------------------------
    Private Sub m_СнятьВзятьВыделение(val As Boolean)
        'Создание ячейки нового типа
        Dim checkCell As DataGridViewCheckBoxCell

        For i = 0 To dtGrid.Rows.Count - 1
            ' Only cells holding the opposite value are replaced, and an unset cell counts as
            ' False. For example, with val True a False or unset cell gets a new checked cell, and
            ' an already checked cell is left as it is.
            If CBool(dtGrid.Rows(i).Cells("chk_Delete").Value) = Not val Then
                ' The value is set on a new cell that then replaces the row's tick cell, rather
                ' than being written into the existing cell.
                checkCell = New DataGridViewCheckBoxCell
                checkCell.Value = val
                dtGrid.Rows(i).Cells("chk_Delete") = checkCell
            End If
        Next
    End Sub
End Class
