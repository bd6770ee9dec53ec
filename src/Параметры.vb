Friend Module Параметры
    Public Version As String = "8.5"  'Версия программы будет указываться в наименовании и в конфиге.
    ''' <summary>
    ''' Initializers run in declaration order, so Version must stay above this line and this
    ''' above strBD; with Version "8.5" the file name is "БД 6 ОИП8.5.mdb".
    ''' </summary>
    Public nameBD As String = "БД 6 ОИП" + Version + ".mdb"
    Public strBD As String = Application.StartupPath & "\" & nameBD
    ''' <summary>
    ''' The {0} placeholder takes the database path; the single quotes keep a path containing
    ''' spaces intact.
    ''' </summary>
    Public strConnBD As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source='{0}';Persist Security Info=False;"
    Public cn As New OleDb.OleDbConnection
    Public ds As New DataSet
    Public codeSub As String = "" 'code выбранного предмета
    Public codeLes As String = "" 'code выбранного урока
    Public codeYear As String = "" 'code выбранного года
    Public codePeriod As String = "" 'code выбранной учебной четверти
    Public numPeriod As String = "" 'num выбранной учебной четверти
    Public nameSub As String = "" 'наименование выбранного предмета
    Public nameLes As String = "" 'наименование выбранного урока
    'таблицы с "с_" загружаются однократно при загрузке программы
    Public listTables As String() = {"с_Вход"}
    ''' <summary>
    ''' The check and log files sit beside the executable, as the database does.
    ''' </summary>
    Public file_ПовторИНН As String = Application.StartupPath & "\" & "Повтор ИНН.txt"
    Public file_ПроверкаИНН As String = Application.StartupPath & "\" & "Проверка ИНН.txt"
    Public file_ОшибокКонтроля As String = Application.StartupPath & "\" & "Ошибки.txt"
    Public cnn As New OleDb.OleDbConnection
    Public fileProtocol As String = Application.StartupPath & "\" & "ПротоколЗагрузки.txt"
    Public appCodeBD As String = "90"
    Public myWB = New Object, myWS = New Object 'для excel экспорта
    'надпись об организации в подвале форм
    Public strНадписьОбОрганизации As String = "© ФГБУ «Центр-Пример», 2023 (версия " & Version & ") " & vbCrLf & "Информационная поддержка (000) 123 45 67 доб. (00) 000" & vbCrLf
    Public tmp_Год As String = "2019" 'только для теста!!!
End Module
