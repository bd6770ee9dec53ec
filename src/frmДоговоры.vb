Public Class frmДоговоры
    Public bsGrid As BindingSource

#Region "Переменные уровня модуля"
    ''' <summary>
    ''' This is set when a contract is opened, so m_ВыделитьСтроку can select the same row again
    ''' later.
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
        If ds.Tables.Contains("Договоры") Then
            ds.Tables.Remove("Договоры")
        End If
        frmГлавная.Show()

    End Sub
    '----------------------------------------------------------------------------------------------
    ' Загрузка формы
    '----------------------------------------------------------------------------------------------
    Private Sub frmДоговоры_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        m_ВзятьДанные()
        Me.Text = "Договоры "
    End Sub
    '----------------------------------------------------------------------------------------------
    ' Кнопка "Новый договор"
    '----------------------------------------------------------------------------------------------
    Private Sub btn_NewContract_Click(sender As System.Object, e As System.EventArgs) Handles btn_NewContract.Click
        Dim frm As New frmВводПравкаДоговора
        ' Any mode other than "Редактирование" is a new contract; its keys are empty until the
        ' general page is saved.
        frm.mode = "Ввод"
        frm.cdLes = ""
        frm.cdNum = ""
        frm.cdDate = ""
        frm.cdId_LP = ""
        '*** Назначить данной форме форму, откуда будет вызов
        frm.frmContracts = Me
        frm.Show()
        '*** Закрыть родительскую форму
        Me.Hide()
    End Sub
    '----------------------------------------------------------------------------------------------
    ' Кнопка "Информация о договоре"
    '----------------------------------------------------------------------------------------------
    Private Sub btn_ИнфоДоговор_Click(sender As System.Object, e As System.EventArgs) Handles btn_ИнфоДоговор.Click
        Dim frm As New frmВводПравкаДоговора
        frm.mode = "Редактирование"
        If dtGrid.Rows.Count = 0 Or dtGrid.SelectedRows.Count = 0 Then
            MsgBox("Нет записей для просмотра и редактирования!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Отменено")
            Return
        End If
        indexRow = dtGrid.SelectedRows(0).Index
        '*** Передать ключевые поля для чтения
        frm.cdLes = dtGrid.SelectedRows(0).Cells("КодЛесничества").Value.ToString
        frm.cdNum = dtGrid.SelectedRows(0).Cells("НомерДоговора").Value.ToString
        frm.cdDate = dtGrid.SelectedRows(0).Cells("ДатаДоговора").Value.ToString
        frm.cdId_LP = dtGrid.SelectedRows(0).Cells("Id_LP").Value.ToString

        '*** Назначить данной форме форму, откуда будет вызов
        frm.frmContracts = Me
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
        Using conBD As New OleDb.OleDbConnection(String.Format(strConnBD, strBD))
            Try
                conBD.Open()
                ' Заполнение команда
                For i = 0 To dtGrid.Rows.Count - 1
                    ' Only ticked rows are deleted; a row never ticked has no value.
                    If dtGrid.Rows(i).Cells("chk_Delete").Value Then
                        ' OleDb binds "?" placeholders by position, so the parameters are added in
                        ' the order of the placeholders.
                        Dim cmdBD = New OleDb.OleDbCommand("DELETE FROM Договоры WHERE КодСубъектаРФ=? AND КодЛесничества=? AND НомерДоговора=? AND ДатаДоговора=?", conBD)
                        cmdBD.Parameters.AddWithValue("@p1", CStr(codeSub))
                        cmdBD.Parameters.AddWithValue("@p2", dtGrid.Rows(i).Cells("КодЛесничества").Value.ToString)
                        cmdBD.Parameters.AddWithValue("@p3", dtGrid.Rows(i).Cells("НомерДоговора").Value.ToString)
                        cmdBD.Parameters.AddWithValue("@p4", CDate(dtGrid.Rows(i).Cells("ДатаДоговора").Value))
                        cmdBD.ExecuteNonQuery()
                    End If
                Next
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Ошибка при удалении договора")
            Finally
                conBD.Close()
            End Try
        End Using
        ' The reload runs even after an error, so the grid shows what is left in the database.
        m_ВзятьДанные()

    End Sub
    '----------------------------------------------------------------------------------------------
    ' Кнопка "Отчёт по договору": L_Договор берёт выделенную строку dtGrid
    '----------------------------------------------------------------------------------------------
    Private Sub btn_ReportContract_Click(sender As System.Object, e As System.EventArgs) Handles btn_ReportContract.Click
        L_Аналитика.L_Договор()
    End Sub
    '----------------------------------------------------------------------------------------------
    ' Кнопка "Местоположение в Excel"
    '----------------------------------------------------------------------------------------------
    Private Sub btn_Местоположение_Click(sender As System.Object, e As System.EventArgs) Handles btn_Местоположение.Click
        L_Аналитика.L_Местоположение()
    End Sub
    '----------------------------------------------------------------------------------------------
    ' Кнопка "Лесопользователи": при закрытии реестр снова показывает эту форму
    '----------------------------------------------------------------------------------------------
    Private Sub btn_Лесопользователи_Click(sender As System.Object, e As System.EventArgs) Handles btn_Лесопользователи.Click
        Dim frm As New frmЛесопользователи
        frm.parentName = "Contracts"
        frm.codeLesn = Параметры.codeLes
        frm.Mode = "View"
        frm.Show()
        Me.Hide()
    End Sub
    '----------------------------------------------------------------------------------------------
    ' Обновление списка договоров
    '----------------------------------------------------------------------------------------------
    Public Sub m_ВзятьДанные()
        Try
            If Not m_Functions.m_ВзятьДанные(dtGrid, bsGrid, bdNavigator) Then
                MsgBox("Не удалось загрузить список договоров", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Ошибка")
                Return
            End If
            With dtGrid
                Dim chk As DataGridViewCheckBoxColumn
                '*** Сделать колонки грида только для чтения
                For k = 0 To dtGrid.Columns.Count - 1
                    dtGrid.Columns(k).ReadOnly = True
                Next
                '*** Добавление столбца выбора
                If dtGrid.Columns.Contains("chk_Delete") Then
                    dtGrid.Columns.Remove("chk_Delete")
                End If

                ' Added after the read-only loop, so it stays the only editable column.
                chk = New DataGridViewCheckBoxColumn()
                .Columns.Add(chk)
                chk.HeaderText = "Bыбор"
                chk.Name = "chk_Delete"
                .Columns(chk.Name).Width = 70
                .Columns(chk.Name).DisplayIndex = 0

                .Columns("Лесопользователь").Width = 250
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Ошибка")
        End Try
    End Sub
    '----------------------------------------------------------------------------------------------
    ' Выделение строки: idx - индекс строки (например, найденной после ввода нового договора);
    ' без него выделяется строка, открытая последней
    '----------------------------------------------------------------------------------------------
    Public Sub m_ВыделитьСтроку(Optional idx As Integer = -1)
        Try
            If idx >= 0 Then indexRow = idx
            ' After deletions the saved index can be past the end; then the first row is selected.
            If indexRow < dtGrid.Rows.Count Then
                ' Переместить строку в начало грида
                dtGrid.FirstDisplayedScrollingRowIndex = indexRow
                ' Сделать строку текущей: иначе после обновления остаётся выделенной и первая строка,
                ' а L_Договор берёт SelectedRows(0)
                dtGrid.CurrentCell = dtGrid.Rows(indexRow).Cells("НомерДоговора")
                ' Выделить строку
                dtGrid.Rows(indexRow).Selected = True
            Else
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
            If CBool(dtGrid.Rows(i).Cells("chk_Delete").Value) = Not val Then
                checkCell = New DataGridViewCheckBoxCell
                checkCell.Value = val
                dtGrid.Rows(i).Cells("chk_Delete") = checkCell
            End If
        Next
    End Sub
End Class
