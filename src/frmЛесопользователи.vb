''' <summary>
''' Maintains the registry of forest users in the РеестрЛесопользователей table over OleDb, with
''' viewing, adding, editing, deleting, cleanup of users that have no contracts, and merging of
''' duplicate users. On load it fills the shared dataset table "Лесопользователи" from a join with
''' the forestry dictionary, binds the grid through bsGrid, fills the ОПФ and forestry combo boxes,
''' lays out the panels for the current Mode and loads name autocomplete. Mode ("View", "Edit",
''' "New") decides which table-panel rows are visible and whether the edit fields follow the grid
''' selection; the buttons change Mode and call m_ВидФормы again. After any database change the code
''' reloads in the order m_ВзятьДанные, m_ВидФормы, m_ЗаполЛесопольз, because the later steps read
''' the freshly bound grid and table. The key Id_LP is built as subject code + forestry code + ИНН,
''' and on closing, parentName decides which calling form is shown again.
''' </summary>
Public Class frmЛесопользователи
    Private indexRow As Integer = 0
    ''' <summary>
    ''' Forestry code the form works under; "*" means any forestry, and only then are the forestry
    ''' combo and the replace button enabled.
    ''' </summary>
    Private codeLesn_ As String
    Private mode_ As String
    ''' <summary>
    ''' Key of the record being edited; m_СохранитьЛесопользователя rebuilds it from the current
    ''' field values before every save.
    ''' </summary>
    Private id_LP As String = ""
    ''' <summary>
    ''' Forestry code used to filter the forestry list; m_ОбновитьСписки sets it from codeLesn_,
    ''' mapping "*" to "00", and m_ЗаполнитьПоля sets it from the selected row.
    ''' </summary>
    Private cdLes As String = ""
    ''' <summary>
    ''' Text appended directly after the join's ON clause in m_ВзятьДанные, so it must be empty or a
    ''' complete SQL clause such as a WHERE condition.
    ''' </summary>
    Private strWhere As String = ""
    Private frmParent_ As frmВводПравкаДоговора = Nothing
    ''' <summary>
    ''' When set to "Info", m_ВидФормы disables the filter, save and add panels.
    ''' </summary>
    Private assignment_ As String = "Enter"
    Private parentName_ As String
    ''' <summary>
    ''' Key of the last user saved here; stays "" if nothing was saved and is passed to the contract
    ''' form on close.
    ''' </summary>
    Private newID_Lp As String = ""
    ''' <summary>
    ''' Recreated on every m_ВзятьДанные, so any search filter is dropped after each reload.
    ''' </summary>
    Private bsGrid As BindingSource

    ''' <summary>
    ''' Compared with "Main" and "Contracts" on close; any other value makes the form return to
    ''' frmParent_.
    ''' </summary>
    Public Property parentName() As String
        Get
            Return parentName_
        End Get
        Set(ByVal parentName As String)
            parentName_ = parentName
        End Set
    End Property
    ''' <summary>Ссылка на родительскую форму Ввод Правка Договоров</summary>
    Public Property frmParent() As frmВводПравкаДоговора
        Get
            Return frmParent_
        End Get
        Set(ByVal parentForm As frmВводПравкаДоговора)
            frmParent_ = parentForm
        End Set
    End Property
    ''' <summary>Код Лесничества</summary>
    Public Property codeLesn() As String
        Get
            Return codeLesn_
        End Get
        Set(ByVal cdLes As String)
            codeLesn_ = cdLes
        End Set
    End Property
    ''' <summary>Режим работы с формой</summary>
    Public Property Mode() As String
        Get
            Return mode_
        End Get
        Set(ByVal strМода As String)
            mode_ = strМода
        End Set
    End Property
    ''' <summary>
    ''' Exposes strWhere, the extra SQL appended to the load query.
    ''' </summary>
    Public Property addWhere() As String
        Get
            Return strWhere
        End Get
        Set(ByVal str As String)
            strWhere = str
        End Set
    End Property
    ''' <summary>Как будет использована форма: 
    ''' 1 для просмотра вообще. При этом переменных и открытых форм не должно быть; 
    ''' 2 для заполнения/просмотра информации на форме ввода/правки договоров.</summary>
    Public Property assignment() As String
        Get
            Return assignment_
        End Get
        Set(ByVal str As String)
            assignment_ = str
        End Set
    End Property
    ''' <summary>
    ''' Data must be loaded first: m_ВидФормы marks grid columns read-only and m_ЗаполнитьПоля reads
    ''' the selected row, and both need the bound grid.
    ''' </summary>
    Private Sub frmДоговоры_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_ВзятьДанные()
            m_ОбновитьСписки()
            If Not m_Functions.m_Сп_ОФП(Me) Then MsgBox("Ошибка при обновлении списка ОПФ")
            m_ВидФормы()

            m_ЗаполЛесопольз()
            ' Merging users is offered only when the form is not limited to one forestry.
            btn_ЗаменаЛесп.Enabled = codeLesn = "*"
            ''============================================================================
            Me.Text = "Введение реестра лесопользователей: информационная таблица"

        Catch excpt As Exception
            MsgBox(excpt.Message, MsgBoxStyle.Exclamation, "Ошибки")
        End Try
    End Sub

    Private Sub btn_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Close.Click
        Close()
    End Sub

    Private Sub frmДоговоры_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The shared registry is refreshed before the calling form is shown, so the caller sees
        ' the changes made here.
        m_Functions.m_ОбновитьРеестрЛесопользователей()
        If parentName = "Main" Then
            frmГлавная.Show()
        Else
            If parentName = "Contracts" Then
                frmДоговоры.Show()
            Else
                ' For any other parentName, frmParent_ must have been set, since it is shown
                ' directly; newID_Lp lets that form pick the user just saved.
                m_Functions.m_ОбновитьЛеспользователей_ВводДоговора(frmParent_, newID_Lp)
                frmParent_.Show()
            End If
        End If
    End Sub

    Private Function m_ВзятьДанные() As Boolean
        ' The RIGHT JOIN keeps every registry row, even one whose subject/forestry pair has no
        ' dictionary entry, in which case НаименованиеЛесничества is empty.
        Dim strSQL As String = "SELECT B.НаименованиеЛесничества, A.Id_LP, A.КодСубъектаРФ, A.КодЛесничества, A.ОПФ_краткое, A.Лесопользователь," & _
                                    " A.ЮридическийАдрес, A.ФактическийАдрес, A.ИНН, A.ОПФ_полное" & _
                               " FROM Словарь_Лесничеств AS B RIGHT JOIN РеестрЛесопользователей AS A" & _
                               " ON (B.КодЛесничества = A.КодЛесничества) AND (B.КодСубъектаРФ = A.КодСубъектаРФ) " & addWhere & ";"

        Using oleDbConn As New OleDb.OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            Try
                oleDbConn.Open()
                ' The old table is removed so Fill builds a fresh table and schema instead of
                ' merging rows into the previous ones.
                If Параметры.ds.Tables.Contains("Лесопользователи") Then Параметры.ds.Tables.Remove("Лесопользователи")

                Using oleDbDA As New OleDb.OleDbDataAdapter(strSQL, oleDbConn)
                    ' Fill names the new table "Лесопользователи" inside the shared dataset, where
                    ' other methods of this form look it up by that name.
                    oleDbDA.Fill(Параметры.ds, "Лесопользователи")
                End Using

                Параметры.ds.AcceptChanges()
                oleDbConn.Close()

                m_Functions.m_ОбновитьТаблицуЛесопользователей()

                With dtGrid_Лесополь
                    ' The binding source is shared with the navigator so both move over the same
                    ' rows.
                    bsGrid = New BindingSource(Параметры.ds, "Лесопользователи")
                    bdNavigator.BindingSource = bsGrid
                    .DataSource = bsGrid
                End With

                ' Sorts ascending by the grid column at index 8; this happens before
                ' m_ИменаКолонок changes the headers.
                dtGrid_Лесополь.Sort(dtGrid_Лесополь.Columns(8), System.ComponentModel.ListSortDirection.Ascending)
                m_Functions.m_ИменаКолонок(dtGrid_Лесополь)

            Catch ex As Exception
                ' On failure the grid keeps its previous binding, the error is shown and the
                ' caller receives False.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибки")
                Return False
            End Try
        End Using
        Return True
    End Function

    ''' <summary>
    ''' cdLesn_ optionally overrides the forestry code used in the forestry filter; the result is
    ''' False on any exception, with no message.
    ''' </summary>
    Private Function m_ОбновитьСписки(Optional ByVal cdLesn_ As String = "") As Boolean
        ''ОПФ
        Try
            Dim dv As DataView = Параметры.ds.Tables("Сп_ОПФ").DefaultView

            With cmbox_ОПФкраткое
                .ValueMember = "ПолноеОПФ"
                .DisplayMember = "КраткоеОПФ"
                .DataSource = dv
                ' Moving to index 1 and back to 0 raises SelectedIndexChanged even when 0 was
                ' already selected, so the full-ОПФ box is filled; this needs at least two rows in
                ' Сп_ОПФ, otherwise the exception makes the method return False.
                .SelectedIndex = 1
                .SelectedIndex = 0
            End With

            ''Лесничества
            Dim table As DataTable = Параметры.ds.Tables("Словарь_Лесничеств").Copy
            If table.Rows(0)(2).ToString = "(Все)" Then table.Rows(0)(2) = ""
            dv = table.DefaultView

            With cmbox_Лесничество
                ' Only forestries of the current subject are listed.
                dv.RowFilter = "КодСубъектаРФ='" & Параметры.codeSub & "'"
                ' With codeLesn_ = "*" cdLes becomes "00"; with codeLesn_ = "05" it stays "05".
                cdLes = IIf(codeLesn_ = "*", "00", codeLesn_)
                ' For codeSub "77" and no override the filter becomes КодСубъектаРФ='77' AND
                ' КодЛесничества='00', so the combo holds only the matching forestry rows.
                dv.RowFilter += " AND КодЛесничества='" & IIf(cdLesn_ <> "", cdLesn_, cdLes) & "'"
                .DisplayMember = "НаименованиеЛесничества"
                .ValueMember = "КодЛесничества"
                .DataSource = dv
            End With


            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Row 0 of tablepanel_Contract holds the view buttons, rows 1 and 2 the edit area and row 3
    ''' the replace panel; a height of 0 hides a row.
    ''' </summary>
    Private Sub m_ВидФормы()
        If Mode = "View" Then
            tablepanel_Contract.RowStyles(0).Height = 50
            For i As Integer = 1 To 3
                tablepanel_Contract.RowStyles(i).Height = 0
            Next
        Else
            ' Edit with no selected row stops here, before the layout changes and before columns
            ' are made read-only and panels enabled.
            If dtGrid_Лесополь.SelectedRows.Count = 0 And Mode = "Edit" Then
                MsgBox("Нет записей для редактирования!", vbInformation, "Невозможно")
                Exit Sub
            End If
            tablepanel_Contract.RowStyles(1).Height = 50
            tablepanel_Contract.RowStyles(2).Height = 370
            For Each num In New Integer() {0, 3}
                tablepanel_Contract.RowStyles(num).Height = 0
            Next

            ' Fills or clears the edit fields to match the mode just laid out.
            m_ЗаполнитьПоля()
        End If
        ' Every column except the two merge checkbox columns is read-only, so the checkboxes are
        ' the only cells a user can change in the grid.
        For i As Integer = 0 To dtGrid_Лесополь.Columns.Count - 1
            If Not {"chk_Stayed", "chk_Delete"}.Contains(dtGrid_Лесополь.Columns(i).Name) Then dtGrid_Лесополь.Columns(i).ReadOnly = True
        Next
        ' Any value other than "Info" enables these panels.
        tablepanel_Фильтры.Enabled = assignment_ <> "Info"
        tablepanel_КнопкиСохранить.Enabled = assignment_ <> "Info"
        tablepanel_ButtonsAdd.Enabled = assignment_ <> "Info"
    End Sub
    ''' <summary>Заполняет поля значениями выделенного в таблице лесопользователя</summary>
    Private Sub m_ЗаполнитьПоля()
        ' The forestry choice can be changed only when the form is not tied to one forestry.
        cmbox_Лесничество.Enabled = (codeLesn = "*")
        If Mode = "View" Then Exit Sub
        If Mode = "Edit" Then
            If dtGrid_Лесополь.SelectedRows.Count = 0 Then Exit Sub
            ' Key and forestry code of the selected row; the lists are then refiltered to that
            ' row's forestry so the combo shows it.
            id_LP = dtGrid_Лесополь.SelectedRows(0).Cells(dtGrid_Лесополь.Columns("Id_LP").Index).Value.ToString
            cdLes = dtGrid_Лесополь.SelectedRows(0).Cells(dtGrid_Лесополь.Columns("КодЛесничества").Index).Value.ToString
            m_ОбновитьСписки(cdLes)
            txtbox_Лесопользователь.Text = dtGrid_Лесополь.SelectedRows(0).Cells(dtGrid_Лесополь.Columns("Лесопользователь").Index).Value.ToString
            txtbox_ЮрАдрес.Text = dtGrid_Лесополь.SelectedRows(0).Cells(dtGrid_Лесополь.Columns("ЮридическийАдрес").Index).Value.ToString
            txtbox_ФактАдрес.Text = dtGrid_Лесополь.SelectedRows(0).Cells(dtGrid_Лесополь.Columns("ФактическийАдрес").Index).Value.ToString
            txtbox_ИНН.Text = dtGrid_Лесополь.SelectedRows(0).Cells(dtGrid_Лесополь.Columns("ИНН").Index).Value.ToString
            ' The stored short ОПФ is selected by exact text; if it is not in the list, the
            ' 1-then-0 step selects the first item and refreshes the full-ОПФ box.
            If cmbox_ОПФкраткое.FindStringExact(dtGrid_Лесополь.SelectedRows(0).Cells(dtGrid_Лесополь.Columns("ОПФ_краткое").Index).Value.ToString) <> -1 Then
                cmbox_ОПФкраткое.SelectedIndex = cmbox_ОПФкраткое.FindStringExact(dtGrid_Лесополь.SelectedRows(0).Cells(dtGrid_Лесополь.Columns("ОПФ_краткое").Index).Value.ToString)
            Else
                cmbox_ОПФкраткое.SelectedIndex = 1
                cmbox_ОПФкраткое.SelectedIndex = 0
            End If
            If cmbox_ОПФкраткое.SelectedItem(0).ToString = "Другое" Then txtbox_ОПФполное.Text = dtGrid_Лесополь.SelectedRows(0).Cells("ОПФ_полное").Value.ToString
            ' The full ОПФ is finally taken from the row, replacing whatever the
            ' SelectedIndexChanged handler put there.
            txtbox_ОПФполное.Text = dtGrid_Лесополь.SelectedRows(0).Cells(dtGrid_Лесополь.Columns("ОПФ_полное").Index).Value.ToString
        Else
            ' New mode: the key and all text fields are cleared and the lists are refiltered
            ' without an override.
            id_LP = ""
            txtbox_Лесопользователь.Text = ""
            txtbox_ЮрАдрес.Text = ""
            txtbox_ФактАдрес.Text = ""
            txtbox_ИНН.Text = ""
            txtbox_ОПФполное.Text = ""
            m_ОбновитьСписки()
            cmbox_ОПФкраткое.SelectedIndex = 0
            txtbox_ОПФполное.Text = ""
            ' The 1-then-0 step needs two items, so it runs only when there are more than one.
            If cmbox_ОПФкраткое.Items.Count > 1 Then
                cmbox_ОПФкраткое.SelectedIndex = 1
                cmbox_ОПФкраткое.SelectedIndex = 0
            End If
        End If
        ' Column 0 of the selected ОПФ row decides whether a custom full ОПФ may be typed.
        txtbox_ОПФполное.Enabled = cmbox_ОПФкраткое.SelectedItem(0).ToString = "Другое"
    End Sub
    Private Sub btn_NewContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ПравкаЛесполь.Click, btn_ДобавитьЛесп_1.Click, btn_ДобавитьЛесп_2.Click
        ' The Tag of the pressed button carries the new mode, "Edit" or "New"; sender is used
        ' late-bound.
        Mode = sender.Tag()
        lbl_Mode.Text = IIf(sender.Tag() = "Edit", "Редактирование лесопользователя", "Ввод нового лесопользователя")
        m_ВидФормы()

    End Sub
    Private Sub btn_Сохранить_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Сохранить.Click, btn_НеСохранять.Click

        ' btn_НеСохранять is recognised by its Tag "not Save"; it returns to View and reloads
        ' without saving.
        If sender.Tag <> "not Save" Then
            If m_ПроверкаДанных() Then
                If m_СохранитьЛесопользователя() Then
                    ' "00" is the same fallback forestry code m_СохранитьЛесопользователя uses
                    ' when the forestry combo is empty.
                    Dim cdLesn As String = "00"
                    If cmbox_Лесничество.Items.Count <> 0 Then
                        cdLesn = cmbox_Лесничество.SelectedItem(1).ToString
                    End If

                    ' Rebuilds the saved key to find the row after reload; codeSub "77", forestry
                    ' "05" and ИНН "1234567890" give "77051234567890".
                    Dim strFind As String = Параметры.codeSub & cdLesn & txtbox_ИНН.Text
                    lbl_Mode.Text = ""
                    ' Mode must be View before m_ВидФормы runs, so the edit area collapses and the
                    ' fields stop following the selection.
                    Mode = "View"
                    If Not m_Functions.m_Сп_ОФП(Me) Then MsgBox("Ошибка при обновлении списка ОПФ")
                    m_ВзятьДанные()
                    m_ВидФормы()

                    m_ЗаполЛесопольз()

                    ' Runs after m_ВзятьДанные because the reload replaces the grid's rows.
                    m_ВыделитьСтроку(strFind)

                    newID_Lp = strFind
                End If
            End If
        Else
            ' Cancel: back to View with a reload, which drops anything typed in the edit fields.
            lbl_Mode.Text = ""
            Mode = "View"
            m_ВзятьДанные()
            m_ВидФормы()
            m_ЗаполЛесопольз()
        End If
    End Sub
    Private Sub cmbox_ОПФкраткое_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbox_ОПФкраткое.SelectedIndexChanged
        ' SelectedItem is a row of the ОПФ list: column 1 is copied into the full ОПФ box, and
        ' column 0 is compared with "Другое" and "ФЛ".
        If Not IsNothing(cmbox_ОПФкраткое.SelectedItem) Then
            txtbox_ОПФполное.Text = cmbox_ОПФкраткое.SelectedItem(1).ToString
            txtbox_ОПФполное.Enabled = cmbox_ОПФкраткое.SelectedItem(0).ToString = "Другое"
            ' The legal address field is disabled for the "ФЛ" form.
            txtbox_ЮрАдрес.Enabled = cmbox_ОПФкраткое.SelectedItem(0).ToString <> "ФЛ"
        End If
    End Sub
    Private Sub dtGrid_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtGrid_Лесополь.SelectionChanged
        If dtGrid_Лесополь.SelectedRows.Count = 0 Then Exit Sub
        ' Only in Edit mode does moving the selection reload the edit fields.
        If Mode = "Edit" Then
            m_ЗаполнитьПоля()
        End If
    End Sub
    Private Sub btn_DeleteContract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_УдалитьЛесполь.Click
        If dtGrid_Лесополь.SelectedRows.Count > 0 Then
            Dim cnt As Integer = 0
            Using oleDbConn As New OleDb.OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                oleDbConn.Open()
                ' Counts contracts that reference the selected user, so the count can be shown in
                ' the confirmation.
                Dim strSQL As String = "SELECT Count(Id_LP) AS Cnt FROM Договоры WHERE Id_LP=?;"
                Dim oleCmd = New OleDb.OleDbCommand(strSQL, oleDbConn)
                m_ПараметрыЗапроса(oleCmd, dtGrid_Лесополь.SelectedRows(0).Cells("Id_LP").Value.ToString)
                cnt = oleCmd.ExecuteScalar
            End Using

            If MsgBox("Вы уверены, что хотите удалить выбранного леспользователя? Связанные с ними договоры (всего: " & cnt & ") тоже будут удалены.", vbYesNo, "Удаление леспользователя") = MsgBoxResult.Yes Then
                ' The index is kept before the delete so the row that moves into that position can
                ' be selected afterwards.
                Dim idxSelectRow As Integer = dtGrid_Лесополь.SelectedRows(0).Index
                Using oleDbConn As New OleDb.OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                    oleDbConn.Open()
                    Dim oleCmd = New OleDb.OleDbCommand("DELETE FROM РеестрЛесопользователей WHERE Id_LP =?", oleDbConn)
                    m_ПараметрыЗапроса(oleCmd, dtGrid_Лесополь.SelectedRows(0).Cells("Id_LP").Value.ToString)
                    oleCmd.ExecuteNonQuery()

                    ''' Delete row in table
                    bsGrid.RemoveAt(idxSelectRow)
                    ' Selection is restored only when a row still exists at that position, for
                    ' example not after the last row is deleted.
                    If dtGrid_Лесополь.Rows.Count <> 0 And idxSelectRow < dtGrid_Лесополь.Rows.Count Then dtGrid_Лесополь.Rows(idxSelectRow).Selected = True

                    Параметры.ds.AcceptChanges()
                    ' Rebuilds name autocomplete without the removed user.
                    m_ЗаполЛесопольз()
                End Using
                MsgBox("Лесопользователь удален", vbInformation, "Готово")
            End If
        Else
            MsgBox("Выберите лесопользователя для удаления", vbInformation, "Удаление лесопользователя")
        End If
    End Sub
    ''' <summary>
    ''' Checks run in order and the first failure ends the checks; Exit Try still passes through
    ''' Finally, which shows the message and sets the result.
    ''' </summary>
    Private Function m_ПроверкаДанных() As Boolean
        Dim strError As String = ""
        Try
            Dim index%
            ' The name must be present and must not be purely numeric.
            If txtbox_Лесопользователь.Text = "" Or IsNumeric(txtbox_Лесопользователь.Text) Then
                strError = "Имя/название лесопользователя является обязательным для заполнения и должно содержать текстовую информацию"
                Exit Try
            End If
            ' Users of the "ФЛ" form pass this ИНН check; every other form needs an ИНН.
            If cmbox_ОПФкраткое.Text <> "ФЛ" Then
                If Trim(txtbox_ИНН.Text).Length = 0 Then
                    strError = "ИНН не может быть пустым. Исправьте!"
                    Exit Try
                End If
            End If
            ' A custom "Другое" form must come with its full text.
            If cmbox_ОПФкраткое.Text = "Другое" And Trim(txtbox_ОПФполное.Text) = "" Then
                strError = "Если в списка [ОПФ краткое] выбрано 'Другое', то в поле [ОПФ полное] обязательно должно быть что-то введено!"
                Exit Try
            End If
            If Trim(cmbox_ОПФкраткое.Text) = "" Then
                strError = "В списке [ОПФ краткое] нужно выбрать ОПФ или ввести свой, перед этим выбрав в этом списке 'Другое'!"
                Exit Try
            End If
            ' Full ОПФ, actual address and ИНН must all be non-blank.
            If Trim(txtbox_ОПФполное.Text) = "" Or Trim(txtbox_ФактАдрес.Text) = "" Or Trim(txtbox_ИНН.Text) = "" Then
                strError = "Все поля обязательны для заполнения!"
                Exit Try
            End If
            ''--Проверка на то, что таких данных в РеестрЛесопользователей еще нет.
            Dim dv As String = Параметры.codeSub & IIf(cdLes = "*", "00", cdLes) & txtbox_ИНН.Text
            ' Each row is paired with its position in the table so the clashing record can be
            ' selected in the grid.
            Dim foundRws = Параметры.ds.Tables("Лесопользователи").AsEnumerable() _
                           .Select(Function(r, i) New With {.Row = r, .Index = i}) _
                           .Where(Function(x) x.Row.Field(Of String)("Id_LP") = dv)
            If foundRws.Any Then
                ' A duplicate key blocks New; in Edit the check is passed on to
                ' m_СохранитьЛесопользователя, which also allows a record to keep its own key.
                If Mode <> "Edit" Then
                    index = foundRws.First().Index
                    ' Non-breaking spaces keep the words "Такой Id лесопользователя" together in
                    ' the message.
                    strError = "Такой" & ChrW(160) & "Id" & ChrW(160) & "лесопользователя уже существует. Измените ИНН по возможности и сохраните!"
                    dtGrid_Лесополь.Rows(index).Selected = True
                    Exit Try
                End If
            End If
        Catch ex As Exception
            ' Any exception counts as a failed check and its text is shown.
            strError = ex.Message
        Finally
            If strError <> "" Then MsgBox(strError, vbExclamation, "Ошибки")
            m_ПроверкаДанных = (strError = "")
        End Try
    End Function
    ''' <summary>
    ''' Builds name autocomplete from the distinct names in the loaded table; it must run again
    ''' after each reload because the table is replaced.
    ''' </summary>
    Private Sub m_ЗаполЛесопольз()

        Dim source As New AutoCompleteStringCollection
        Dim dtLesPol As List(Of String) = Параметры.ds.Tables("Лесопользователи").AsEnumerable() _
           .Select(Function(row) row.Field(Of String)("Лесопользователь")) _
           .Distinct _
           .ToList

        Dim stringarray As String() = dtLesPol.ToArray()

        ''-Добавим набор лесопользователей
        source.AddRange(stringarray)

        With txtbox_Лесопользователь
            .AutoCompleteCustomSource = source
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.CustomSource
        End With

    End Sub
    Private Sub btn_УдалитьЛеспБезДог_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_УдалитьЛеспБезДог.Click
        ' The LEFT JOIN with Договоры.Id_LP Is Null selects the registry rows that no contract
        ' references.
        Dim strSQL As String = "SELECT РеестрЛесопользователей.* FROM РеестрЛесопользователей LEFT JOIN Договоры ON РеестрЛесопользователей.[Id_LP] = Договоры.[Id_LP] WHERE (((Договоры.Id_LP) Is Null));"
        ' Cancel in the warning ends the method before anything is read or deleted.
        If MsgBox("Внимание. Не выполняйте данную операцию, если вы не уверены, что лесопользователи из списка не будут применяться в дальнейшем. Для выполнения этой операции нажмите ОК, иначе" & ChrW(160) & "Отмена", vbOKCancel, "Удаление леспользователей") = vbCancel Then Exit Sub

        Using dbconn As New OleDb.OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            Try
                dbconn.Open()
                Dim table As DataTable
                Using myadapter As New OleDb.OleDbDataAdapter(strSQL, dbconn)

                    table = New DataTable("ЛеспБЕзДог")
                    myadapter.Fill(table)
                End Using

                ' One parameterized DELETE runs per orphan key over the same open connection.
                For Each row As DataRow In table.Rows
                    Dim oleCmd = New OleDb.OleDbCommand("DELETE FROM РеестрЛесопользователей WHERE Id_LP =?", dbconn)
                    m_ПараметрыЗапроса(oleCmd, row.Item("Id_LP").ToString)
                    oleCmd.ExecuteNonQuery()
                Next

                dbconn.Close()

                ' Reloads so the grid and autocomplete no longer show the removed users; the
                ' success message is shown only if no exception occurred.
                m_ВзятьДанные()
                m_ВидФормы()
                m_ЗаполЛесопольз()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибки")
                Exit Sub
            End Try
        End Using

        MsgBox("Удаление успешно произведено!", MsgBoxStyle.Information, "Удаление леспользователей")
    End Sub
    Private Function m_СохранитьЛесопользователя() As Boolean

        ' Counts registry rows that already hold the key built from the current fields.
        Dim strFindSQL As String = "SELECT COUNT(*) FROM РеестрЛесопользователей WHERE Id_LP =?"
        ' The INSERT has no column list, so the nine values must follow the table's column order:
        ' Id_LP, subject, forestry, name, legal address, actual address, ИНН, short ОПФ, full ОПФ.
        Dim strNewSQL As String = "INSERT INTO РеестрЛесопользователей VALUES (?, ?, ?, ?, " & _
                                   "?, ?, ?, ?, ?)"
        ' The UPDATE also sets Id_LP, and its last parameter is the old key, so a change of
        ' forestry or ИНН renames the record.
        Dim strEditSQL As String = "UPDATE РеестрЛесопользователей SET Id_LP =?, КодСубъектаРФ=?, КодЛесничества=?, Лесопользователь=?, " & _
                                        "ЮридическийАдрес=?, ФактическийАдрес=?, ИНН=?, " & _
                                        "ОПФ_краткое=?, ОПФ_полное=? WHERE Id_LP=?"

        Dim oleCmd As OleDb.OleDbCommand
        Dim res As Integer = 0
        Dim cdSub As String = Параметры.codeSub
        Dim cdLesn As String = "00"
        ' Without any forestry in the combo the key is built with "00".
        If cmbox_Лесничество.Items.Count <> 0 Then cdLesn = cmbox_Лесничество.SelectedItem(1)
        Using oleDbConn As New OleDb.OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            Try
                oleDbConn.Open()
                ' The key uses the ИНН box as typed, while the ИНН column itself is stored
                ' trimmed.
                id_LP = cdSub & cdLesn & txtbox_ИНН.Text
                oleCmd = New OleDb.OleDbCommand(strFindSQL, oleDbConn)
                m_ПараметрыЗапроса(oleCmd, id_LP)
                res = oleCmd.ExecuteScalar

                If Mode = "New" Then

                    ' In New mode an existing record with this key blocks the insert.
                    If res = 1 Then
                        MsgBox("В реестре уже есть леспопользователь с таким же id_LP!", vbExclamation, "Сохранение")
                        Return False
                    End If

                    oleCmd = New OleDb.OleDbCommand(strNewSQL, oleDbConn)
                    m_ПараметрыЗапроса(oleCmd, id_LP,
                                       cdSub,
                                       cdLesn,
                                       Trim(txtbox_Лесопользователь.Text),
                                       Trim(txtbox_ЮрАдрес.Text),
                                       Trim(txtbox_ФактАдрес.Text),
                                       Trim(txtbox_ИНН.Text),
                                       Trim(cmbox_ОПФкраткое.Text),
                                       Trim(txtbox_ОПФполное.Text))

                    oleCmd.ExecuteNonQuery()
                ElseIf Mode = "Edit" Then

                    If res > 0 Then
                        ' A clash counts only when the matching key belongs to another record; for
                        ' a selected row "77051111" whose ИНН is changed to "2222", an existing
                        ' "77052222" blocks the save.
                        If id_LP <> Trim(dtGrid_Лесополь.SelectedRows(0).Cells("Id_LP").Value.ToString) Then
                            MsgBox("В реестре уже есть леспопользователь с таким же id_LP (Код Субъекта + Код Лесничества + ИНН)! " & vbCrLf & _
                                   "Скорее всего вы поменяли ИНН на тот, который уже есть в базе данных (в разрезе лесничества). Не стоит так делать.", vbExclamation, "Сохранение")
                            Return False
                        End If
                        oleCmd = New OleDb.OleDbCommand(strEditSQL, oleDbConn)
                        m_ПараметрыЗапроса(oleCmd, id_LP,
                                           cdSub,
                                           cdLesn,
                                           Trim(txtbox_Лесопользователь.Text),
                                           Trim(txtbox_ЮрАдрес.Text),
                                           Trim(txtbox_ФактАдрес.Text),
                                           Trim(txtbox_ИНН.Text),
                                           Trim(cmbox_ОПФкраткое.Text),
                                           Trim(txtbox_ОПФполное.Text),
                                           dtGrid_Лесополь.SelectedRows(0).Cells("Id_LP").Value.ToString)
                        oleCmd.ExecuteNonQuery()
                    Else
                        ' No record holds the new key, so the selected record is updated and
                        ' renamed to it.
                        oleCmd = New OleDb.OleDbCommand(strEditSQL, oleDbConn)
                        m_ПараметрыЗапроса(oleCmd, id_LP,
                                           cdSub,
                                           cdLesn,
                                           Trim(txtbox_Лесопользователь.Text),
                                           Trim(txtbox_ЮрАдрес.Text),
                                           Trim(txtbox_ФактАдрес.Text),
                                           Trim(txtbox_ИНН.Text),
                                           Trim(cmbox_ОПФкраткое.Text),
                                           Trim(txtbox_ОПФполное.Text),
                                           dtGrid_Лесополь.SelectedRows(0).Cells("Id_LP").Value.ToString)
                        oleCmd.ExecuteNonQuery()
                    End If
                Else
                    ' Any mode other than New or Edit saves nothing.
                    MsgBox("Что-то пошло не так - редактируемый договор не выделен!", vbExclamation, "Сохранение")
                    Return False
                End If
            Catch ex As Exception
                MsgBox(ex.Message, vbExclamation, "Ошибки!")
                Return False
            End Try
        End Using
        Return True
    End Function
    ''' <summary>Заменяет параметры запроса переданными значениями (по порядку)</summary>
    Private Sub m_ПараметрыЗапроса(ByVal cmd As OleDb.OleDbCommand, ByVal ParamArray values() As Object)
        cmd.Parameters.Clear()
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i.ToString, values(i))
        Next
    End Sub

    Private Sub btn_ПроверитьИНН_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ПроверитьИНН.Click
        Dim inn As String = ""
        Dim rslt As String = ""
        Dim count As Integer = 0

        ' Starts the check log with a dashed header line before any failing rows are written.
        WriterTXT(Параметры.file_ПроверкаИНН, "".PadLeft(15, "-") & Now.ToString("") & "".PadLeft(15, "-"), False)       '--новая запись

        For Each Row As DataRow In Параметры.ds.Tables("Лесопользователи").Rows
            ' Rows with no short ОПФ are skipped.
            If Not Row.Item("ОПФ_краткое") Is DBNull.Value Then
                ' "ФЛ" rows are not checked; a row is counted and logged only when CheckINN
                ' returns False for its ИНН.
                If (Row.Item("ОПФ_краткое") <> "ФЛ") AndAlso Not CheckINN(Row.Item("ИНН").ToString, inn) Then
                    count += 1
                    rslt = Row.Item("Id_LP").ToString & " - " & Row.Item("ОПФ_краткое").ToString & " - " & _
                           Row.Item("Лесопользователь").ToString & " - " & Row.Item("ИНН").ToString

                    WriterTXT(Параметры.file_ПроверкаИНН, rslt, True)
                End If
            End If
        Next
        ' Reports how many ИНН values failed and where the list was written.
        MsgBox("Проверка ИНН завершена. Неверно: (" & count.ToString & vbCrLf & ") ИНН." & vbCrLf & _
                         "Исправьте ИНН. " & vbCrLf & _
                         "Перечень неверных ИНН смотрите в файле: Проверка ИНН.txt.", vbInformation, "Проверка завершена")
    End Sub

    Private Sub btn_Искать_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Искать.Click
        ' An ИНН search matches the whole value. A name search matches any substring through Like
        ' '*text*'. The text is placed into the filter with apostrophes doubled.
        Dim strFind As String = IIf(cmbox_Фильтр.SelectedItem = "ИНН", "ИНН = '{0}'", "Лесопользователь Like '*{0}*'")
        bsGrid.Filter = String.Format(strFind, txtbox_Фильтр.Text.Replace("'", "''"))
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Clears the search filter and its text, showing all loaded rows again.
        bsGrid.Filter = ""
        txtbox_Фильтр.Text = ""
    End Sub

    ''' <summary>
    ''' Starts merging: adds checkbox columns for the users to replace and the one to keep, then
    ''' shows the replace panel and locks the filters.
    ''' </summary>
    Private Sub btn_ЗаменаЛесп_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ЗаменаЛесп.Click
        Dim chk_Stayed As New DataGridViewCheckBoxColumn
        Dim chk_Delete As New DataGridViewCheckBoxColumn

        dtGrid_Лесополь.Columns.Add(chk_Delete)
        chk_Delete.HeaderText = "Заменяемый  ЛП"
        chk_Delete.Name = "chk_Delete"
        dtGrid_Лесополь.Columns(chk_Delete.Name).Width = 70
        ' Both columns get DisplayIndex 0; the one added later takes position 0, so "Оставляемый
        ' ЛП" ends up leftmost with "Заменяемый ЛП" next to it.
        dtGrid_Лесополь.Columns(chk_Delete.Name).DisplayIndex = 0

        dtGrid_Лесополь.Columns.Add(chk_Stayed)
        chk_Stayed.HeaderText = "Оставляемый ЛП"
        chk_Stayed.Name = "chk_Stayed"
        dtGrid_Лесополь.Columns(chk_Stayed.Name).Width = 70
        dtGrid_Лесополь.Columns(chk_Stayed.Name).DisplayIndex = 0

        m_ВидЗамена()
        m_ЗаменаЗаблокКноп(False)

    End Sub
    Private Sub dtGrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtGrid_Лесополь.CellContentClick
        ' Commits the checkbox at once so its new value is in the cell when the value-changed
        ' logic reads it.
        dtGrid_Лесополь.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub
    ''' <summary>
    ''' Also bound to CellContentClick, so it runs on the click as well as on the committed change.
    ''' </summary>
    Private Sub dtGrid_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dtGrid_Лесополь.CellValueChanged, dtGrid_Лесополь.CellContentClick
        If e.RowIndex > -1 And {"chk_Stayed", "chk_Delete"}.Contains(dtGrid_Лесополь.Columns(e.ColumnIndex).Name) Then
            Dim inputValue As Boolean = dtGrid_Лесополь.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            If dtGrid_Лесополь.Columns(e.ColumnIndex).Name = "chk_Stayed" Then
                Console.WriteLine("click chk_Stayed " & inputValue.ToString)
                ' Ticking one "keep" box unticks every other ticked "keep" box, by placing a new
                ' unchecked cell in its place.
                If inputValue = True Then
                    For i = 0 To dtGrid_Лесополь.Rows.Count - 1
                        If Not i = e.RowIndex Then
                            If CBool(dtGrid_Лесополь.Rows(i).Cells(e.ColumnIndex).Value) = True Then

                                Dim cell As New DataGridViewCheckBoxCell
                                cell.Value = False
                                dtGrid_Лесополь.Item(e.ColumnIndex, i) = cell

                            End If
                        End If
                    Next
                End If
            Else
            End If
        End If
    End Sub
    Private Sub m_ВидЗамена()
        ' Switches to the replace layout only when the grid has at least one column besides the
        ' two checkbox columns.
        Dim bool As Boolean = False
        For i As Integer = 0 To dtGrid_Лесополь.Columns.Count - 1
            If Not {"chk_Stayed", "chk_Delete"}.Contains(dtGrid_Лесополь.Columns(i).Name) Then
                bool = True
                Exit For
            End If
        Next
        If bool Then

            ' Shows only row 3, the replace panel, and hides the view and edit rows.
            tablepanel_Contract.RowStyles(3).Height = 50
            For i As Integer = 0 To 2
                tablepanel_Contract.RowStyles(i).Height = 0
            Next
        End If
    End Sub
    Private Sub btn_ЗаменаЛеспль_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ЗаменаЛеспль.Click
        If MsgBox("Внимание! При выполнении этой операции данные заменяемых лесопользователей будут утеряны. Для выполнения этой операции нажмите ОК, иначе" & ChrW(160) & "Отмена", vbOKCancel, "Замена леспопользователей") = vbOK Then
            ' The merge runs only with exactly one user marked to keep.
            If m_ПроверкаCheckBox() Then
                Dim res As String = ""
                res = m_ЗаменаЛеспль()
                ' A non-empty result is the error text from m_ЗаменаЛеспль.
                If res <> "" Then
                    MsgBox("Ошибка при замене лесопользователя!" & vbCrLf & res, vbExclamation, "Ошибка")

                Else
                    ' The checkbox columns are removed before the reload and relayout, which end
                    ' the merge view.
                    For Each strColumn In New String() {"chk_Stayed", "chk_Delete"}
                        dtGrid_Лесополь.Columns.Remove(strColumn)
                    Next
                    m_ВзятьДанные()
                    m_ВидФормы()
                    m_ЗаполЛесопольз()
                    MsgBox("Замена успешно произведена!", vbInformation, "Замена леспользователей")
                End If
            Else
                MsgBox("Оставленный лесопользователь должен быть выбран и должен быть только один!", vbExclamation, "Ошибка")
            End If
        Else
        End If

    End Sub
    Private Function m_ПроверкаCheckBox() As Boolean
        Try
            Dim cntStayed As Integer = 0

            For i As Integer = 0 To dtGrid_Лесополь.Rows.Count - 1
                ' Each row whose "keep" box is ticked adds one; the method returns True only for a
                ' count of exactly 1, and any exception, such as a missing column, gives False.
                If CBool(dtGrid_Лесополь.Rows(i).Cells("chk_Stayed").Value) Then cntStayed += 1
            Next
            m_ПроверкаCheckBox = cntStayed = 1
        Catch ex As Exception
            m_ПроверкаCheckBox = False
        End Try
    End Function
    ''' <summary>
    ''' Returns "" on success or the error text; contracts of every replaced user are moved to the
    ''' kept user and the replaced records are deleted.
    ''' </summary>
    Private Function m_ЗаменаЛеспль() As String
        Try
            Dim leopUp As String = ""
            Dim rowItemId As Integer
            Dim listLpDelete = New List(Of String)
            Dim strSQL As String = "UPDATE Договоры SET Id_LP=? WHERE Id_LP=?;"

            ' Collects the kept key with its row position and the keys of every row ticked for
            ' replacement.
            For d = 0 To dtGrid_Лесополь.Rows.Count - 1
                If CBool(dtGrid_Лесополь.Rows(d).Cells("chk_Stayed").Value) Then
                    leopUp = Trim(dtGrid_Лесополь.Rows(d).Cells("Id_Lp").Value.ToString)
                    rowItemId = d
                End If
                If CBool(dtGrid_Лесополь.Rows(d).Cells("chk_Delete").Value) Then
                    listLpDelete.Add(dtGrid_Лесополь.Rows(d).Cells("Id_Lp").Value.ToString)

                End If
            Next


            Using oleDbConn As New OleDb.OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                Try
                    oleDbConn.Open()
                    Dim comm As New OleDb.OleDbCommand
                    comm.Connection = oleDbConn

                    ' A kept user tied to a specific forestry is itself replaced by a new
                    ' subject-level record with forestry "00": codeSub "77", kept key "7705123"
                    ' and ИНН "123" give the new key "7700123", and "7705123" joins the delete
                    ' list.
                    If dtGrid_Лесополь.Rows(rowItemId).Cells("КодЛесничества").Value.ToString <> "00" Then
                        listLpDelete.Add(leopUp)
                        leopUp = Параметры.codeSub & "00" & dtGrid_Лесополь.Rows(rowItemId).Cells("ИНН").Value.ToString

                        ' Existing keys are read from the dataset table "РеестрЛесопользователей";
                        ' if the subject-level key is already there the merge stops with a message
                        ' before any change.
                        Dim listID_Lp As List(Of String) = Параметры.ds.Tables("РеестрЛесопользователей").AsEnumerable() _
                                   .Select(Function(row) row.Field(Of String)("Id_LP")) _
                                   .Distinct _
                                   .ToList()
                        If listID_Lp.Contains(leopUp) Then
                            Return "Уже есть лесопользователь с такими ключевыми полями (субъект, лесничество, ИНН)!"
                        Else

                            comm.CommandText = "INSERT INTO РеестрЛесопользователей VALUES (?, ?, ?, ?, " & _
                                               "?, ?, ?, ?, ?)"
                            ' Copies the kept row's values in the table's column order, with
                            ' forestry "00".
                            m_ПараметрыЗапроса(comm, leopUp,
                                               Параметры.codeSub,
                                               "00",
                                               dtGrid_Лесополь.Rows(rowItemId).Cells("Лесопользователь").Value.ToString,
                                               Trim(dtGrid_Лесополь.Rows(rowItemId).Cells("ЮридическийАдрес").Value.ToString),
                                               Trim(dtGrid_Лесополь.Rows(rowItemId).Cells("ФактическийАдрес").Value.ToString),
                                               Trim(dtGrid_Лесополь.Rows(rowItemId).Cells("ИНН").Value.ToString),
                                               Trim(dtGrid_Лесополь.Rows(rowItemId).Cells("ОПФ_краткое").Value.ToString),
                                               Trim(dtGrid_Лесополь.Rows(rowItemId).Cells("ОПФ_полное").Value.ToString))
                            comm.ExecuteNonQuery()
                        End If

                    End If


                    ' For each replaced key, its contracts are repointed to the kept key first and
                    ' then its registry row is deleted.
                    For k = 0 To listLpDelete.Count - 1

                        comm.CommandText = strSQL
                        m_ПараметрыЗапроса(comm, leopUp, listLpDelete(k))
                        comm.ExecuteNonQuery()
                        comm.CommandText = "DELETE FROM РеестрЛесопользователей WHERE Id_LP=?"
                        m_ПараметрыЗапроса(comm, listLpDelete(k))
                        comm.ExecuteNonQuery()

                    Next
                    ' Reloads the table so the grid no longer lists the deleted users.
                    m_ВзятьДанные()
                Catch ex As Exception
                    Return ex.Message
                Finally
                    oleDbConn.Close()
                End Try
            End Using
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function
    Private Sub btn_ПроверитьПовторИНН_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ПроверитьПовторИНН.Click
        ' m_ПроверкаПовторИНН returns the number of repeated ИНН values it found.
        Dim count As Integer = m_Functions.m_ПроверкаПовторИНН
        MsgBox("Проверка ИНН завершена. Повторы: " & count.ToString & " ИНН." & vbCrLf & _
                         "Проведите замену данных лесопользователей при необходимости." & vbCrLf & _
                         "Перечень повторяющихся  ИНН смотрите в файле: Повтор ИНН.txt.")
    End Sub
    Private Sub btn_ОтменаЗамены_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ОтменаЗамены.Click
        ' Cancelling a merge removes the checkbox columns, restores the normal layout and unlocks
        ' the filters.
        For Each strColumn In New String() {"chk_Stayed", "chk_Delete"}
            dtGrid_Лесополь.Columns.Remove(strColumn)
        Next
        m_ВидФормы()
        m_ЗаменаЗаблокКноп(True)
    End Sub
    Private Sub m_ЗаменаЗаблокКноп(param As Boolean)

        ' Enables or disables only the filter panel.
        tablepanel_Фильтры.Enabled = param

    End Sub

    Private Sub btn_Печать_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Печать.Click
        Cursor = Cursors.AppStarting
        ' Builds the registry report, passing the current grid row count.
        L_Аналитика.L_РеестрЛесопользователей(dtGrid_Лесополь.RowCount)
        Cursor = Cursors.Default
    End Sub

    Public Sub m_ВыделитьСтроку(ByVal id_LP_ As String)
        Try
            ' Finds the grid row whose Id_LP equals the given key; with no match First throws and
            ' the catch shows the error.
            Dim indRow As Integer = (From r As DataGridViewRow In dtGrid_Лесополь.Rows _
                                Where r.Cells("Id_LP").Value = id_LP_ _
                                Select r.Index).First


            ' A match always has an index of 0 or more, so this line ends the method only for a
            ' negative index.
            If indRow = -1 Then Exit Sub

            If indRow < dtGrid_Лесополь.Rows.Count Then
                ' Scrolls the row into view before selecting it.
                dtGrid_Лесополь.FirstDisplayedScrollingRowIndex = indRow
                dtGrid_Лесополь.Rows(indRow).Selected = True
            Else
                If dtGrid_Лесополь.RowCount <> 0 Then dtGrid_Лесополь.Rows(0).Selected = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
        End Try
    End Sub
    Private Sub cmbox_ОПФкраткое_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbox_ОПФкраткое.TextChanged
        ' Typed text that matches no list item while the full-ОПФ box is disabled, meaning
        ' "Другое" is not selected, is rejected and the first item is selected again.
        If cmbox_ОПФкраткое.FindStringExact(cmbox_ОПФкраткое.Text) = -1 And Not txtbox_ОПФполное.Enabled Then
            MsgBox("Чтобы ввести новое ОПФ сначала выбирете из списка Другое, а потом уже вводите ОПФ краткое и ОПФ полное.")
            cmbox_ОПФкраткое.SelectedIndex = 0
        End If
    End Sub

End Class
