Imports System.IO
Imports System.Reflection

''' <summary>
''' Свежая копия папки программы (база, шаблоны, папки) для одного теста и ответы на окна,
''' которые открывает программа.
''' </summary>
Public Class Среда
    Implements IDisposable

    Public ReadOnly Папка As String
    ''' <summary>Тексты показанных окон сообщений, по порядку.</summary>
    Public ReadOnly Сообщения As New List(Of String)
    Private ReadOnly ответы As New Queue(Of Object)
    Private WithEvents таймер As New Timer With {.Interval = 50}
    Private ReadOnly прежняяПапка As String = Directory.GetCurrentDirectory()

    Private Shared ReadOnly ПапкаТестов As String = Path.GetDirectoryName(New Uri(GetType(Среда).Assembly.CodeBase).LocalPath)
    Public Shared ReadOnly ПапкаПрограммы As String =
        Path.GetFullPath(Path.Combine(ПапкаТестов, "..", "..", "..", "..", "src", "bin", Path.GetFileName(Path.GetDirectoryName(ПапкаТестов)), "net48"))

    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Папка = Path.Combine(Path.GetTempPath(), "6oip_" & Guid.NewGuid().ToString("N"))
        Копировать(ПапкаПрограммы, Папка)
        Directory.SetCurrentDirectory(Папка)
        Параметры.strBD = Path.Combine(Папка, Параметры.nameBD)
        Параметры.file_ПовторИНН = Path.Combine(Папка, "Повтор ИНН.txt")
        Параметры.file_ПроверкаИНН = Path.Combine(Папка, "Проверка ИНН.txt")
        Параметры.file_ОшибокКонтроля = Path.Combine(Папка, "Ошибки.txt")
        Параметры.fileProtocol = Path.Combine(Папка, "ПротоколЗагрузки.txt")
        Параметры.cn.Close() : Параметры.cnn.Close()
        Параметры.ds = New DataSet
        Параметры.codeSub = "" : Параметры.codeLes = "" : Параметры.codeYear = "" : Параметры.codePeriod = ""
        таймер.Start()
    End Sub

    ''' <summary>Договоры, лесопользователь и настройки из Данные.sql — в базу этой копии.</summary>
    Public Sub Данные()
        Выполнить(File.ReadAllText(Path.Combine(ПапкаТестов, "Данные.sql")))
    End Sub

    ''' <summary>Запрос к базе этой копии мимо программы; первое значение первой строки.</summary>
    Public Function Выполнить(sql As String) As Object
        Using cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Параметры.strBD)
            cn.Open()
            Using cmd As New Mono.Data.Sqlite.SqliteCommand(sql, cn)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Sub Копировать(откуда As String, куда As String)
        Directory.CreateDirectory(куда)
        For Each f In Directory.GetFiles(откуда)
            Dim ext = Path.GetExtension(f).ToLower()
            If ext = ".mdb" OrElse ext = ".xlsx" Then File.Copy(f, Path.Combine(куда, Path.GetFileName(f)))
        Next
        For Each d In Directory.GetDirectories(откуда)
            Dim имя = Path.GetFileName(d)
            If имя = "Шаблоны" OrElse имя = "Загрузка" OrElse имя = "Выходные_документы" OrElse имя = "АрхивыДляПересылки" Then
                Копировать(d, Path.Combine(куда, имя))
            End If
        Next
    End Sub

    ''' <summary>Главная форма — экземпляр по умолчанию, как её создаёт программа при запуске.</summary>
    Public Function Главная() As frmГлавная
        Dim f = Pr_6BRIDEMEX_tmp.My.MyProject.Forms.frmГлавная
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Нажатие кнопки с обработкой окон, которые она открывает.</summary>
    Public Sub Нажать(кнопка As Button)
        кнопка.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Открытая форма данного типа (или Nothing).</summary>
    Public Function Открытая(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
    End Function

    ''' <summary>Ответы на следующие окна: DialogResult для окна сообщения, путь — для окна выбора файла.</summary>
    Public Sub Ответить(ParamArray ответ As Object())
        For Each о In ответ : ответы.Enqueue(о) : Next
    End Sub

    Private Sub таймер_Tick(sender As Object, e As EventArgs) Handles таймер.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            Dim имяТипа = f.GetType().Name
            If имяТипа = "MessageBoxForm" Then
                Dim поле = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Сообщения.Add(CStr(поле.GetValue(f)))
                f.DialogResult = If(ответы.Count > 0 AndAlso TypeOf ответы.Peek() Is DialogResult, CType(ответы.Dequeue(), DialogResult), DialogResult.OK)
            ElseIf имяТипа = "DialogForm" AndAlso ответы.Count > 0 AndAlso TypeOf ответы.Peek() Is String Then
                ' Окно выбора файла Mono: имя файла в его поле и кнопка «Открыть».
                Dim флаги = BindingFlags.NonPublic Or BindingFlags.Instance
                Dim окно = f.GetType().GetField("owner", флаги).GetValue(f)
                CType(GetType(FileDialog).GetField("fileNameComboBox", флаги).GetValue(окно), ComboBox).Text = CStr(ответы.Dequeue())
                CType(GetType(FileDialog).GetField("openSaveButton", флаги).GetValue(окно), Button).PerformClick()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        таймер.Stop()
        ' Последние открытые — первыми: закрываясь, они показывают главную форму, а не создают новую.
        For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
            f.Close()
        Next
        Directory.SetCurrentDirectory(прежняяПапка)
        Параметры.cn.Close() : Параметры.cnn.Close()
        Try
            Directory.Delete(Папка, True)
        Catch
        End Try
    End Sub
End Class
