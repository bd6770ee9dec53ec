''' <summary>Отчёты в Excel (J13–J15, J18–J29): книга в Выходные_документы\&lt;год_месяц_день&gt; с числами из базы.</summary>
Public Class ОтчётыТесты

    Private Shared Function ПапкаДня(с As Среда) As String
        ' Month and day are not zero-padded, so a single-digit month or day gives one digit in the
        ' folder name. Now is read at each call.
        Return IO.Path.Combine(с.Папка, "Выходные_документы", Now.Year & "_" & Now.Month & "_" & Now.Day)
    End Function

    ''' <summary>Новейшая книга с именем по маске в папке отчётов сегодняшнего дня.</summary>
    Private Shared Function Книга(с As Среда, маска As String) As NPOI.XSSF.UserModel.XSSFWorkbook
        ' Sorting by last write time and taking the last file picks the newest match. Last throws
        ' when nothing matches, so a missing report fails the test here.
        Dim файл = IO.Directory.GetFiles(ПапкаДня(с), маска).OrderBy(Function(ф) IO.File.GetLastWriteTime(ф)).Last()
        Using fs = IO.File.OpenRead(файл)
            ' The workbook is built from the stream before the Using block closes the file.
            Return New NPOI.XSSF.UserModel.XSSFWorkbook(fs)
        End Using
    End Function

    ''' <summary>Значение ячейки ("D14") листа: число — Double, иначе текст.</summary>
    Private Shared Function Ячейка(книга As NPOI.XSSF.UserModel.XSSFWorkbook, лист As String, адрес As String) As Object
        ' CellReference turns an A1-style address into the zero-based row and column that NPOI
        ' uses.
        Dim ссылка As New NPOI.SS.Util.CellReference(адрес)
        ' A row that was never written comes back as Nothing, and the null-conditional operator
        ' turns it into a missing cell instead of an exception.
        Dim к = книга.GetSheet(лист).GetRow(ссылка.Row)?.GetCell(ссылка.Col)
        If к Is Nothing Then Return Nothing
        ' Numbers come back as Double, so the asserts compare with 1.0, not 1. Any other cell type
        ' returns its ToString() text.
        If к.CellType = NPOI.SS.UserModel.CellType.Numeric Then Return к.NumericCellValue
        Return к.ToString()
    End Function

    ''' <summary>Главная форма с данными, без прежних отчётов дня; для сводных — вид права «аренда».</summary>
    Private Shared Function Главная(с As Среда, Optional доп As String = Nothing) As frmГлавная
        ' Earlier reports of the day are deleted first, so Книга cannot pick a file from another
        ' test.
        If IO.Directory.Exists(ПапкаДня(с)) Then IO.Directory.Delete(ПапкаДня(с), True)
        с.Данные()
        ' The extra SQL runs after the test data are loaded and before the main form is opened.
        If доп IsNot Nothing Then с.Выполнить(доп)
        Dim f = с.Главная()
        ' The summary reports use the right type selected here. A test that needs another type
        ' changes it after this call.
        f.cmbox_ВидПрава.SelectedValue = "1"
        Return f
    End Function

    ' J13: отчёт по выделенному договору — номер, прежний договор и значения его разделов.
    <Fact>
    Public Sub ОтчётПоДоговору()
        Using с As New Среда
            ' An old contract number is set on 15-А so that the report has a value to show in C41.
            Dim г = Главная(с, "UPDATE Договоры SET НомерДоговораСтар = '9-А' WHERE НомерДоговора = '15-А'")
            с.Нажать(г.btn_Договоры)
            Dim f = с.Открытая(Of frmДоговоры)()
            Dim строка = f.dtGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("НомерДоговора").Value) = "15-А")
            ' The selection is cleared first, so only 15-А is selected when the report button is
            ' pressed.
            f.dtGrid.ClearSelection()
            строка.Selected = True
            с.Нажать(f.btn_ReportContract)
            Dim к = Книга(с, "Отчёт_по_договору.xlsx")
            ' Sheet names must match the template exactly, including the space in "6-ОИП
            ' 7_Нарушения".
            Assert.Equal("15-А", Ячейка(к, "6-ОИП_1_Общие сведения", "C14"))
            Assert.Equal("9-А", Ячейка(к, "6-ОИП_1_Общие сведения", "C41"))
            Assert.Equal(15000.0, Ячейка(к, "6-ОИП 7_Нарушения", "E5"))
        End Using
    End Sub

    ' J14: местоположение договоров — заголовок из имён полей, по строке на договор.
    <Fact>
    Public Sub МестоположениеДоговоров()
        Using с As New Среда
            Dim г = Главная(с)
            с.Нажать(г.btn_Договоры)
            с.Нажать(с.Открытая(Of frmДоговоры)().btn_Местоположение)
            Dim к = Книга(с, "Местоположение.xlsx")
            Dim лист = к.GetSheetAt(0)
            ' The header comes from field names, and the location field is the last column.
            Assert.Equal("Местоположение", лист.GetRow(0).Cells.Last().ToString())
            ' Data rows are sorted before comparing because the report does not fix their order.
            Dim места = {1, 2}.Select(Function(i) лист.GetRow(i).Cells.Last().ToString()).OrderBy(Function(s) s).ToList()
            Assert.Equal({"кв. 12, выд. 3", "кв. 40"}, места)
        End Using
    End Sub

    ' J15: выгрузка реестра лесопользователей.
    <Fact>
    Public Sub РеестрЛесопользователей_ВExcel()
        Using с As New Среда
            Dim г = Главная(с)
            с.Нажать(г.btn_Лесопользователи)
            с.Нажать(с.Открытая(Of frmЛесопользователи)().btn_Печать)
            Dim лист = Книга(с, "РеестрЛесопользователей.xlsx").GetSheetAt(0)
            ' GetCell is zero-based: index 2 is the third column, INN, and index 5 holds the
            ' lessee's name.
            Assert.Equal("ИНН", лист.GetRow(0).GetCell(2).ToString())
            Assert.Equal("4205001235", лист.GetRow(1).GetCell(2).ToString())
            Assert.Equal("Лесной край", лист.GetRow(1).GetCell(5).ToString())
        End Using
    End Sub

    ' J18: форма 6-ОИП свод — строка кода 10 листа «Аренда» и итог; договор другого лесничества не входит.
    <Fact>
    Public Sub Свод6ОИП()
        Using с As New Среда
            с.Нажать(Главная(с, "INSERT INTO Договоры (КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, КодВидПраваПользования, SqrAll, Прекращен) VALUES ('42', '03', '1-Г', '2022-01-01 00:00:00', '1', 7, 0);" &
                "INSERT INTO ОбъемыЗаготовкиДревесины (КодСубъектаРФ, КодЛесничества, НомерДоговора, ДатаДоговора, КодВидИcпользованияЛесов, ВсегоФактВсего) VALUES ('42', '03', '1-Г', '2022-01-01 00:00:00', '01000', 50)").btn_Отчет_6ОИП_Свод)
            Dim к = Книга(с, "*Форма 6-ОИП_Свод_*.xlsx")
            ' D14 counts contracts, and the forestry 03 one is not among them.
            Assert.Equal(1.0, Ячейка(к, "Аренда", "D14"))
            Assert.Equal(120.5, Ячейка(к, "Аренда", "E14"))
            Assert.Equal(500.0, Ячейка(к, "Аренда", "G14"))
            Assert.Equal(400.0, Ячейка(к, "Аренда", "H14"))
            Assert.Equal(2.0, Ячейка(к, "Аренда", "D60"))
        End Using
    End Sub

    ' J19: общие сведения по договорам — строка на договор.
    <Fact>
    Public Sub ОбщиеСведения_Договоры()
        Using с As New Среда
            с.Нажать(Главная(с).btn_Отчет_1_Договоры)
            Dim к = Книга(с, "6-ОИП_Договоры_1_ОбщиеСведения.xlsx")
            Dim лист = к.GetSheetAt(0).SheetName
            Assert.Equal("15-А", Ячейка(к, лист, "B8"))
            Assert.Equal("16-А", Ячейка(к, лист, "B9"))
            Assert.Equal(120.5, Ячейка(к, лист, "R8"))
        End Using
    End Sub

    ' J20: общие сведения, свод по виду права из списка главной формы — свой файл и только его договоры.
    <Fact>
    Public Sub ОбщиеСведения_Свод()
        Using с As New Среда
            ' 16-А gets right type '4'. The list is switched to it after Главная has set '1', so
            ' the report covers only 16-А and goes to a file named after that type.
            Dim г = Главная(с, "UPDATE Договоры SET КодВидПраваПользования = '4' WHERE НомерДоговора = '16-А'")
            г.cmbox_ВидПрава.SelectedValue = "4"
            с.Нажать(г.btn_Отчет_1_Свод)
            Dim к = Книга(с, "6-ОИП_сервитут_1_ОбщиеСведения.xlsx")
            ' The summary has exactly one contract, the one with type '4'.
            Assert.Equal(1.0, Ячейка(к, "Общие сведения_СВОД_субъект", "B10"))
            Assert.Equal(30.0, Ячейка(к, "Общие сведения_СВОД_субъект", "C10"))
        End Using
    End Sub

    ' J21: заготовка древесины по договорам.
    <Fact>
    Public Sub ЗаготовкаДревесины_Договоры()
        Using с As New Среда
            с.Нажать(Главная(с).btn_Отчет_3_Договоры)
            Dim к = Книга(с, "6-ОИП_Договоры_3_Заготовка древесины.xlsx")
            Dim лист = "Заготовка древесины_Договоры"
            Assert.Equal("Отчётный период:", Ячейка(к, лист, "A2"))
            ' Only the year is checked in the period cell, so the rest of its format does not
            ' matter.
            Assert.Contains("2024", CStr(Ячейка(к, лист, "E2")))
            Assert.Equal("Субъект РФ:", Ячейка(к, лист, "A3"))
            Assert.Equal(10.0, Ячейка(к, лист, "H11"))
            Assert.Equal(8.0, Ячейка(к, лист, "I11"))
            Assert.Equal(500.0, Ячейка(к, лист, "V11"))
            Assert.Equal(400.0, Ячейка(к, лист, "Y11"))
        End Using
    End Sub

    ' J22: заготовка древесины, свод по аренде.
    <Fact>
    Public Sub ЗаготовкаДревесины_Свод()
        Using с As New Среда
            с.Нажать(Главная(с).btn_Отчет_3_Свод)
            Dim к = Книга(с, "6-ОИП_аренда_3_Заготовка древесины.xlsx")
            ' The sheet name is cut short because Excel allows at most 31 characters in a sheet
            ' name.
            Dim лист = "Заготовка древесины_СВОД_субъек"
            Assert.Equal(1.0, Ячейка(к, лист, "B12"))
            Assert.Equal(120.5, Ячейка(к, лист, "C12"))
            Assert.Equal(500.0, Ячейка(к, лист, "R12"))
        End Using
    End Sub

    ' J23: объёмы недревесного использования, свод по аренде.
    <Fact>
    Public Sub ОбъемыИспользования_Свод()
        Using с As New Среда
            с.Нажать(Главная(с, "INSERT INTO ОбъемыЗаготовкиНеДревесины VALUES ('42', '04', '16-А', '2021-06-10 00:00:00', '04300', 30, 20, 7, 5, 0)").btn_Отчет_4_Свод)
            Dim к = Книга(с, "6-ОИП_аренда_4_Объемы использования.xlsx")
            Dim лист = "4_2_Объемы пищ и лек_СВОД_суб"
            ' T11 counts the one contract with such use, and U11 holds its 30.
            Assert.Equal(1.0, Ячейка(к, лист, "T11"))
            Assert.Equal(30.0, Ячейка(к, лист, "U11"))
        End Using
    End Sub

    ' J24: объёмы работ по договорам.
    <Fact>
    Public Sub ОбъемыРабот_Договоры()
        Using с As New Среда
            с.Нажать(Главная(с).btn_Отчет_6_Договоры)
            Dim к = Книга(с, "6-ОИП_Договоры_6_Объемы работ.xlsx")
            Dim лист = "Объемы работ_охрана,защита"
            Assert.Equal(5.0, Ячейка(к, лист, "H12"))
            Assert.Equal(4.0, Ячейка(к, лист, "I12"))
            Assert.Equal(1000.0, Ячейка(к, лист, "J12"))
        End Using
    End Sub

    ' J25: объёмы работ, свод по аренде.
    <Fact>
    Public Sub ОбъемыРабот_Свод()
        Using с As New Среда
            с.Нажать(Главная(с).btn_Отчет_6_Свод)
            Dim к = Книга(с, "6-ОИП_аренда_6_Объемы работ_охрана,защита.xlsx")
            Dim лист = "Объемы работ_охрана,защита"
            Assert.Equal(5.0, Ячейка(к, лист, "B13"))
            Assert.Equal(4.0, Ячейка(к, лист, "C13"))
            Assert.Equal(1000.0, Ячейка(к, лист, "D13"))
        End Using
    End Sub

    ' J26: нарушения, свод по аренде.
    <Fact>
    Public Sub Нарушения_Свод()
        Using с As New Среда
            с.Нажать(Главная(с).btn_Отчет_7_Свод)
            Dim к = Книга(с, "6-ОИП_аренда_7_Ответственность за нарушения.xlsx")
            Assert.Equal(15000.0, Ячейка(к, "Нарушения_СВОД_субъект", "C9"))
        End Using
    End Sub

    ' J27: прекращение права пользования по договорам — только прекращённый договор.
    <Fact>
    Public Sub Прекращение_Договоры()
        Using с As New Среда
            с.Нажать(Главная(с).btn_Отчет_8_Договоры)
            Dim к = Книга(с, "6-ОИП_Договоры_8_Прекращение права пользования.xlsx")
            Dim лист = "Прекращение права_Договоры суб"
            ' GetRow(8) is zero-based, so this is sheet row 9. All its cells are read as text so
            ' that the contract number can be found in any column.
            Dim строка = к.GetSheet(лист).GetRow(8).Cells.Select(Function(c) c.ToString()).ToList()
            Assert.Contains("16-А", строка)
            ' Only the terminated contract is listed: 16-А is there and 15-А is not.
            Assert.DoesNotContain("15-А", строка)
        End Using
    End Sub

    ' J28: прекращение права пользования, свод по аренде.
    <Fact>
    Public Sub Прекращение_Свод()
        Using с As New Среда
            с.Нажать(Главная(с).btn_Отчет_8_Свод)
            Dim к = Книга(с, "6-ОИП_аренда_8_Прекращение права пользования.xlsx")
            Assert.Equal(1.0, Ячейка(к, "Прекращение права_СВОД субъект", "B10"))
        End Using
    End Sub

    ' J29: сведения для сравнения с 9-ГЛР по лесничеству.
    <Fact>
    Public Sub Сравнение9ГЛР()
        Using с As New Среда
            с.Нажать(Главная(с).btn_Отчет_9ГЛР)
            ' The file name ends with the forestry name of the test data, Кемеровское.
            Dim к = Книга(с, "Сведения для сравнения с 9-ГЛР_Кемеровское.xlsx")
            Dim лист = "9-ГЛР"
            Assert.Equal(8.0, Ячейка(к, лист, "B8"))
            Assert.Equal(0.4, Ячейка(к, лист, "C8"))
            Assert.Equal(8.0, Ячейка(к, лист, "B9"))
        End Using
    End Sub
End Class
