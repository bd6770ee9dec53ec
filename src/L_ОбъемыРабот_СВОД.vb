' Builds an Excel summary of planned volumes, actual results and expenses per forestry unit for
' the contracts whose right-of-use code equals the argument. The procedure checks that the
' template exists and that the code has contracts, then reads a report heading from the database.
' It fills each listed worksheet of a copy of the template with one grouped query, a totals row,
' formatting, a grid and a signature block. The result is saved under a dated output folder, with
' a name prefix chosen by the code. The sheet list, the query list and the width list are paired
' by index, so the three lists must keep the same order and length.
Imports System.Data.OleDb
Imports System.IO
Imports ADODB
Partial Module L_Аналитика


    ''' <summary>
    ''' Num is compared as text with "1" to "5" to pick the file prefix and is embedded, with quotes
    ''' doubled, in every WHERE clause. Nothing is returned: the results are the saved workbook and
    ''' a message box, or a message explaining why no file was produced.
    ''' </summary>
    Public Sub L_ОбъемыРабот_СВОД(ByVal Num As String)
        Dim sSQL As String = ""
        Dim X1 As Integer
        Dim i As Integer
        Dim cmdDB As OleDbCommand
        Dim rs_db As OleDbDataReader
        Dim rs_db1 As OleDbDataReader
        Dim NameFile_Out As String
        ' Declared outside the Try so that the Catch block can still reach and quit the Excel
        ' instance started in the Try.
        Dim XL As Object = Nothing
        ' The Using block disposes the connection on every exit, including the early Exit Sub
        ' taken when the template is missing.
        Using CN = New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            Try
                ' Row 13 is the first data row in every sheet; the totals row, grid and signature
                ' rows are all computed from this value.
                X1 = 13
                i = 1
                Dim Z As Integer = 0
                Dim curr_dir As String = Directory.GetCurrentDirectory
                Dim STRPeriod As String = ""
                Dim DataI As String = ""
                ' Runs before the template check, so it runs even when the report then stops
                ' because the template is missing.
                L_АктВыполненияРабот.L_СозданиеПапки_ПодПапки()
                ' Each entry is a template base name without extension, and each entry produces
                ' one output workbook. Every name must end with the 13-character suffix that is
                ' stripped when the output name is built.
                Dim MassFileXLS As List(Of String) = New List(Of String)
                MassFileXLS.Add("6_Объемы работ_охрана,защита_СВОД_субъект")
                ' These names must match worksheet names inside the template exactly. Sheet(k) is
                ' filled with MassSQL(k) and formatted with XMass(k).
                Dim Sheet As List(Of String) = New List(Of String)
                Sheet.Add("Объемы работ_охрана,защита")
                Sheet.Add("Объемы работ_воспроизводство")
                Sheet.Add("Объемы работ_уход за лесами")
                Dim TempFileXLS As String
                Dim NEWfileXLS As String
                ' Every template is checked before the connection is opened, so a missing template
                ' ends the run before any database or Excel work.
                For i = 0 To MassFileXLS.Count - 1
                    TempFileXLS = curr_dir & "\Шаблоны\" & MassFileXLS.Item(i) & ".xlsx"
                    If Dir(TempFileXLS) = "" Then
                        MsgBox("В текущей директории не найден файл шаблона " & MassFileXLS.Item(i) & ".xlsx")
                        Exit Sub
                    End If
                Next
                ' Pivots activity rows into columns: for each activity code, three conditional
                ' sums of the planned volume, the actual result and the expenses, aliased as the
                ' code followed by 1, 2 or 3. For example, code 31000 gives 310001, 310002 and
                ' 310003. The WHERE and GROUP BY are appended later, which is why the string ends
                ' with a space. The string must begin with "SELECT Словарь_Лесничеств." because
                ' the totals query cuts off exactly those characters.
                Dim sSQL_0 As String = "SELECT Словарь_Лесничеств.НаименованиеЛесничества, Sum(IIf([КодВидыМероприятий]='31000',[ОбъёмУстанЕжегод],0)) AS 310001, Sum(IIf([КодВидыМероприятий]='31000',[ФактВыполнение],0)) AS 310002,  Sum(IIf([КодВидыМероприятий]='31000',[СуммаРасходов],0)) AS 310003, Sum(IIf([КодВидыМероприятий]='31100',[ОбъёмУстанЕжегод],0)) AS 311001, Sum(IIf([КодВидыМероприятий]='31100',[ФактВыполнение],0)) AS 311002,  Sum(IIf([КодВидыМероприятий]='31100',[СуммаРасходов],0)) AS 311003, Sum(IIf([КодВидыМероприятий]='32000',[ОбъёмУстанЕжегод],0)) AS 320001, Sum(IIf([КодВидыМероприятий]='32000',[ФактВыполнение],0)) AS 320002,  Sum(IIf([КодВидыМероприятий]='32000',[СуммаРасходов],0)) AS 320003, Sum(IIf([КодВидыМероприятий]='33000',[ОбъёмУстанЕжегод],0)) AS 330001, Sum(IIf([КодВидыМероприятий]='33000',[ФактВыполнение],0)) AS 330002,  Sum(IIf([КодВидыМероприятий]='33000',[СуммаРасходов],0)) AS 330003, Sum(IIf([КодВидыМероприятий]='34000',[ОбъёмУстанЕжегод],0)) AS 340001, Sum(IIf([КодВидыМероприятий]='34000',[ФактВыполнение],0)) AS 340002,  Sum(IIf([КодВидыМероприятий]='34000',[СуммаРасходов],0)) AS 340003, Sum(IIf([КодВидыМероприятий]='34100',[ОбъёмУстанЕжегод],0)) AS 341001, Sum(IIf([КодВидыМероприятий]='34100',[ФактВыполнение],0)) AS 341002,  Sum(IIf([КодВидыМероприятий]='34100',[СуммаРасходов],0)) AS 341003, Sum(IIf([КодВидыМероприятий]='34110',[ОбъёмУстанЕжегод],0)) AS 341101, Sum(IIf([КодВидыМероприятий]='34110',[ФактВыполнение],0)) AS 341102,  Sum(IIf([КодВидыМероприятий]='34110',[СуммаРасходов],0)) AS 341103, Sum(IIf([КодВидыМероприятий]='34120',[ОбъёмУстанЕжегод],0)) AS 341201, Sum(IIf([КодВидыМероприятий]='34120',[ФактВыполнение],0)) AS 341202,  Sum(IIf([КодВидыМероприятий]='34120',[СуммаРасходов],0)) AS 341203, Sum(IIf([КодВидыМероприятий]='34200',[ОбъёмУстанЕжегод],0)) AS 342001, Sum(IIf([КодВидыМероприятий]='34200',[ФактВыполнение],0)) AS 342002,  Sum(IIf([КодВидыМероприятий]='34200',[СуммаРасходов],0)) AS 342003, Sum(IIf([КодВидыМероприятий]='35000',[ОбъёмУстанЕжегод],0)) AS 350001, Sum(IIf([КодВидыМероприятий]='35000',[ФактВыполнение],0)) AS 350002,  Sum(IIf([КодВидыМероприятий]='35000',[СуммаРасходов],0)) AS 350003, Sum(IIf([КодВидыМероприятий]='35100',[ОбъёмУстанЕжегод],0)) AS 351001, Sum(IIf([КодВидыМероприятий]='35100',[ФактВыполнение],0)) AS 351002,  Sum(IIf([КодВидыМероприятий]='35100',[СуммаРасходов],0)) AS 351003, Sum(IIf([КодВидыМероприятий]='35110',[ОбъёмУстанЕжегод],0)) AS 351101, Sum(IIf([КодВидыМероприятий]='35110',[ФактВыполнение],0)) AS 351102,  Sum(IIf([КодВидыМероприятий]='35110',[СуммаРасходов],0)) AS 351103, Sum(IIf([КодВидыМероприятий]='35120',[ОбъёмУстанЕжегод],0)) AS 351201, Sum(IIf([КодВидыМероприятий]='35120',[ФактВыполнение],0)) AS 351202,  Sum(IIf([КодВидыМероприятий]='35120',[СуммаРасходов],0)) AS 351203, Sum(IIf([КодВидыМероприятий]='36000',[ОбъёмУстанЕжегод],0)) AS 360001, Sum(IIf([КодВидыМероприятий]='36000',[ФактВыполнение],0)) AS 360002,  Sum(IIf([КодВидыМероприятий]='36000',[СуммаРасходов],0)) AS 360003, Sum(IIf([КодВидыМероприятий]='36100',[ОбъёмУстанЕжегод],0)) AS 361001, Sum(IIf([КодВидыМероприятий]='36100',[ФактВыполнение],0)) AS 361002,  Sum(IIf([КодВидыМероприятий]='36100',[СуммаРасходов],0)) AS 361003, Sum(IIf([КодВидыМероприятий]='36110',[ОбъёмУстанЕжегод],0)) AS 361101, Sum(IIf([КодВидыМероприятий]='36110',[ФактВыполнение],0)) AS 361102,  Sum(IIf([КодВидыМероприятий]='36110',[СуммаРасходов],0)) AS 361103, Sum(IIf([КодВидыМероприятий]='36111',[ОбъёмУстанЕжегод],0)) AS 361111, Sum(IIf([КодВидыМероприятий]='36111',[ФактВыполнение],0)) AS 361112,  Sum(IIf([КодВидыМероприятий]='36111',[СуммаРасходов],0)) AS 361113, Sum(IIf([КодВидыМероприятий]='36112',[ОбъёмУстанЕжегод],0)) AS 361121, Sum(IIf([КодВидыМероприятий]='36112',[ФактВыполнение],0)) AS 361122,  Sum(IIf([КодВидыМероприятий]='36112',[СуммаРасходов],0)) AS 361123, Sum(IIf([КодВидыМероприятий]='36120',[ОбъёмУстанЕжегод],0)) AS 361201, Sum(IIf([КодВидыМероприятий]='36120',[ФактВыполнение],0)) AS 361202,  Sum(IIf([КодВидыМероприятий]='36120',[СуммаРасходов],0)) AS 361203, Sum(IIf([КодВидыМероприятий]='36200',[ОбъёмУстанЕжегод],0)) AS 362001, Sum(IIf([КодВидыМероприятий]='36200',[ФактВыполнение],0)) AS 362002,  Sum(IIf([КодВидыМероприятий]='36200',[СуммаРасходов],0)) AS 362003, Sum(IIf([КодВидыМероприятий]='36210',[ОбъёмУстанЕжегод],0)) AS 362101, Sum(IIf([КодВидыМероприятий]='36210',[ФактВыполнение],0)) AS 362102,  Sum(IIf([КодВидыМероприятий]='36210',[СуммаРасходов],0)) AS 362103, Sum(IIf([КодВидыМероприятий]='36220',[ОбъёмУстанЕжегод],0)) AS 362201, Sum(IIf([КодВидыМероприятий]='36220',[ФактВыполнение],0)) AS 362202,  Sum(IIf([КодВидыМероприятий]='36220',[СуммаРасходов],0)) AS 362203, Sum(IIf([КодВидыМероприятий]='36300',[ОбъёмУстанЕжегод],0)) AS 363001, Sum(IIf([КодВидыМероприятий]='36300',[ФактВыполнение],0)) AS 363002,  Sum(IIf([КодВидыМероприятий]='36300',[СуммаРасходов],0)) AS 363003, Sum(IIf([КодВидыМероприятий]='36310',[ОбъёмУстанЕжегод],0)) AS 363101, Sum(IIf([КодВидыМероприятий]='36310',[ФактВыполнение],0)) AS 363102,  Sum(IIf([КодВидыМероприятий]='36310',[СуммаРасходов],0)) AS 363103, Sum(IIf([КодВидыМероприятий]='36320',[ОбъёмУстанЕжегод],0)) AS 363201, Sum(IIf([КодВидыМероприятий]='36320',[ФактВыполнение],0)) AS 363202,  Sum(IIf([КодВидыМероприятий]='36320',[СуммаРасходов],0)) AS 363203, Sum(IIf([КодВидыМероприятий]='37000',[ОбъёмУстанЕжегод],0)) AS 370001, Sum(IIf([КодВидыМероприятий]='37000',[ФактВыполнение],0)) AS 370002,  Sum(IIf([КодВидыМероприятий]='37000',[СуммаРасходов],0)) AS 370003, Sum(IIf([КодВидыМероприятий]='41000',[ОбъёмУстанЕжегод],0)) AS 410001, Sum(IIf([КодВидыМероприятий]='41000',[ФактВыполнение],0)) AS 410002,  Sum(IIf([КодВидыМероприятий]='41000',[СуммаРасходов],0)) AS 410003, Sum(IIf([КодВидыМероприятий]='42000',[ОбъёмУстанЕжегод],0)) AS 420001, Sum(IIf([КодВидыМероприятий]='42000',[ФактВыполнение],0)) AS 420002,  Sum(IIf([КодВидыМероприятий]='42000',[СуммаРасходов],0)) AS 420003, Sum(IIf([КодВидыМероприятий]='42100',[ОбъёмУстанЕжегод],0)) AS 421001, Sum(IIf([КодВидыМероприятий]='42100',[ФактВыполнение],0)) AS 421002,  Sum(IIf([КодВидыМероприятий]='42100',[СуммаРасходов],0)) AS 421003, Sum(IIf([КодВидыМероприятий]='43000',[ОбъёмУстанЕжегод],0)) AS 430001, Sum(IIf([КодВидыМероприятий]='43000',[ФактВыполнение],0)) AS 430002,  Sum(IIf([КодВидыМероприятий]='43000',[СуммаРасходов],0)) AS 430003, Sum(IIf([КодВидыМероприятий]='44000',[ОбъёмУстанЕжегод],0)) AS 440001, Sum(IIf([КодВидыМероприятий]='44000',[ФактВыполнение],0)) AS 440002,  Sum(IIf([КодВидыМероприятий]='44000',[СуммаРасходов],0)) AS 440003  FROM (Договоры INNER JOIN Словарь_Лесничеств ON (Договоры.КодСубъектаРФ = Словарь_Лесничеств.КодСубъектаРФ) AND (Договоры.КодЛесничества = Словарь_Лесничеств.КодЛесничества))  INNER JOIN ОбъемыМероприятий ON (Договоры.ДатаДоговора = ОбъемыМероприятий.ДатаДоговора) AND (Договоры.НомерДоговора = ОбъемыМероприятий.НомерДоговора) AND (Договоры.КодЛесничества = ОбъемыМероприятий.КодЛесничества) AND (Договоры.КодСубъектаРФ = ОбъемыМероприятий.КодСубъектаРФ) "
                ' Same shape as the query above, for codes 10100 to 24000. Codes 23600 and 23700
                ' have only the first two sums, so the number of columns is not three for every
                ' code.
                Dim sSQL_1 As String = "SELECT Словарь_Лесничеств.НаименованиеЛесничества, Sum(IIf([КодВидыМероприятий]='10100',[ОбъёмУстанЕжегод],0)) AS 101001, Sum(IIf([КодВидыМероприятий]='10100',[ФактВыполнение],0)) AS 101002,  Sum(IIf([КодВидыМероприятий]='10100',[СуммаРасходов],0)) AS 101003, Sum(IIf([КодВидыМероприятий]='10200',[ОбъёмУстанЕжегод],0)) AS 102001, Sum(IIf([КодВидыМероприятий]='10200',[ФактВыполнение],0)) AS 102002,  Sum(IIf([КодВидыМероприятий]='10200',[СуммаРасходов],0)) AS 102003, Sum(IIf([КодВидыМероприятий]='10300',[ОбъёмУстанЕжегод],0)) AS 103001, Sum(IIf([КодВидыМероприятий]='10300',[ФактВыполнение],0)) AS 103002,  Sum(IIf([КодВидыМероприятий]='10300',[СуммаРасходов],0)) AS 103003, Sum(IIf([КодВидыМероприятий]='10400',[ОбъёмУстанЕжегод],0)) AS 104001, Sum(IIf([КодВидыМероприятий]='10400',[ФактВыполнение],0)) AS 104002,  Sum(IIf([КодВидыМероприятий]='10400',[СуммаРасходов],0)) AS 104003, Sum(IIf([КодВидыМероприятий]='10500',[ОбъёмУстанЕжегод],0)) AS 105001, Sum(IIf([КодВидыМероприятий]='10500',[ФактВыполнение],0)) AS 105002,  Sum(IIf([КодВидыМероприятий]='10500',[СуммаРасходов],0)) AS 105003, Sum(IIf([КодВидыМероприятий]='10600',[ОбъёмУстанЕжегод],0)) AS 106001, Sum(IIf([КодВидыМероприятий]='10600',[ФактВыполнение],0)) AS 106002,  Sum(IIf([КодВидыМероприятий]='10600',[СуммаРасходов],0)) AS 106003, Sum(IIf([КодВидыМероприятий]='10700',[ОбъёмУстанЕжегод],0)) AS 107001, Sum(IIf([КодВидыМероприятий]='10700',[ФактВыполнение],0)) AS 107002,  Sum(IIf([КодВидыМероприятий]='10700',[СуммаРасходов],0)) AS 107003, Sum(IIf([КодВидыМероприятий]='10800',[ОбъёмУстанЕжегод],0)) AS 108001, Sum(IIf([КодВидыМероприятий]='10800',[ФактВыполнение],0)) AS 108002,  Sum(IIf([КодВидыМероприятий]='10800',[СуммаРасходов],0)) AS 108003, Sum(IIf([КодВидыМероприятий]='10900',[ОбъёмУстанЕжегод],0)) AS 109001, Sum(IIf([КодВидыМероприятий]='10900',[ФактВыполнение],0)) AS 109002,  Sum(IIf([КодВидыМероприятий]='10900',[СуммаРасходов],0)) AS 109003, Sum(IIf([КодВидыМероприятий]='11000',[ОбъёмУстанЕжегод],0)) AS 110001, Sum(IIf([КодВидыМероприятий]='11000',[ФактВыполнение],0)) AS 110002,  Sum(IIf([КодВидыМероприятий]='11000',[СуммаРасходов],0)) AS 110003, Sum(IIf([КодВидыМероприятий]='11100',[ОбъёмУстанЕжегод],0)) AS 111001, Sum(IIf([КодВидыМероприятий]='11100',[ФактВыполнение],0)) AS 111002,  Sum(IIf([КодВидыМероприятий]='11100',[СуммаРасходов],0)) AS 111003, Sum(IIf([КодВидыМероприятий]='11200',[ОбъёмУстанЕжегод],0)) AS 112001, Sum(IIf([КодВидыМероприятий]='11200',[ФактВыполнение],0)) AS 112002,  Sum(IIf([КодВидыМероприятий]='11200',[СуммаРасходов],0)) AS 112003, Sum(IIf([КодВидыМероприятий]='11300',[ОбъёмУстанЕжегод],0)) AS 113001, Sum(IIf([КодВидыМероприятий]='11300',[ФактВыполнение],0)) AS 113002,  Sum(IIf([КодВидыМероприятий]='11300',[СуммаРасходов],0)) AS 113003, Sum(IIf([КодВидыМероприятий]='11400',[ОбъёмУстанЕжегод],0)) AS 114001, Sum(IIf([КодВидыМероприятий]='11400',[ФактВыполнение],0)) AS 114002,  Sum(IIf([КодВидыМероприятий]='11400',[СуммаРасходов],0)) AS 114003, Sum(IIf([КодВидыМероприятий]='11500',[ОбъёмУстанЕжегод],0)) AS 115001, Sum(IIf([КодВидыМероприятий]='11500',[ФактВыполнение],0)) AS 115002,  Sum(IIf([КодВидыМероприятий]='11500',[СуммаРасходов],0)) AS 115003, Sum(IIf([КодВидыМероприятий]='11600',[ОбъёмУстанЕжегод],0)) AS 116001, Sum(IIf([КодВидыМероприятий]='11600',[ФактВыполнение],0)) AS 116002,  Sum(IIf([КодВидыМероприятий]='11600',[СуммаРасходов],0)) AS 116003, Sum(IIf([КодВидыМероприятий]='11700',[ОбъёмУстанЕжегод],0)) AS 117001, Sum(IIf([КодВидыМероприятий]='11700',[ФактВыполнение],0)) AS 117002,  Sum(IIf([КодВидыМероприятий]='11700',[СуммаРасходов],0)) AS 117003, Sum(IIf([КодВидыМероприятий]='11800',[ОбъёмУстанЕжегод],0)) AS 118001, Sum(IIf([КодВидыМероприятий]='11800',[ФактВыполнение],0)) AS 118002,  Sum(IIf([КодВидыМероприятий]='11800',[СуммаРасходов],0)) AS 118003, Sum(IIf([КодВидыМероприятий]='21500',[ОбъёмУстанЕжегод],0)) AS 215001, Sum(IIf([КодВидыМероприятий]='21500',[ФактВыполнение],0)) AS 215002,  Sum(IIf([КодВидыМероприятий]='21500',[СуммаРасходов],0)) AS 215003, Sum(IIf([КодВидыМероприятий]='22000',[ОбъёмУстанЕжегод],0)) AS 220001, Sum(IIf([КодВидыМероприятий]='22000',[ФактВыполнение],0)) AS 220002,  Sum(IIf([КодВидыМероприятий]='22000',[СуммаРасходов],0)) AS 220003, Sum(IIf([КодВидыМероприятий]='23500',[ОбъёмУстанЕжегод],0)) AS 235001, Sum(IIf([КодВидыМероприятий]='23500',[ФактВыполнение],0)) AS 235002,  Sum(IIf([КодВидыМероприятий]='23500',[СуммаРасходов],0)) AS 235003, Sum(IIf([КодВидыМероприятий]='23600',[ОбъёмУстанЕжегод],0)) AS 236001, Sum(IIf([КодВидыМероприятий]='23600',[ФактВыполнение],0)) AS 236002,  Sum(IIf([КодВидыМероприятий]='23690',[ОбъёмУстанЕжегод],0)) AS 236901, Sum(IIf([КодВидыМероприятий]='23690',[ФактВыполнение],0)) AS 236902, Sum(IIf([КодВидыМероприятий]='23690',[СуммаРасходов],0)) AS 236903,  Sum(IIf([КодВидыМероприятий]='23700',[ОбъёмУстанЕжегод],0)) AS 237001, Sum(IIf([КодВидыМероприятий]='23700',[ФактВыполнение],0)) AS 237002,   Sum(IIf([КодВидыМероприятий]='24000',[ОбъёмУстанЕжегод],0)) AS 240001, Sum(IIf([КодВидыМероприятий]='24000',[ФактВыполнение],0)) AS 240002,  Sum(IIf([КодВидыМероприятий]='24000',[СуммаРасходов],0)) AS 240003  FROM (Договоры INNER JOIN Словарь_Лесничеств ON (Договоры.КодСубъектаРФ = Словарь_Лесничеств.КодСубъектаРФ) AND (Договоры.КодЛесничества = Словарь_Лесничеств.КодЛесничества))  INNER JOIN ОбъемыМероприятий ON (Договоры.ДатаДоговора = ОбъемыМероприятий.ДатаДоговора) AND (Договоры.НомерДоговора = ОбъемыМероприятий.НомерДоговора) AND (Договоры.КодЛесничества = ОбъемыМероприятий.КодЛесничества) AND (Договоры.КодСубъектаРФ = ОбъемыМероприятий.КодСубъектаРФ) "
                ' For the codes in this query, many have only the planned and actual sums. 51000
                ' and 71000 lack the planned sum, and 61000 has only expenses, so each sheet's
                ' column layout depends on this exact list and order.
                Dim sSQL_2 As String = "SELECT Словарь_Лесничеств.НаименованиеЛесничества, Sum(IIf([КодВидыМероприятий]='45000',[ОбъёмУстанЕжегод],0)) AS 450001, Sum(IIf([КодВидыМероприятий]='45000',[ФактВыполнение],0)) AS 450002,  Sum(IIf([КодВидыМероприятий]='45100',[ОбъёмУстанЕжегод],0)) AS 451001, Sum(IIf([КодВидыМероприятий]='45100',[ФактВыполнение],0)) AS 451002, Sum(IIf([КодВидыМероприятий]='45100',[СуммаРасходов],0)) AS 451003,  Sum(IIf([КодВидыМероприятий]='46000',[ОбъёмУстанЕжегод],0)) AS 460001, Sum(IIf([КодВидыМероприятий]='46000',[ФактВыполнение],0)) AS 460002, Sum(IIf([КодВидыМероприятий]='46100',[ОбъёмУстанЕжегод],0)) AS 461001,  Sum(IIf([КодВидыМероприятий]='46100',[ФактВыполнение],0)) AS 461002, Sum(IIf([КодВидыМероприятий]='46100',[СуммаРасходов],0)) AS 461003, Sum(IIf([КодВидыМероприятий]='46200',[ОбъёмУстанЕжегод],0)) AS 462001,  Sum(IIf([КодВидыМероприятий]='46200',[ФактВыполнение],0)) AS 462002, Sum(IIf([КодВидыМероприятий]='46300',[ОбъёмУстанЕжегод],0)) AS 463001, Sum(IIf([КодВидыМероприятий]='46300',[ФактВыполнение],0)) AS 463002,  Sum(IIf([КодВидыМероприятий]='46300',[СуммаРасходов],0)) AS 463003, Sum(IIf([КодВидыМероприятий]='46400',[ОбъёмУстанЕжегод],0)) AS 464001, Sum(IIf([КодВидыМероприятий]='46400',[ФактВыполнение],0)) AS 464002,  Sum(IIf([КодВидыМероприятий]='46500',[ОбъёмУстанЕжегод],0)) AS 465001, Sum(IIf([КодВидыМероприятий]='46500',[ФактВыполнение],0)) AS 465002, Sum(IIf([КодВидыМероприятий]='46500',[СуммаРасходов],0)) AS 465003,  Sum(IIf([КодВидыМероприятий]='46600',[ОбъёмУстанЕжегод],0)) AS 466001, Sum(IIf([КодВидыМероприятий]='46600',[ФактВыполнение],0)) AS 466002, Sum(IIf([КодВидыМероприятий]='46700',[ОбъёмУстанЕжегод],0)) AS 467001,  Sum(IIf([КодВидыМероприятий]='46700',[ФактВыполнение],0)) AS 467002, Sum(IIf([КодВидыМероприятий]='46700',[СуммаРасходов],0)) AS 467003, Sum(IIf([КодВидыМероприятий]='46800',[ОбъёмУстанЕжегод],0)) AS 468001,  Sum(IIf([КодВидыМероприятий]='46800',[ФактВыполнение],0)) AS 468002, Sum(IIf([КодВидыМероприятий]='46900',[ОбъёмУстанЕжегод],0)) AS 469001, Sum(IIf([КодВидыМероприятий]='46900',[ФактВыполнение],0)) AS 469002,  Sum(IIf([КодВидыМероприятий]='46900',[СуммаРасходов],0)) AS 469003, Sum(IIf([КодВидыМероприятий]='47000',[ОбъёмУстанЕжегод],0)) AS 470001, Sum(IIf([КодВидыМероприятий]='47000',[ФактВыполнение],0)) AS 470002,  Sum(IIf([КодВидыМероприятий]='47100',[ОбъёмУстанЕжегод],0)) AS 471001, Sum(IIf([КодВидыМероприятий]='47100',[ФактВыполнение],0)) AS 471002, Sum(IIf([КодВидыМероприятий]='47100',[СуммаРасходов],0)) AS 471003,  Sum(IIf([КодВидыМероприятий]='47200',[ОбъёмУстанЕжегод],0)) AS 472001, Sum(IIf([КодВидыМероприятий]='47200',[ФактВыполнение],0)) AS 472002, Sum(IIf([КодВидыМероприятий]='47300',[ОбъёмУстанЕжегод],0)) AS 473001,  Sum(IIf([КодВидыМероприятий]='47300',[ФактВыполнение],0)) AS 473002, Sum(IIf([КодВидыМероприятий]='47300',[СуммаРасходов],0)) AS 473003, Sum(IIf([КодВидыМероприятий]='47400',[ОбъёмУстанЕжегод],0)) AS 474001,  Sum(IIf([КодВидыМероприятий]='47400',[ФактВыполнение],0)) AS 474002, Sum(IIf([КодВидыМероприятий]='47400',[СуммаРасходов],0)) AS 474003,  Sum(IIf([КодВидыМероприятий]='47500',[ОбъёмУстанЕжегод],0)) AS 475001, Sum(IIf([КодВидыМероприятий]='47500',[ФактВыполнение],0)) AS 475002, Sum(IIf([КодВидыМероприятий]='47600',[ОбъёмУстанЕжегод],0)) AS 476001,  Sum(IIf([КодВидыМероприятий]='47600',[ФактВыполнение],0)) AS 476002, Sum(IIf([КодВидыМероприятий]='47600',[СуммаРасходов],0)) AS 476003,  Sum(IIf([КодВидыМероприятий]='47700',[ОбъёмУстанЕжегод],0)) AS 477001, Sum(IIf([КодВидыМероприятий]='47700',[ФактВыполнение],0)) AS 477002, Sum(IIf([КодВидыМероприятий]='47800',[ОбъёмУстанЕжегод],0)) AS 478001,  Sum(IIf([КодВидыМероприятий]='47800',[ФактВыполнение],0)) AS 478002, Sum(IIf([КодВидыМероприятий]='47800',[СуммаРасходов],0)) AS 478003,   Sum(IIf([КодВидыМероприятий]='48000',[ОбъёмУстанЕжегод],0)) AS 480001,  Sum(IIf([КодВидыМероприятий]='48000',[ФактВыполнение],0)) AS 480002, Sum(IIf([КодВидыМероприятий]='48000',[СуммаРасходов],0)) AS 480003, Sum(IIf([КодВидыМероприятий]='49000',[ОбъёмУстанЕжегод],0)) AS 490001,  Sum(IIf([КодВидыМероприятий]='49000',[ФактВыполнение],0)) AS 490002, Sum(IIf([КодВидыМероприятий]='49000',[СуммаРасходов],0)) AS 490003, Sum(IIf([КодВидыМероприятий]='51000',[ФактВыполнение],0)) AS 510002,  Sum(IIf([КодВидыМероприятий]='51000',[СуммаРасходов],0)) AS 510003, Sum(IIf([КодВидыМероприятий]='61000',[СуммаРасходов],0)) AS 610003, Sum(IIf([КодВидыМероприятий]='71000',[ФактВыполнение],0)) AS 710002,  Sum(IIf([КодВидыМероприятий]='71000',[СуммаРасходов],0)) AS 710003  FROM (Договоры INNER JOIN Словарь_Лесничеств ON (Договоры.КодСубъектаРФ = Словарь_Лесничеств.КодСубъектаРФ) AND (Договоры.КодЛесничества = Словарь_Лесничеств.КодЛесничества))  INNER JOIN ОбъемыМероприятий ON (Договоры.ДатаДоговора = ОбъемыМероприятий.ДатаДоговора) AND (Договоры.НомерДоговора = ОбъемыМероприятий.НомерДоговора) AND (Договоры.КодЛесничества = ОбъемыМероприятий.КодЛесничества) AND (Договоры.КодСубъектаРФ = ОбъемыМероприятий.КодСубъектаРФ) "
                ' The order sSQL_1, sSQL_0, sSQL_2 is what pairs each query with Sheet(0),
                ' Sheet(1) and Sheet(2). Reordering either list sends a query to a different
                ' worksheet.
                Dim MassSQL As List(Of String) = New List(Of String) From {
                    sSQL_1,
                    sSQL_0,
                    sSQL_2
                    }
                ' Doubling apostrophes keeps Num inside the quoted SQL literal: an input such as
                ' A'B becomes A''B.
                Dim NumSQL As String = Replace(Num, "'", "''")
                ' Appended to both the grouped data queries and the totals query, so the totals
                ' cover the same contracts as the rows above them.
                Dim StrWHERE As String = "WHERE (((Договоры.КодВидПраваПользования)='" & NumSQL & "'))"
                ' Grouping gives one row per forestry name, sorted by name. Only the data queries
                ' use this clause; without it the totals query aggregates every matching row into
                ' one.
                Dim StrGroup As String = "GROUP BY Словарь_Лесничеств.НаименованиеЛесничества  ORDER BY Словарь_Лесничеств.НаименованиеЛесничества;"
                Dim ImyaList As List(Of String) = New List(Of String) From {
                    sSQL_1
                    }
                ' One value per sheet, by the same index as Sheet. It is passed as the last column
                ' argument to the formatting, bold and grid helpers, so it has to match that
                ' sheet's layout.
                Dim XMass As List(Of Integer) = New List(Of Integer) From {
                    74,
                    94,
                    65
                    }
                ' The connection stays open for the whole run; all the readers below share it.
                CN.Open()
                'сбор данных для выполнения
                sSQL = "SELECT distinct Договоры.КодВидПраваПользования, Сп_ВидПраваПользования.ВидПраваПользования  FROM Договоры INNER JOIN Сп_ВидПраваПользования ON Договоры.КодВидПраваПользования = Сп_ВидПраваПользования.КодВидПраваПользования   WHERE Договоры.КодВидПраваПользования='" & NumSQL & "'"
                ' Counts the contract rows carrying the code. Zero rows means "Нет данных!!!" is
                ' shown and Excel is never started.
                cmdDB = New OleDbCommand(sSQL, CN)
                rs_db = cmdDB.ExecuteReader
                Z = 0
                Do While rs_db.Read()
                    Z = Z + 1
                Loop
                rs_db.Close()
                If Z <> 0 Then
                    Dim STRDAt As String = Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now)
                    ' The query has no filter, and the loop keeps only the last row's values. With
                    ' no rows, the period text and subject name stay empty and the heading cells
                    ' are left blank.
                    sSQL = "SELECT Словарь_СубъектовРФ.НаименованиеСубъектаРФ, с_Вход.Год, Сп_ПериодОтчёта.Наименование  FROM (с_Вход INNER JOIN Словарь_СубъектовРФ ON с_Вход.КодСубъектаРФ = Словарь_СубъектовРФ.КодСубъектаРФ) INNER JOIN Сп_ПериодОтчёта ON с_Вход.Период = Сп_ПериодОтчёта.КодПериодаОтчёта;"
                    cmdDB = New OleDbCommand(sSQL, CN)
                    rs_db = cmdDB.ExecuteReader
                    While rs_db.Read()
                        ' Item(2) is the period name and Item(1) the year. A period P and year Y
                        ' give "за P Y года".
                        STRPeriod = "за " & rs_db.Item(2) & " " & rs_db.Item(1) & " года"
                        DataI = rs_db.Item(0)
                    End While
                    rs_db.Close()

                    ' A single late-bound Excel instance serves every template. Its members are
                    ' resolved at run time, so typos in those calls only fail when executed.
                    XL = CreateObject("Excel.Application")
                    For g = 0 To MassFileXLS.Count - 1
                        TempFileXLS = curr_dir & "\Шаблоны\" & MassFileXLS.Item(g) & ".xlsx"
                        ' The folder is named year_month_day without zero padding. The closing
                        ' message rebuilds the same expression to tell the user where the files
                        ' went.
                        NEWfileXLS = curr_dir & "\Выходные_документы\" & Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now)
                        ' Only the codes "1" to "5" choose a prefix for the output name.
                        If Num = "1" Then
                            ' Dropping the last 13 characters removes "_СВОД_субъект". The
                            ' template here yields "6-ОИП_аренда_6_Объемы
                            ' работ_охрана,защита.xlsx" for code "1".
                            NameFile_Out = NEWfileXLS + "\6-ОИП_аренда_" & Microsoft.VisualBasic.Left(MassFileXLS.Item(g), Len(MassFileXLS.Item(g)) - 13) & ".xlsx"
                        ElseIf Num = "2" Then
                            NameFile_Out = NEWfileXLS + "\6-ОИП_ПБП_" & Microsoft.VisualBasic.Left(MassFileXLS.Item(g), Len(MassFileXLS.Item(g)) - 13) & ".xlsx"
                        ElseIf Num = "3" Then
                            NameFile_Out = NEWfileXLS + "\6-ОИП_БП_" & Microsoft.VisualBasic.Left(MassFileXLS.Item(g), Len(MassFileXLS.Item(g)) - 13) & ".xlsx"
                        ElseIf Num = "4" Then
                            NameFile_Out = NEWfileXLS + "\6-ОИП_сервитут_" & Microsoft.VisualBasic.Left(MassFileXLS.Item(g), Len(MassFileXLS.Item(g)) - 13) & ".xlsx"
                        ElseIf Num = "5" Then
                            NameFile_Out = NEWfileXLS + "\6-ОИП_пуб_серв_" & Microsoft.VisualBasic.Left(MassFileXLS.Item(g), Len(MassFileXLS.Item(g)) - 13) & ".xlsx"
                        End If
                        ' An earlier output of the same run day is deleted before SaveAs. If that
                        ' file is open elsewhere, the deletion raises an error and the Catch block
                        ' reports it by file name.
                        If Dir(NameFile_Out) <> "" Then
                            Kill(NameFile_Out)
                        End If
                        'Открытие рабочей книги
                        sSQL = "SELECT distinct Договоры.КодВидПраваПользования, Сп_ВидПраваПользования.ВидПраваПользования  FROM Договоры INNER JOIN Сп_ВидПраваПользования ON Договоры.КодВидПраваПользования = Сп_ВидПраваПользования.КодВидПраваПользования   WHERE Договоры.КодВидПраваПользования='" & NumSQL & "'"
                        cmdDB = New OleDbCommand(sSQL, CN)
                        rs_db = cmdDB.ExecuteReader
                        While rs_db.Read()
                            ' Resets the start row for each workbook, since the sheet loop reads
                            ' it but never changes it.
                            X1 = 13
                            Параметры.myWB = XL.Workbooks.Open(filename:=TempFileXLS)
                            ' Each pass fills one worksheet: the heading cells in column 2 of rows
                            ' 2 to 4, the grouped rows from row 13, then totals, formatting, grid
                            ' and signature.
                            For k = 0 To Sheet.Count - 1
                                Параметры.myWS = XL.ActiveWorkbook.Sheets(Sheet(k))
                                Параметры.myWS.select
                                Параметры.myWS.cells(2, 2).value = rs_db.Item(1)
                                Параметры.myWS.cells(3, 2).value = STRPeriod
                                Параметры.myWS.cells(4, 2).value = DataI
                                ' The full data query is the pivot, then the right-of-use filter,
                                ' then grouping and ordering by forestry name.
                                sSQL = MassSQL(k) & " " & StrWHERE & " " & StrGroup
                                ' The progress form is shown on every sheet pass, and its label
                                ' names the template and the right-of-use type being filled.
                                Pr_6BRIDEMEX_tmp.L_Выполнение_ПБ.Show()
                                Pr_6BRIDEMEX_tmp.L_Выполнение_ПБ.LabelFile.Text = "Заполнение файла " & Microsoft.VisualBasic.Left(MassFileXLS.Item(g), Len(MassFileXLS.Item(g)) - 13) & vbNewLine & rs_db.Item(1)
                                ' Writes the grouped result into the sheet, starting at row X1 and
                                ' column 1.
                                CFRXLOut(Параметры.myWS, sSQL, X1, 1)
                                ' The same query is executed a second time only to count its rows.
                                ' Z, the number of forestry rows, fixes where the totals row, grid
                                ' end and signature go.
                                cmdDB = New OleDbCommand(sSQL, CN)
                                rs_db1 = cmdDB.ExecuteReader
                                Z = 0
                                Do While rs_db1.Read()
                                    Z = Z + 1
                                Loop
                                rs_db1.Close()

                                ' Right(..., Len - 26) removes the 26 characters of "SELECT
                                ' Словарь_Лесничеств.". The query becomes "SELECT 'Итого ' AS
                                ' НаименованиеЛесничества, Sum(...) FROM ... WHERE ...", which has
                                ' no GROUP BY and returns one row summing all forestries, labelled
                                ' 'Итого '.
                                sSQL = "SELECT 'Итого ' AS " & Microsoft.VisualBasic.Right(MassSQL(k), Len(MassSQL(k)) - 26) & StrWHERE
                                ' Formatting is applied with the totals row as its end row, before
                                ' the totals are written into that row.
                                Call ФорматированиеФайла(Параметры.myWS, X1 + Z, XMass(k))
                                ' The totals go directly below the data. With Z = 4, the data fill
                                ' rows 13 to 16 and the totals land on row 17.
                                CFRXLOut(Параметры.myWS, sSQL, X1 + Z, 1)
                                ' Called on the totals row, spanning columns 1 to XMass(k).
                                Call СтрокаЖирно(Параметры.myWS, X1 + Z, 1, XMass(k))

                                ' The grid starts at row 11, above the first data row, and ends at
                                ' the totals row. It is skipped when no forestry rows came back,
                                ' leaving only the totals line.
                                If Z <> 0 Then
                                    Сетка(Параметры.myWS, 11, 1, X1 + Z, XMass(k))
                                End If

                                ' The signature block starts one row below the totals row, so its
                                ' position moves with the number of forestries.
                                L_Подпись(Параметры.myWS, X1 + Z + 1, 50)
                                Параметры.myWS.cells(1, 1).select
                                Параметры.myWS = Nothing
                            Next
                            ' Selecting the first sheet before saving makes the saved workbook
                            ' open on that sheet.
                            XL.ActiveWorkbook.Sheets(1).select
                            Pr_6BRIDEMEX_tmp.L_Выполнение_ПБ.LabelFile.Text = "Сохранение файла " & Microsoft.VisualBasic.Left(MassFileXLS.Item(g), Len(MassFileXLS.Item(g)) - 13) & vbNewLine & rs_db.Item(1)
                            ' The target was deleted earlier in this pass, so SaveAs writes a new
                            ' file.
                            XL.ActiveWorkbook.SaveAs(NameFile_Out)
                            ' False skips the save prompt; the workbook was already written by
                            ' SaveAs.
                            XL.ActiveWorkbook.close(False)
                            Параметры.myWB = Nothing
                        End While
                        ' The reader is closed before the next template's pass opens a new one on
                        ' the same connection.
                        rs_db.Close()
                    Next

                    ' Excel is quit here on the success path. On errors the Catch block quits it
                    ' (error 55) or calls KillEXCEL.
                    XL.quit
                    ' Releasing the reference after quitting also tells the Catch block that no
                    ' Excel instance is left from this run.
                    XL = Nothing
                    CN.Close()
                    ' The progress form is closed only here, after all workbooks are saved.
                    Pr_6BRIDEMEX_tmp.L_Выполнение_ПБ.Close()
                    ' Builds the folder name with the same year_month_day expression used for the
                    ' output path.
                    MsgBox("Файлы сохранены в папку" & " \Выходные_документы\" & Year(Now) & "_" & Month(Now) & "_" & DateAndTime.Day(Now) & "\")
                Else
                    ' Reached when the existence check found no contracts with the given code.
                    MsgBox("Нет данных!!!")
                End If
            Catch ex As Exception
                ' Err.Number 55 is the Visual Basic runtime error "File already open". The message
                ' names the output file, and only this run's Excel is quit.
                If Err.Number = 55 Then
                    MsgBox("Файл с именем " & IO.Path.GetFileName(NameFile_Out) & " открыт. Закройте файл и повторите операцию.")
                    If XL IsNot Nothing Then XL.quit()
                Else
                    ' Other errors show the runtime error number and the exception message, and
                    ' then KillEXCEL is called instead of quitting this run's instance.
                    MsgBox(Err.Number & ": " & ex.Message)
                    KillEXCEL()
                End If
                ' Closes the connection on the error path as well, before the Using block disposes
                ' it.
                CN.Close()
            End Try
        End Using
    End Sub
End Module
