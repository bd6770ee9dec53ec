''' <summary>Задание J17: статистика договоров по лесничествам и видам права пользования.</summary>
Public Class СтатистикаТесты

    Private Shared Function Открыть(с As Среда) As frmСтатистика
        Dim г = с.Главная()
        с.Нажать(г.btn_Статистика)
        Return с.Открытая(Of frmСтатистика)()
    End Function

    ' J17: строка по субъекту первой, затем лесничество организации; число и площадь по виду права (ПБП — в своём столбце);
    ' договор другого субъекта с тем же кодом лесничества не входит ни в одну строку.
    <Fact>
    Public Sub Статистика_ПоЛесничествуОрганизации()
        Using с As New Среда
            с.Данные()
            с.Выполнить("UPDATE Договоры SET КодВидПраваПользования = '2' WHERE НомерДоговора = '16-А';" &
                        "INSERT INTO Договоры (КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, КодВидПраваПользования, SqrAll) VALUES ('25', '04', '1-Л', '2022-01-01 00:00:00', '1', 7)")
            Dim f = Открыть(с)
            Assert.Empty(с.Сообщения)
            Dim строки = f.dtGrid.Rows.Cast(Of DataGridViewRow).ToList()
            Assert.Equal(2, строки.Count)
            Assert.True(f.dtGrid.Columns("cntПБП").Visible)
            Assert.Equal("Количество договоров ПБП, шт", f.dtGrid.Columns("cntПБП").HeaderText)
            Assert.Equal("ПО СУБЪЕКТУ", строки(0).Cells("НаименованиеЛесничества").Value)
            Assert.Equal("Кемеровское", строки(1).Cells("НаименованиеЛесничества").Value)
            For Each r In строки
                Assert.Equal(1, CInt(r.Cells("cntАренда").Value))
                Assert.Equal(120.5, CDbl(r.Cells("sqrlАренда").Value))
                Assert.Equal(1, CInt(r.Cells("cntПБП").Value))
                Assert.Equal(30.0, CDbl(r.Cells("sqrlПБП").Value))
                Assert.Equal(DBNull.Value, r.Cells("cntБП").Value)
            Next
            с.Нажать(f.btn_Close)
            Assert.True(Pr_6BRIDEMEX_tmp.My.MyProject.Forms.frmГлавная.Visible)
        End Using
    End Sub

    ' J17 (правило): для всех лесничеств («*») — все лесничества субъекта, без условия на лесничество.
    <Fact>
    Public Sub Статистика_ВсеЛесничества()
        Using с As New Среда
            с.Данные()
            с.Выполнить("UPDATE с_Вход SET КодЛесничества = '*'; UPDATE Договоры SET КодЛесничества = '03' WHERE НомерДоговора = '16-А'")
            Dim f = Открыть(с)
            Assert.Empty(с.Сообщения)
            Dim строки = f.dtGrid.Rows.Cast(Of DataGridViewRow).ToDictionary(Function(r) CStr(r.Cells("НаименованиеЛесничества").Value))
            Assert.Contains("Анжерское", строки.Keys)
            Assert.Equal(2, CInt(строки("ПО СУБЪЕКТУ").Cells("cntАренда").Value))
            Assert.Equal(1, CInt(строки("Гурьевское").Cells("cntАренда").Value))
            Assert.Equal(30.0, CDbl(строки("Гурьевское").Cells("sqrlАренда").Value))
            Assert.Equal(1, CInt(строки("Кемеровское").Cells("cntАренда").Value))
            ' Лесничества нет в словаре субъекта: строк нет, форма открывается
            с.Нажать(f.btn_Close)
            Параметры.codeLes = "99"
            Assert.Equal(0, Открыть(с).dtGrid.Rows.Count)
        End Using
    End Sub
End Class
