' STAND-IN for Microsoft Excel's automation object "Excel.Application" (late-bound through
' CreateObject("Excel.Application"), which Mono's VB runtime resolves to the class carrying the ProgId
' below). Only the object model the reports call is here; the work is done by NPOI 2.4.1 on real .xlsx
' files. QueryTables take their rows through the program's System.Data.OleDb classes, CopyFromRecordset
' takes them from the ADODB.Recordset stand-in.
Namespace Excel

    ''' <summary>Приложение Excel: книги, активная книга.</summary>
    <System.Runtime.InteropServices.ProgId("Excel.Application")>
    Public Class Application
        Private ReadOnly _книги As New List(Of Workbook)
        Private ReadOnly _workbooks As Workbooks
        ''' <summary>Диапазон, скопированный Range.Copy, для PasteSpecial.</summary>
        Friend CopySource As Range

        Public Sub New()
            _workbooks = New Workbooks(Me)
        End Sub

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return _workbooks
            End Get
        End Property

        ''' <summary>Книга, открытая или добавленная последней и ещё не закрытая.</summary>
        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                If _книги.Count = 0 Then Return Nothing
                Return _книги(_книги.Count - 1)
            End Get
        End Property

        ''' <summary>
        ''' Setting Visible or UserControl has no effect in this stub, unlike Excel, where Visible
        ''' shows or hides the application window.
        ''' </summary>
        Public Property Visible As Boolean
        Public Property UserControl As Boolean

        Public Sub Quit()
            _книги.Clear()
            CopySource = Nothing
        End Sub

        Friend Function Добавить(wb As Workbook) As Workbook
            _книги.Add(wb)
            Return wb
        End Function

        Friend Sub Убрать(wb As Workbook)
            _книги.Remove(wb)
        End Sub

        ''' <summary>Путь Windows (обратные косые) в путь этой системы.</summary>
        Friend Shared Function Путь(p As Object) As String
            Dim s As String = CStr(p)
            If IO.Path.DirectorySeparatorChar <> "\"c Then s = s.Replace("\"c, IO.Path.DirectorySeparatorChar)
            Return s
        End Function
    End Class

    Public Class Workbooks
        Private ReadOnly _app As Application

        Friend Sub New(app As Application)
            _app = app
        End Sub

        ''' <summary>Загружает книгу .xlsx в память; файл после этого свободен.</summary>
        Public Function Open(Filename As Object) As Workbook
            ' Only .xlsx books can be opened here, because NPOI's XSSF reader is used. Excel's
            ' Workbooks.Open also opens other formats, such as .xls.
            Dim bytes As Byte() = IO.File.ReadAllBytes(Application.Путь(Filename))
            Using ms As New IO.MemoryStream(bytes)
                Return _app.Добавить(New Workbook(_app, New NPOI.XSSF.UserModel.XSSFWorkbook(ms), Application.Путь(Filename)))
            End Using
        End Function

        ''' <summary>Новая книга с одним листом.</summary>
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            ' The Template argument is ignored, so every new book gets one empty sheet. In Excel,
            ' Workbooks.Add with a template file creates the book from that file.
            Dim npoiWb As New NPOI.XSSF.UserModel.XSSFWorkbook()
            npoiWb.CreateSheet("Лист1")
            Return _app.Добавить(New Workbook(_app, npoiWb, ""))
        End Function
    End Class

    Public Class Workbook
        Friend ReadOnly App As Application
        Friend ReadOnly Книга As NPOI.XSSF.UserModel.XSSFWorkbook
        Private _файл As String
        ' Производные стили (жирный шрифт, рамки), чтобы не плодить одинаковые.
        Private ReadOnly _стили As New Dictionary(Of String, NPOI.SS.UserModel.ICellStyle)

        Friend Sub New(app As Application, wb As NPOI.XSSF.UserModel.XSSFWorkbook, файл As String)
            Me.App = app
            Книга = wb
            _файл = файл
        End Sub

        ''' <summary>Лист по номеру (с 1) или по имени.</summary>
        Public ReadOnly Property Sheets(Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then
                    For i As Integer = 0 To Книга.NumberOfSheets - 1
                        If String.Equals(Книга.GetSheetName(i), CStr(Index), StringComparison.OrdinalIgnoreCase) Then
                            Return New Worksheet(Me, Книга.GetSheetAt(i))
                        End If
                    Next
                    Throw New ArgumentException("Лист """ & CStr(Index) & """ не найден в книге.")
                End If
                Dim n As Integer = CInt(Index)
                If n < 1 OrElse n > Книга.NumberOfSheets Then Throw New ArgumentOutOfRangeException("Index", "Нет листа с номером " & n)
                Return New Worksheet(Me, Книга.GetSheetAt(n - 1))
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return New Worksheet(Me, Книга.GetSheetAt(Книга.ActiveSheetIndex))
            End Get
        End Property

        Public Sub SaveAs(Filename As Object, Optional FileFormat As Object = Nothing)
            ' FileFormat is ignored, so the file is always written in .xlsx format. Excel's SaveAs
            ' writes the format that FileFormat asks for.
            _файл = Application.Путь(Filename)
            Save()
        End Sub

        Public Sub Save()
            Книга.SetForceFormulaRecalculation(True)
            Using ms As New IO.MemoryStream()
                Книга.Write(ms)
                IO.File.WriteAllBytes(_файл, ms.ToArray())
            End Using
        End Sub

        ''' <summary>Закрывает книгу без сохранения.</summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing)
            ' SaveChanges is ignored, and the book is dropped without being written. In Excel,
            ' Close with SaveChanges set to True saves the book first.
            App.Убрать(Me)
        End Sub

        Friend Function Стиль(исходный As NPOI.SS.UserModel.ICellStyle, ключ As String,
                               изменить As Action(Of NPOI.SS.UserModel.ICellStyle)) As NPOI.SS.UserModel.ICellStyle
            Dim k As String = исходный.Index & "|" & ключ
            Dim s As NPOI.SS.UserModel.ICellStyle = Nothing
            If Not _стили.TryGetValue(k, s) Then
                s = Книга.CreateCellStyle()
                s.CloneStyleFrom(исходный)
                изменить(s)
                _стили(k) = s
            End If
            Return s
        End Function
    End Class

    Public Class Worksheet
        Friend ReadOnly Book As Workbook
        Friend ReadOnly Лист As NPOI.SS.UserModel.ISheet
        Friend Const ПоследняяСтрока As Integer = 1048576
        Friend Const ПоследнийСтолбец As Integer = 16384

        Friend Sub New(book As Workbook, sh As NPOI.SS.UserModel.ISheet)
            Me.Book = book
            Лист = sh
        End Sub

        Public ReadOnly Property Cells(RowIndex As Object, ColumnIndex As Object) As Range
            Get
                Return New Range(Me, CInt(RowIndex), CInt(ColumnIndex), CInt(RowIndex), CInt(ColumnIndex))
            End Get
        End Property

        ''' <summary>Range("A1") или Range(ячейка1, ячейка2) — охватывающий прямоугольник.</summary>
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim a As Range = ВДиапазон(Cell1)
                If Cell2 Is Nothing Then Return a
                Dim b As Range = ВДиапазон(Cell2)
                Return New Range(Me, Math.Min(a.Row1, b.Row1), Math.Min(a.Col1, b.Col1),
                                 Math.Max(a.Row2, b.Row2), Math.Max(a.Col2, b.Col2))
            End Get
        End Property

        ''' <summary>Columns(3) или Columns("A:F").</summary>
        Public ReadOnly Property Columns(Index As Object) As Range
            Get
                Dim c1, c2 As Integer
                If TypeOf Index Is String Then
                    Dim части() As String = CStr(Index).Split(":"c)
                    c1 = NPOI.SS.Util.CellReference.ConvertColStringToIndex(части(0)) + 1
                    c2 = NPOI.SS.Util.CellReference.ConvertColStringToIndex(части(части.Length - 1)) + 1
                Else
                    c1 = CInt(Index) : c2 = c1
                End If
                Return New Range(Me, 1, c1, ПоследняяСтрока, c2)
            End Get
        End Property

        ''' <summary>Rows(8) или Rows("8:8").</summary>
        Public ReadOnly Property Rows(Index As Object) As Range
            Get
                Dim r1, r2 As Integer
                If TypeOf Index Is String Then
                    Dim части() As String = CStr(Index).Split(":"c)
                    r1 = CInt(части(0)) : r2 = CInt(части(части.Length - 1))
                Else
                    r1 = CInt(Index) : r2 = r1
                End If
                Return New Range(Me, r1, 1, r2, ПоследнийСтолбец)
            End Get
        End Property

        Public ReadOnly Property QueryTables As QueryTables
            Get
                Return New QueryTables(Me)
            End Get
        End Property

        ''' <summary>Делает лист единственным выбранным и активным.</summary>
        Public Sub [Select](Optional Replace As Object = Nothing)
            ' Replace is ignored, so this sheet always becomes the only selected sheet. In Excel,
            ' Replace set to False adds the sheet to the current selection.
            Dim wb As NPOI.XSSF.UserModel.XSSFWorkbook = Book.Книга
            Dim idx As Integer = wb.GetSheetIndex(Лист)
            For i As Integer = 0 To wb.NumberOfSheets - 1
                wb.GetSheetAt(i).IsSelected = (i = idx)
            Next
            wb.SetActiveSheet(idx)
        End Sub

        Private Function ВДиапазон(x As Object) As Range
            If TypeOf x Is Range Then Return DirectCast(x, Range)
            Dim s As String = CStr(x).Replace("$", "")
            Dim части() As String = s.Split(":"c)
            Dim a As New NPOI.SS.Util.CellReference(части(0))
            Dim b As New NPOI.SS.Util.CellReference(части(части.Length - 1))
            Return New Range(Me, a.Row + 1, a.Col + 1, b.Row + 1, b.Col + 1)
        End Function

        ' --- доступ к ячейкам NPOI (номера с 1) ---
        Friend Function Ячейка(r As Integer, c As Integer, создать As Boolean) As NPOI.SS.UserModel.ICell
            Dim row As NPOI.SS.UserModel.IRow = Лист.GetRow(r - 1)
            If row Is Nothing Then
                If Not создать Then Return Nothing
                row = Лист.CreateRow(r - 1)
            End If
            Dim cell As NPOI.SS.UserModel.ICell = row.GetCell(c - 1)
            If cell Is Nothing AndAlso создать Then
                cell = row.CreateCell(c - 1)
                ' Новая ячейка берёт формат строки или столбца, как в Excel.
                If row.RowStyle IsNot Nothing Then
                    cell.CellStyle = row.RowStyle
                Else
                    Dim colStyle As NPOI.SS.UserModel.ICellStyle = Nothing
                    Try
                        colStyle = Лист.GetColumnStyle(c - 1)
                    Catch ' NPOI 2.4.1 падает на столбце с шириной, но без стиля
                    End Try
                    If colStyle IsNot Nothing Then cell.CellStyle = colStyle
                End If
            End If
            Return cell
        End Function

        ''' <summary>Вставляет n пустых строк перед строкой r; их формат берётся из строки r - 1.</summary>
        Friend Sub ВставитьСтроки(r As Integer, n As Integer)
            If n <= 0 Then Return
            If r - 1 <= Лист.LastRowNum AndAlso Лист.PhysicalNumberOfRows > 0 Then
                Лист.ShiftRows(r - 1, Лист.LastRowNum, n, True, False)
            End If
            Dim образец As NPOI.SS.UserModel.IRow = Лист.GetRow(r - 2)
            If образец Is Nothing Then Return
            For i As Integer = 0 To n - 1
                Dim row As NPOI.SS.UserModel.IRow = Лист.GetRow(r - 1 + i)
                If row Is Nothing Then row = Лист.CreateRow(r - 1 + i)
                row.Height = образец.Height
                For Each src As NPOI.SS.UserModel.ICell In образец.Cells
                    Dim cell As NPOI.SS.UserModel.ICell = row.GetCell(src.ColumnIndex)
                    If cell Is Nothing Then cell = row.CreateCell(src.ColumnIndex)
                    cell.CellStyle = src.CellStyle
                Next
            Next
        End Sub

        ''' <summary>Удаляет строки r1..r2, строки ниже поднимаются.</summary>
        Friend Sub УдалитьСтроки(r1 As Integer, r2 As Integer)
            Dim n As Integer = r2 - r1 + 1
            ' Объединения, целиком лежащие в удаляемых строках, исчезают вместе с ними.
            For i As Integer = Лист.NumMergedRegions - 1 To 0 Step -1
                Dim reg As NPOI.SS.Util.CellRangeAddress = Лист.GetMergedRegion(i)
                If reg.FirstRow >= r1 - 1 AndAlso reg.LastRow <= r2 - 1 Then Лист.RemoveMergedRegion(i)
            Next
            For r As Integer = r1 To r2
                Dim row As NPOI.SS.UserModel.IRow = Лист.GetRow(r - 1)
                If row IsNot Nothing Then Лист.RemoveRow(row)
            Next
            If r2 <= Лист.LastRowNum Then
                Лист.ShiftRows(r2, Лист.LastRowNum, -n, True, False)
            End If
        End Sub
    End Class

    ''' <summary>Прямоугольник ячеек листа (строки и столбцы с 1).</summary>
    Public Class Range
        Friend ReadOnly Sheet As Worksheet
        Friend ReadOnly Row1, Col1, Row2, Col2 As Integer

        Friend Sub New(sheet As Worksheet, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            Me.Sheet = sheet
            Row1 = r1 : Col1 = c1 : Row2 = r2 : Col2 = c2
        End Sub

        ''' <summary>Пустая ячейка — Nothing, число — Double, текст — String.</summary>
        Public Property Value As Object
            Get
                ' Only the top-left cell is read. In Excel, Value on a range of several cells
                ' returns a two-dimensional array.
                Return ЗначениеЯчейки(Sheet.Ячейка(Row1, Col1, False))
            End Get
            Set(value As Object)
                ' Writing stops after 10001 rows and 1001 columns of the range. For Columns(3),
                ' which spans rows 1 to 1048576, only rows 1 to 10001 get the value. Excel fills
                ' the whole range.
                For r As Integer = Row1 To Math.Min(Row2, Row1 + 10000)
                    For c As Integer = Col1 To Math.Min(Col2, Col1 + 1000)
                        Записать(Sheet, r, c, value)
                    Next
                Next
            End Set
        End Property

        ''' <summary>Ширина столбца в символах.</summary>
        Public Property ColumnWidth As Object
            Get
                Return Sheet.Лист.GetColumnWidth(Col1 - 1) / 256.0
            End Get
            Set(value As Object)
                Dim w As Integer = CInt(Math.Min(255.0, Math.Max(0.0, CDbl(value))) * 256)
                For c As Integer = Col1 To Col2
                    Sheet.Лист.SetColumnWidth(c - 1, w)
                Next
            End Set
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me)
            End Get
        End Property

        Public ReadOnly Property Borders(Index As Object) As Border
            Get
                Return New Border(Me, CInt(Index))
            End Get
        End Property

        Public ReadOnly Property EntireColumn As Range
            Get
                Return New Range(Sheet, 1, Col1, Worksheet.ПоследняяСтрока, Col2)
            End Get
        End Property

        Public Function AutoFit() As Object
            For c As Integer = Col1 To Col2
                Try
                    ' NPOI errors while measuring a column are swallowed, and that column keeps
                    ' its width. Excel's AutoFit does not fail this way.
                    Sheet.Лист.AutoSizeColumn(c - 1)
                Catch
                End Try
            Next
            Return True
        End Function

        Public Function [Select](Optional Replace As Object = Nothing) As Object
            ' This does nothing and returns True. In Excel, Range.Select changes the selection on
            ' the sheet.
            Return True
        End Function

        Public Function Copy(Optional Destination As Object = Nothing) As Object
            ' Destination is ignored, and the range is only remembered for a later PasteSpecial.
            ' In Excel, a Destination makes Copy paste straight into that range.
            Sheet.Book.App.CopySource = Me
            Return True
        End Function

        ''' <summary>Вставляет форматы (Paste = -4122) скопированного диапазона, повторяя его по строкам и столбцам.</summary>
        Public Function PasteSpecial(Optional Paste As Object = -4104, Optional Operation As Object = -4142,
                                     Optional SkipBlanks As Object = False, Optional Transpose As Object = False) As Object
            Dim src As Range = Sheet.Book.App.CopySource
            ' Only Paste = -4122 (formats) is carried out. Any other Paste value, and the
            ' Operation, SkipBlanks and Transpose arguments, does nothing here, whereas Excel
            ' pastes values, formulas and so on.
            If src Is Nothing OrElse CInt(Paste) <> -4122 Then Return True
            Dim h As Integer = src.Row2 - src.Row1 + 1
            Dim w As Integer = src.Col2 - src.Col1 + 1
            ' Снимок стилей источника, чтобы наложение на себя не портило образец.
            Dim стили(h - 1, w - 1) As NPOI.SS.UserModel.ICellStyle
            For i As Integer = 0 To h - 1
                For j As Integer = 0 To w - 1
                    Dim cell As NPOI.SS.UserModel.ICell = src.Sheet.Ячейка(src.Row1 + i, src.Col1 + j, False)
                    стили(i, j) = If(cell Is Nothing, src.Sheet.Book.Книга.GetCellStyleAt(0), cell.CellStyle)
                Next
            Next
            For r As Integer = Row1 To Row2
                For c As Integer = Col1 To Col2
                    Sheet.Ячейка(r, c, True).CellStyle = стили((r - Row1) Mod h, (c - Col1) Mod w)
                Next
            Next
            Return True
        End Function

        ''' <summary>Rows("n:n").Delete(Shift:=-4162): строки удаляются, нижние поднимаются.</summary>
        Public Function Delete(Optional Shift As Object = Nothing) As Object
            ' Shift is ignored, and whole rows Row1..Row2 are always removed, even if the range
            ' covers only some columns. Excel deletes just the cells of the range and moves
            ' neighbouring cells according to Shift.
            Sheet.УдалитьСтроки(Row1, Row2)
            Return True
        End Function

        ''' <summary>Пишет строки набора ADODB начиная с этой ячейки, только значения, без имён полей.</summary>
        Public Function CopyFromRecordset(Data As Object, Optional MaxRows As Object = Nothing,
                                          Optional MaxColumns As Object = Nothing) As Integer
            ' MaxRows and MaxColumns are ignored, so every row and column of the recordset is
            ' written. Excel stops at those limits when they are given.
            Dim t As DataTable = DirectCast(Data, ADODB.Recordset).Table
            For i As Integer = 0 To t.Rows.Count - 1
                For j As Integer = 0 To t.Columns.Count - 1
                    Записать(Sheet, Row1 + i, Col1 + j, t.Rows(i)(j))
                Next
            Next
            Return t.Rows.Count
        End Function

        ' --- общие ---
        Friend Shared Function ЗначениеЯчейки(cell As NPOI.SS.UserModel.ICell) As Object
            If cell Is Nothing Then Return Nothing
            Dim тип As NPOI.SS.UserModel.CellType = cell.CellType
            If тип = NPOI.SS.UserModel.CellType.Formula Then тип = cell.CachedFormulaResultType
            Select Case тип
                Case NPOI.SS.UserModel.CellType.Numeric
                    If NPOI.SS.UserModel.DateUtil.IsCellDateFormatted(cell) Then Return cell.DateCellValue
                    Return cell.NumericCellValue
                Case NPOI.SS.UserModel.CellType.String
                    Dim s As String = cell.StringCellValue
                    If s = "" Then Return Nothing
                    Return s
                Case NPOI.SS.UserModel.CellType.Boolean
                    Return cell.BooleanCellValue
                Case Else
                    Return Nothing
            End Select
        End Function

        Friend Shared Sub Записать(sh As Worksheet, r As Integer, c As Integer, value As Object)
            If value Is Nothing OrElse TypeOf value Is DBNull OrElse (TypeOf value Is String AndAlso CStr(value) = "") Then
                Dim пусто As NPOI.SS.UserModel.ICell = sh.Ячейка(r, c, False)
                If пусто IsNot Nothing Then пусто.SetCellType(NPOI.SS.UserModel.CellType.Blank)
                Return
            End If
            Dim cell As NPOI.SS.UserModel.ICell = sh.Ячейка(r, c, True)
            Select Case Type.GetTypeCode(value.GetType())
                Case TypeCode.String, TypeCode.Char
                    cell.SetCellValue(CStr(value))
                Case TypeCode.Boolean
                    cell.SetCellValue(CBool(value))
                Case TypeCode.DateTime
                    cell.SetCellValue(CDate(value))
                    If Not NPOI.SS.UserModel.DateUtil.IsCellDateFormatted(cell) Then
                        Dim wb As Workbook = sh.Book
                        cell.CellStyle = wb.Стиль(cell.CellStyle, "date", Sub(s) s.DataFormat = wb.Книга.CreateDataFormat().GetFormat("dd.mm.yyyy"))
                    End If
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    cell.SetCellValue(CDbl(value))
                Case Else
                    cell.SetCellValue(value.ToString())
            End Select
        End Sub

        ''' <summary>Меняет стиль каждой ячейки диапазона (создавая ячейки).</summary>
        Friend Sub ДляЯчеек(ключ As Func(Of Integer, Integer, String), изменить As Func(Of Integer, Integer, Action(Of NPOI.SS.UserModel.ICellStyle)))
            Dim rMax As Integer = Math.Min(Row2, Row1 + 65535)
            Dim cMax As Integer = Math.Min(Col2, Col1 + 1000)
            For r As Integer = Row1 To rMax
                For c As Integer = Col1 To cMax
                    Dim k As String = ключ(r, c)
                    If k Is Nothing Then Continue For
                    Dim cell As NPOI.SS.UserModel.ICell = Sheet.Ячейка(r, c, True)
                    cell.CellStyle = Sheet.Book.Стиль(cell.CellStyle, k, изменить(r, c))
                Next
            Next
        End Sub
    End Class

    Public Class Font
        Private ReadOnly _r As Range

        Friend Sub New(r As Range)
            _r = r
        End Sub

        Public Property Bold As Object
            Get
                Dim cell As NPOI.SS.UserModel.ICell = _r.Sheet.Ячейка(_r.Row1, _r.Col1, False)
                If cell Is Nothing Then Return False
                Return cell.CellStyle.GetFont(_r.Sheet.Book.Книга).IsBold
            End Get
            Set(value As Object)
                Dim жирный As Boolean = CBool(value)
                Dim wb As Workbook = _r.Sheet.Book
                _r.ДляЯчеек(Function(r, c) "bold" & жирный,
                    Function(r, c) Sub(s)
                                       Dim f As NPOI.SS.UserModel.IFont = s.GetFont(wb.Книга)
                                       Dim nf As NPOI.SS.UserModel.IFont = wb.Книга.CreateFont()
                                       nf.FontName = f.FontName
                                       nf.FontHeight = f.FontHeight
                                       nf.IsItalic = f.IsItalic
                                       nf.Underline = f.Underline
                                       nf.Color = f.Color
                                       nf.Charset = f.Charset
                                       nf.IsBold = жирный
                                       s.SetFont(nf)
                                   End Sub)
            End Set
        End Property
    End Class

    ''' <summary>Линия рамки диапазона: 7 слева, 8 сверху, 9 снизу, 10 справа, 11 внутри вертикальные, 12 внутри горизонтальные.</summary>
    Public Class Border
        Private ReadOnly _r As Range
        Private ReadOnly _i As Integer
        Private _стиль As Integer = 1
        Private _толщина As Integer = 2

        Friend Sub New(r As Range, i As Integer)
            _r = r
            _i = i
        End Sub

        Public Property LineStyle As Object
            Get
                Return _стиль
            End Get
            Set(value As Object)
                _стиль = CInt(value)
                Применить()
            End Set
        End Property

        Public Property Weight As Object
            Get
                Return _толщина
            End Get
            Set(value As Object)
                _толщина = CInt(value)
                Применить()
            End Set
        End Property

        ''' <summary>Цвет всегда автоматический.</summary>
        Public Property ColorIndex As Object

        Private Sub Применить()
            Dim b As NPOI.SS.UserModel.BorderStyle
            ' Only LineStyle -4142 (none) is told apart from the rest. Every other style, such as
            ' dashed or double, is drawn as a solid line of the chosen weight, whereas Excel draws
            ' that style.
            If _стиль = -4142 Then
                b = NPOI.SS.UserModel.BorderStyle.None
            Else
                Select Case _толщина
                    Case 1 : b = NPOI.SS.UserModel.BorderStyle.Hair
                    Case -4138 : b = NPOI.SS.UserModel.BorderStyle.Medium
                    Case 4 : b = NPOI.SS.UserModel.BorderStyle.Thick
                    Case Else : b = NPOI.SS.UserModel.BorderStyle.Thin
                End Select
            End If
            Dim rg As Range = _r
            Dim i As Integer = _i
            ' Для каждой ячейки — какие её стороны получают линию.
            Dim стороны As Func(Of Integer, Integer, String) =
                Function(r, c)
                    Dim s As String = ""
                    Select Case i
                        Case 7 : If c = rg.Col1 Then s = "L"
                        Case 8 : If r = rg.Row1 Then s = "T"
                        Case 9 : If r = rg.Row2 Then s = "B"
                        Case 10 : If c = rg.Col2 Then s = "R"
                        Case 11
                            If c > rg.Col1 Then s &= "L"
                            If c < rg.Col2 Then s &= "R"
                        Case 12
                            If r > rg.Row1 Then s &= "T"
                            If r < rg.Row2 Then s &= "B"
                    End Select
                    Return s
                End Function
            _r.ДляЯчеек(Function(r, c)
                            Dim s As String = стороны(r, c)
                            If s = "" Then Return Nothing
                            Return "border" & s & CInt(b)
                        End Function,
                        Function(r, c)
                            Dim s As String = стороны(r, c)
                            Return Sub(st)
                                       If s.Contains("L") Then st.BorderLeft = b
                                       If s.Contains("T") Then st.BorderTop = b
                                       If s.Contains("B") Then st.BorderBottom = b
                                       If s.Contains("R") Then st.BorderRight = b
                                   End Sub
                        End Function)
        End Sub
    End Class

    Public Class QueryTables
        Private ReadOnly _sheet As Worksheet

        Friend Sub New(sheet As Worksheet)
            _sheet = sheet
        End Sub

        ''' <summary>Запрос к базе по строке подключения "OLEDB;…" с выводом в ячейку Destination.</summary>
        Public Function Add(Connection As Object, Destination As Object, Optional Sql As Object = Nothing) As QueryTable
            Return New QueryTable(CStr(Connection), DirectCast(Destination, Range), CStr(Sql))
        End Function
    End Class

    Public Class QueryTable
        Private ReadOnly _подключение As String
        Private ReadOnly _куда As Range
        Private ReadOnly _sql As String

        Friend Sub New(подключение As String, куда As Range, sql As String)
            _подключение = подключение
            _куда = куда
            _sql = sql
        End Sub

        Public Property RefreshStyle As Object = 1
        Public Property MaintainConnection As Object = True

        ''' <summary>Выполняет запрос: имена полей в строке назначения, записи ниже; при RefreshStyle 2 под них вставляются строки.</summary>
        Public Function Refresh(Optional BackgroundQuery As Object = Nothing) As Boolean
            Dim cs As String = _подключение
            ' BackgroundQuery is ignored, and the query runs synchronously inside Refresh. Excel
            ' can run a query table refresh in the background.
            If cs.StartsWith("OLEDB;", StringComparison.OrdinalIgnoreCase) Then cs = cs.Substring(6)
            Dim t As New DataTable()
            Using cn As New OleDb.OleDbConnection(cs)
                cn.Open()
                Using da As New OleDb.OleDbDataAdapter(_sql, cn)
                    da.Fill(t)
                End Using
                cn.Close()
            End Using
            Dim sh As Worksheet = _куда.Sheet
            Dim r0 As Integer = _куда.Row1
            Dim c0 As Integer = _куда.Col1
            ' Rows are inserted only for RefreshStyle 2. With the default 1, existing cells below
            ' the destination are overwritten, whereas Excel with RefreshStyle 1 shifts cells down
            ' to make room for the records.
            If CInt(RefreshStyle) = 2 Then sh.ВставитьСтроки(r0 + 1, t.Rows.Count)
            For j As Integer = 0 To t.Columns.Count - 1
                Range.Записать(sh, r0, c0 + j, t.Columns(j).ColumnName)
            Next
            For i As Integer = 0 To t.Rows.Count - 1
                For j As Integer = 0 To t.Columns.Count - 1
                    Range.Записать(sh, r0 + 1 + i, c0 + j, t.Rows(i)(j))
                Next
            Next
            Return True
        End Function
    End Class

End Namespace
