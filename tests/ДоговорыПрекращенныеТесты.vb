''' <summary>Задание J16: прекращённые договоры — список, удаление, открытие договора.</summary>
Public Class ДоговорыПрекращенныеТесты

    ''' <summary>
    ''' Opens the terminated-contracts list from the main form and returns the open instance, or
    ''' Nothing if it did not appear.
    ''' </summary>
    Private Shared Function Открыть(с As Среда) As frmДоговорыПрекращенные
        Dim г = с.Главная()
        с.Нажать(г.btn_ДоговорыПрекращенные)
        Return с.Открытая(Of frmДоговорыПрекращенные)()
    End Function

    ' J16: в списке только договор с записью о прекращении; отмеченный удаляется.
    <Fact>
    Public Sub Список_УдалитьОтмеченные()
        Using с As New Среда
            с.Данные()
            Dim f = Открыть(с)
            ' The default instance of the main form, reached through My.Forms, must be hidden
            ' while the list is open.
            Assert.False(Pr_6BRIDEMEX_tmp.My.MyProject.Forms.frmГлавная.Visible)
            ' Assert.Single fails unless exactly one row is shown, so 15-А, which has no
            ' termination record, must be absent.
            Dim строка = Assert.Single(f.dtGrid.Rows.Cast(Of DataGridViewRow))
            Assert.Equal("16-А", строка.Cells("НомерДоговора").Value)
            Assert.Equal("Лесной край", строка.Cells("Лесопользователь").Value)
            с.Нажать(f.btn_ВыбратьВсе)
            с.Нажать(f.btn_DeleteContract)
            Assert.Equal("15-А", с.Выполнить("SELECT group_concat(НомерДоговора) FROM Договоры"))
            Assert.Equal(0, f.dtGrid.Rows.Count)
            ' No message is expected, so deletion of marked rows runs without a prompt.
            Assert.Empty(с.Сообщения)
        End Using
    End Sub

    ' J16: неотмеченные договоры не удаляются.
    <Fact>
    Public Sub Удалить_БезОтметки_НичегоНеУдаляет()
        Using с As New Среда
            с.Данные()
            Dim f = Открыть(с)
            с.Нажать(f.btn_ВыбратьВсе)
            с.Нажать(f.btn_ВнятьВыделение)
            с.Нажать(f.btn_DeleteContract)
            Assert.Equal(2L, с.Выполнить("SELECT COUNT(*) FROM Договоры"))
            Assert.Equal(1, f.dtGrid.Rows.Count)
        End Using
    End Sub

    ' J16: выделенный договор открывается в форме договора на странице прекращения.
    <Fact>
    Public Sub Открыть_ДоговорНаСтраницеПрекращения()
        Using с As New Среда
            с.Данные()
            Dim f = Открыть(с)
            f.dtGrid.Rows(0).Selected = True
            с.Нажать(f.btn_ИнфоДоговор)
            Dim д = с.Открытая(Of frmВводПравкаДоговора)()
            Assert.NotNull(д)
            Assert.False(f.Visible)
            Assert.Equal("16-А", д.txtbox_НомерДоговора.Text)
            ' The opened contract's section 8 grid must carry termination code "100" from the test
            ' data.
            Assert.Contains(д.dtGrid_8.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("КодОснованияПрекращения").Value) = "100")
            ' TabPage5 is the page expected to be selected when a terminated contract is opened
            ' from this list.
            Assert.Same(д.TabPage5, д.tabcntrl_Pages.SelectedTab)
        End Using
    End Sub
End Class
