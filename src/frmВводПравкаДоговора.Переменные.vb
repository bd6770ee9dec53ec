' Holds the fields and construction of the contract entry and edit form: flags for which input
' steps have been saved, references to the open contract list forms, and codes passed in from
' outside. Four seven-item lists are read by position, so entry i of the table list, the
' dictionary list, the link-code list and the filter list all describe one section. Positions 3
' and 4 share the same dictionary and link column and differ only in their filters, КодЧасти='5'
' and КодЧасти='3-4'. The two column maps link a column name to a string of digits from 0 to 6,
' the same range as those positions: "Доступ" carries all seven, while "ПлощадьФакИспольз" carries
' only 3 and 4. Keeping the four lists the same length and order keeps each section's entries
' lined up.
Partial Public Class frmВводПравкаДоговора
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ' == Переменные для проверки сохранения введенных данных ==== 
    Private saveStep_1 As Boolean = False
    ''' <summary>
    ''' Every step flag starts False, so no step counts as saved until code sets its flag.
    ''' </summary>
    Private saveStep_2 As Boolean = False
    Private saveStep_3 As Boolean = False
    Private saveStep_4 As Boolean = False
    Private saveStep_4_1 As Boolean = False
    '============================================================================

    ' == Экземпляры форм для закрытия и обновлению после ввода договора ==== 
    Private frmContracts_ As frmДоговоры = Nothing
    ''' <summary>
    ''' Both form references start as Nothing and stay that way until assigned, so any close or
    ''' refresh through them has to allow for Nothing.
    ''' </summary>
    Private frmContractsEnd_ As frmДоговорыПрекращенные = Nothing
    '============================================================================
    '------Передача кода предоставляемых участкок и прав пользования
    Public cd_ПредоствУч As String = ""
    ''' <summary>
    ''' These public codes start as empty strings rather than Nothing, so a caller that reads one
    ''' before it is set gets "".
    ''' </summary>
    Public cd_ПраваПольз As String = ""
    Public cd_СрокПольз As String = ""
    Public cd_Разработчик As String = ""

    '--- Таблицы, в которых происходит выборка данных ---
    Private tableName_Tbles As New List(Of String) From {
        "ОбъемыМероприятий",
        "Нарушения",
        "Прекращение",
        "ОбъемыЗаготовкиНеДревесины",
        "ОбъемыЗаготовкиДревесины",
        "Характеристика",
        "АренднаяПлата"
}

    '--- Таблицы справочников ---
    Private tableName_Dicts As New List(Of String) From {
        "Сп_ВидыМероприятий",
        "Сп_ВидыНарушений",
        "Сп_ОснованияПрекращения",
        "Сп_ВидИcпользованияЛесов",
        "Сп_ВидИcпользованияЛесов",
        "Сп_Характеристика",
        "Сп_ПериодАренднаяПлата"
}
    '--- Коды столбцов связей в справочниках ---
    Private strCodes As New List(Of String) From {
        "КодВидыМероприятий",
        "КодВидыНарушений",
        "КодОснованияПрекращения",
        "КодВидИcпользованияЛесов",
        "КодВидИcпользованияЛесов",
        "КодХарактеристики",
        "КодПериодаАП"
}

    '--- Список столбцов с разделом ---
    Private listCol_Tble As New Dictionary(Of String, String) From {
        {"ПлощадьУстан", "3"},
        {"ПлощадьРубокУстан", "4"},
        {"ПлощадьФакИспольз", "34"},
        {"ОбъёмУстанЕжегод", "03"},
        {"ФактВыполнение", "0"},
        {"СуммаРасходов", "0"},
        {"ОбъемНарушения", "1"},
        {"СуммаНачисленногоУщерба", "1"},
        {"ДатаПрекращения", "2"},
        {"ФактЗаготовлено", "3"},
        {"ФактЗаготовленоДревесины", "3"},
        {"ЗащитУстВсего", "4"},
        {"ЗащитУстСплош", "4"},
        {"ЗащитУстВыбор", "4"},
        {"ЗащитФактВсего", "4"},
        {"ЗащитФактСплош", "4"},
        {"ЗащитФактВыбор", "4"},
        {"ЭксплУстВсего", "4"},
        {"ЭксплУстСплош", "4"},
        {"ЭксплУстВыбор", "4"},
        {"ЭксплФактВсего", "4"},
        {"ЭксплФактСплош", "4"},
        {"ЭксплФактВыбор", "4"},
        {"ВсегоУстВсего", "4"},
        {"ВсегоУстСплош", "4"},
        {"ВсегоУстВыбор", "4"},
        {"ВсегоФактВсего", "4"},
        {"ВсегоФактСплош", "4"},
        {"ВсегоФактВыбор", "4"},
        {"Значение", "5"},
        {"АренднаяПлата", "6"},
        {"ФедеральныйБюджет", "6"},
        {"БюджетСубъекта", "6"},
        {"ФактАренднаяПлата", "6"},
        {"ФактФедеральныйБюджет", "6"},
        {"ФактБюджетСубъекта", "6"},
        {"dt", "6"}
}

    '--- Список столбцов со справочниками ---
    Private listCol_Dict As New Dictionary(Of String, String) From {
        {"Доступ", "0123456"},
        {"КодСтроки", "0123456"},
        {"КодСтроки24ОИП", "013"},
        {"Сумма", "013456"},
        {"Сумма2", "4"},
        {"ЕдИзм", "0135"},
        {"КодЧасти", "3"}
}

    '--- Список критериев выборки ---
    Private listWhere As New List(Of String) From {
        "",
        "",
        "",
        "КодЧасти='5'",
        "КодЧасти='3-4'",
        "",
        ""
}

    '--- Названия столбцов с кодами, которые нужно скрыть полностью или частично ---
    Private listHiddenColumns As New List(Of String) From {
       "КодСубъектаРФ",
       "КодЛесничества",
       "НомерДоговора",
       "ДатаДоговора",
       "Доступ",
       "Сумма",
       "Сумма2",
       "КодВидИcпользованияЛесов",
       "КодЧасти",
       "КодСтроки24ОИП",
       "КодВидыМероприятий",
       "КодВидыНарушений",
       "КодОснованияПрекращения",
       "dt",
       "КодПериодаАП",
       "КодХарактеристики"
}

    Private resDalGa As Boolean = False

    ''' <summary>
    ''' InitializeComponent has to run first, because it creates dtGrid_2, whose font the bold font
    ''' is built from.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' One bold font for the header rows of every section grid (they all take the form's font).
        ЖирныйШрифт = New Font(dtGrid_2.Font, FontStyle.Bold)
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is still disposed even if disposing the
        ' components throws.
        Try
            ' Components are released only on an explicit Dispose, when disposing is True, and
            ' only if the designer created the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
