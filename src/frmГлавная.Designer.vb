<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmГлавная
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl_Заголовок = New System.Windows.Forms.Label()
        Me.lbl_Субъект = New System.Windows.Forms.Label()
        Me.cmbox_Субъект = New System.Windows.Forms.ComboBox()
        Me.lbl_Лесничество = New System.Windows.Forms.Label()
        Me.cmbox_Лесничество = New System.Windows.Forms.ComboBox()
        Me.btn_Вход = New System.Windows.Forms.Button()
        Me.panel_0_Год = New System.Windows.Forms.GroupBox()
        Me.cmbox_ГодR = New System.Windows.Forms.ComboBox()
        Me.btn_Год = New System.Windows.Forms.Button()
        Me.panel_0_Период = New System.Windows.Forms.GroupBox()
        Me.cmbox_ПериодR = New System.Windows.Forms.ComboBox()
        Me.btn_Период = New System.Windows.Forms.Button()
        Me.btn_Договоры = New System.Windows.Forms.Button()
        Me.btn_Лесопользователи = New System.Windows.Forms.Button()
        Me.panel_2_ОбменДанными = New System.Windows.Forms.GroupBox()
        Me.btn_Импорт6ОИП = New System.Windows.Forms.Button()
        Me.btn_Импорт24ОИП = New System.Windows.Forms.Button()
        Me.btn_ПапкаЗагрузка = New System.Windows.Forms.Button()
        Me.btn_ПапкаАрхивы = New System.Windows.Forms.Button()
        Me.Panel_3_Сервис = New System.Windows.Forms.GroupBox()
        Me.btn_СжатьБазу = New System.Windows.Forms.Button()
        Me.btn_ОчиститьБД = New System.Windows.Forms.Button()
        Me.btn_ОбновитьСловари = New System.Windows.Forms.Button()
        Me.btn_ОбновитьВидыИсп = New System.Windows.Forms.Button()
        Me.btn_УдалитьДогБезЛП = New System.Windows.Forms.Button()
        Me.btn_УдалитьВсеДанные = New System.Windows.Forms.Button()
        Me.panel_1_Ведение = New System.Windows.Forms.GroupBox()
        Me.btn_ДоговорыПрекращенные = New System.Windows.Forms.Button()
        Me.btn_Статистика = New System.Windows.Forms.Button()
        Me.btn_Контроль = New System.Windows.Forms.Button()
        Me.lbl_ВидПрава = New System.Windows.Forms.Label()
        Me.cmbox_ВидПрава = New System.Windows.Forms.ComboBox()
        Me.btn_Отчет_6ОИП_Свод = New System.Windows.Forms.Button()
        Me.btn_Отчет_1_Договоры = New System.Windows.Forms.Button()
        Me.btn_Отчет_1_Свод = New System.Windows.Forms.Button()
        Me.btn_Отчет_3_Договоры = New System.Windows.Forms.Button()
        Me.btn_Отчет_3_Свод = New System.Windows.Forms.Button()
        Me.btn_Отчет_4_Свод = New System.Windows.Forms.Button()
        Me.btn_Отчет_6_Договоры = New System.Windows.Forms.Button()
        Me.btn_Отчет_6_Свод = New System.Windows.Forms.Button()
        Me.btn_Отчет_7_Свод = New System.Windows.Forms.Button()
        Me.btn_Отчет_8_Договоры = New System.Windows.Forms.Button()
        Me.btn_Отчет_8_Свод = New System.Windows.Forms.Button()
        Me.btn_Отчет_9ГЛР = New System.Windows.Forms.Button()
        Me.btn_ПапкаВыходные = New System.Windows.Forms.Button()
        Me.btn_Выход = New System.Windows.Forms.Button()
        Me.lbl_Подвал = New System.Windows.Forms.Label()
        Me.panel_0_Год.SuspendLayout()
        Me.panel_0_Период.SuspendLayout()
        Me.panel_2_ОбменДанными.SuspendLayout()
        Me.Panel_3_Сервис.SuspendLayout()
        Me.panel_1_Ведение.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl_Заголовок
        '
        Me.lbl_Заголовок.BackColor = System.Drawing.Color.Gray
        Me.lbl_Заголовок.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_Заголовок.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbl_Заголовок.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.lbl_Заголовок.Location = New System.Drawing.Point(0, 0)
        Me.lbl_Заголовок.Name = "lbl_Заголовок"
        Me.lbl_Заголовок.Size = New System.Drawing.Size(940, 40)
        Me.lbl_Заголовок.TabIndex = 0
        Me.lbl_Заголовок.Text = "Форма 6-ОИП"
        Me.lbl_Заголовок.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Субъект
        '
        Me.lbl_Субъект.AutoSize = True
        Me.lbl_Субъект.Location = New System.Drawing.Point(12, 52)
        Me.lbl_Субъект.Name = "lbl_Субъект"
        Me.lbl_Субъект.Size = New System.Drawing.Size(95, 16)
        Me.lbl_Субъект.TabIndex = 1
        Me.lbl_Субъект.Text = "Субъект РФ:"
        '
        'cmbox_Субъект
        '
        Me.cmbox_Субъект.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_Субъект.FormattingEnabled = True
        Me.cmbox_Субъект.Location = New System.Drawing.Point(110, 49)
        Me.cmbox_Субъект.Name = "cmbox_Субъект"
        Me.cmbox_Субъект.Size = New System.Drawing.Size(340, 21)
        Me.cmbox_Субъект.TabIndex = 2
        '
        'lbl_Лесничество
        '
        Me.lbl_Лесничество.AutoSize = True
        Me.lbl_Лесничество.Location = New System.Drawing.Point(12, 80)
        Me.lbl_Лесничество.Name = "lbl_Лесничество"
        Me.lbl_Лесничество.Size = New System.Drawing.Size(95, 16)
        Me.lbl_Лесничество.TabIndex = 3
        Me.lbl_Лесничество.Text = "Лесничество:"
        '
        'cmbox_Лесничество
        '
        Me.cmbox_Лесничество.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_Лесничество.FormattingEnabled = True
        Me.cmbox_Лесничество.Location = New System.Drawing.Point(110, 77)
        Me.cmbox_Лесничество.Name = "cmbox_Лесничество"
        Me.cmbox_Лесничество.Size = New System.Drawing.Size(340, 21)
        Me.cmbox_Лесничество.TabIndex = 4
        '
        'btn_Вход
        '
        Me.btn_Вход.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_Вход.Location = New System.Drawing.Point(110, 105)
        Me.btn_Вход.Name = "btn_Вход"
        Me.btn_Вход.Size = New System.Drawing.Size(160, 28)
        Me.btn_Вход.TabIndex = 5
        Me.btn_Вход.Text = "Подтвердить"
        Me.btn_Вход.UseVisualStyleBackColor = True
        '
        'panel_0_Год
        '
        Me.panel_0_Год.Controls.Add(Me.cmbox_ГодR)
        Me.panel_0_Год.Controls.Add(Me.btn_Год)
        Me.panel_0_Год.Enabled = False
        Me.panel_0_Год.Location = New System.Drawing.Point(12, 142)
        Me.panel_0_Год.Name = "panel_0_Год"
        Me.panel_0_Год.Size = New System.Drawing.Size(175, 62)
        Me.panel_0_Год.TabIndex = 6
        Me.panel_0_Год.TabStop = False
        Me.panel_0_Год.Text = "Отчётный год"
        '
        'cmbox_ГодR
        '
        Me.cmbox_ГодR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_ГодR.FormattingEnabled = True
        Me.cmbox_ГодR.Location = New System.Drawing.Point(10, 26)
        Me.cmbox_ГодR.Name = "cmbox_ГодR"
        Me.cmbox_ГодR.Size = New System.Drawing.Size(65, 21)
        Me.cmbox_ГодR.TabIndex = 7
        '
        'btn_Год
        '
        Me.btn_Год.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_Год.Location = New System.Drawing.Point(81, 23)
        Me.btn_Год.Name = "btn_Год"
        Me.btn_Год.Size = New System.Drawing.Size(88, 27)
        Me.btn_Год.TabIndex = 8
        Me.btn_Год.Text = "Подтвердить"
        Me.btn_Год.UseVisualStyleBackColor = True
        '
        'panel_0_Период
        '
        Me.panel_0_Период.Controls.Add(Me.cmbox_ПериодR)
        Me.panel_0_Период.Controls.Add(Me.btn_Период)
        Me.panel_0_Период.Enabled = False
        Me.panel_0_Период.Location = New System.Drawing.Point(195, 142)
        Me.panel_0_Период.Name = "panel_0_Период"
        Me.panel_0_Период.Size = New System.Drawing.Size(255, 62)
        Me.panel_0_Период.TabIndex = 9
        Me.panel_0_Период.TabStop = False
        Me.panel_0_Период.Text = "Отчётный период"
        '
        'cmbox_ПериодR
        '
        Me.cmbox_ПериодR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_ПериодR.FormattingEnabled = True
        Me.cmbox_ПериодR.Location = New System.Drawing.Point(10, 26)
        Me.cmbox_ПериодR.Name = "cmbox_ПериодR"
        Me.cmbox_ПериодR.Size = New System.Drawing.Size(145, 21)
        Me.cmbox_ПериодR.TabIndex = 10
        '
        'btn_Период
        '
        Me.btn_Период.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_Период.Location = New System.Drawing.Point(161, 23)
        Me.btn_Период.Name = "btn_Период"
        Me.btn_Период.Size = New System.Drawing.Size(88, 27)
        Me.btn_Период.TabIndex = 11
        Me.btn_Период.Text = "Подтвердить"
        Me.btn_Период.UseVisualStyleBackColor = True
        '
        'btn_Договоры
        '
        Me.btn_Договоры.Enabled = False
        Me.btn_Договоры.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_Договоры.Location = New System.Drawing.Point(12, 214)
        Me.btn_Договоры.Name = "btn_Договоры"
        Me.btn_Договоры.Size = New System.Drawing.Size(215, 34)
        Me.btn_Договоры.TabIndex = 12
        Me.btn_Договоры.Text = "Договоры"
        Me.btn_Договоры.UseVisualStyleBackColor = True
        '
        'btn_Лесопользователи
        '
        Me.btn_Лесопользователи.Enabled = False
        Me.btn_Лесопользователи.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_Лесопользователи.Location = New System.Drawing.Point(235, 214)
        Me.btn_Лесопользователи.Name = "btn_Лесопользователи"
        Me.btn_Лесопользователи.Size = New System.Drawing.Size(215, 34)
        Me.btn_Лесопользователи.TabIndex = 13
        Me.btn_Лесопользователи.Text = "Лесопользователи"
        Me.btn_Лесопользователи.UseVisualStyleBackColor = True
        '
        'panel_2_ОбменДанными
        '
        Me.panel_2_ОбменДанными.Controls.Add(Me.btn_Импорт6ОИП)
        Me.panel_2_ОбменДанными.Controls.Add(Me.btn_Импорт24ОИП)
        Me.panel_2_ОбменДанными.Controls.Add(Me.btn_ПапкаЗагрузка)
        Me.panel_2_ОбменДанными.Controls.Add(Me.btn_ПапкаАрхивы)
        Me.panel_2_ОбменДанными.Enabled = False
        Me.panel_2_ОбменДанными.Location = New System.Drawing.Point(12, 258)
        Me.panel_2_ОбменДанными.Name = "panel_2_ОбменДанными"
        Me.panel_2_ОбменДанными.Size = New System.Drawing.Size(438, 92)
        Me.panel_2_ОбменДанными.TabIndex = 14
        Me.panel_2_ОбменДанными.TabStop = False
        Me.panel_2_ОбменДанными.Text = "Обмен данными"
        '
        'btn_Импорт6ОИП
        '
        Me.btn_Импорт6ОИП.Location = New System.Drawing.Point(10, 20)
        Me.btn_Импорт6ОИП.Name = "btn_Импорт6ОИП"
        Me.btn_Импорт6ОИП.Size = New System.Drawing.Size(205, 28)
        Me.btn_Импорт6ОИП.TabIndex = 15
        Me.btn_Импорт6ОИП.Text = "Импорт из баз 6-ОИП"
        Me.btn_Импорт6ОИП.UseVisualStyleBackColor = True
        '
        'btn_Импорт24ОИП
        '
        Me.btn_Импорт24ОИП.Location = New System.Drawing.Point(223, 20)
        Me.btn_Импорт24ОИП.Name = "btn_Импорт24ОИП"
        Me.btn_Импорт24ОИП.Size = New System.Drawing.Size(205, 28)
        Me.btn_Импорт24ОИП.TabIndex = 16
        Me.btn_Импорт24ОИП.Text = "Импорт из базы 24-ОИП"
        Me.btn_Импорт24ОИП.UseVisualStyleBackColor = True
        '
        'btn_ПапкаЗагрузка
        '
        Me.btn_ПапкаЗагрузка.Location = New System.Drawing.Point(10, 54)
        Me.btn_ПапкаЗагрузка.Name = "btn_ПапкаЗагрузка"
        Me.btn_ПапкаЗагрузка.Size = New System.Drawing.Size(205, 28)
        Me.btn_ПапкаЗагрузка.TabIndex = 17
        Me.btn_ПапкаЗагрузка.Text = "Папка «Загрузка»"
        Me.btn_ПапкаЗагрузка.UseVisualStyleBackColor = True
        '
        'btn_ПапкаАрхивы
        '
        Me.btn_ПапкаАрхивы.Location = New System.Drawing.Point(223, 54)
        Me.btn_ПапкаАрхивы.Name = "btn_ПапкаАрхивы"
        Me.btn_ПапкаАрхивы.Size = New System.Drawing.Size(205, 28)
        Me.btn_ПапкаАрхивы.TabIndex = 18
        Me.btn_ПапкаАрхивы.Text = "Папка архивов для пересылки"
        Me.btn_ПапкаАрхивы.UseVisualStyleBackColor = True
        '
        'Panel_3_Сервис
        '
        Me.Panel_3_Сервис.Controls.Add(Me.btn_СжатьБазу)
        Me.Panel_3_Сервис.Controls.Add(Me.btn_ОчиститьБД)
        Me.Panel_3_Сервис.Controls.Add(Me.btn_ОбновитьСловари)
        Me.Panel_3_Сервис.Controls.Add(Me.btn_ОбновитьВидыИсп)
        Me.Panel_3_Сервис.Controls.Add(Me.btn_УдалитьДогБезЛП)
        Me.Panel_3_Сервис.Controls.Add(Me.btn_УдалитьВсеДанные)
        Me.Panel_3_Сервис.Enabled = False
        Me.Panel_3_Сервис.Location = New System.Drawing.Point(12, 358)
        Me.Panel_3_Сервис.Name = "Panel_3_Сервис"
        Me.Panel_3_Сервис.Size = New System.Drawing.Size(438, 160)
        Me.Panel_3_Сервис.TabIndex = 19
        Me.Panel_3_Сервис.TabStop = False
        Me.Panel_3_Сервис.Text = "Сервис"
        '
        'btn_СжатьБазу
        '
        Me.btn_СжатьБазу.Location = New System.Drawing.Point(10, 20)
        Me.btn_СжатьБазу.Name = "btn_СжатьБазу"
        Me.btn_СжатьБазу.Size = New System.Drawing.Size(205, 28)
        Me.btn_СжатьБазу.TabIndex = 20
        Me.btn_СжатьБазу.Text = "Сжать базу"
        Me.btn_СжатьБазу.UseVisualStyleBackColor = True
        '
        'btn_ОчиститьБД
        '
        Me.btn_ОчиститьБД.Location = New System.Drawing.Point(223, 20)
        Me.btn_ОчиститьБД.Name = "btn_ОчиститьБД"
        Me.btn_ОчиститьБД.Size = New System.Drawing.Size(205, 28)
        Me.btn_ОчиститьБД.TabIndex = 21
        Me.btn_ОчиститьБД.Text = "Очистить базу"
        Me.btn_ОчиститьБД.UseVisualStyleBackColor = True
        '
        'btn_ОбновитьСловари
        '
        Me.btn_ОбновитьСловари.Location = New System.Drawing.Point(10, 54)
        Me.btn_ОбновитьСловари.Name = "btn_ОбновитьСловари"
        Me.btn_ОбновитьСловари.Size = New System.Drawing.Size(205, 28)
        Me.btn_ОбновитьСловари.TabIndex = 22
        Me.btn_ОбновитьСловари.Text = "Обновить словари"
        Me.btn_ОбновитьСловари.UseVisualStyleBackColor = True
        '
        'btn_ОбновитьВидыИсп
        '
        Me.btn_ОбновитьВидыИсп.Location = New System.Drawing.Point(223, 54)
        Me.btn_ОбновитьВидыИсп.Name = "btn_ОбновитьВидыИсп"
        Me.btn_ОбновитьВидыИсп.Size = New System.Drawing.Size(205, 28)
        Me.btn_ОбновитьВидыИсп.TabIndex = 23
        Me.btn_ОбновитьВидыИсп.Text = "Обновить виды использования"
        Me.btn_ОбновитьВидыИсп.UseVisualStyleBackColor = True
        '
        'btn_УдалитьДогБезЛП
        '
        Me.btn_УдалитьДогБезЛП.Location = New System.Drawing.Point(10, 88)
        Me.btn_УдалитьДогБезЛП.Name = "btn_УдалитьДогБезЛП"
        Me.btn_УдалитьДогБезЛП.Size = New System.Drawing.Size(418, 28)
        Me.btn_УдалитьДогБезЛП.TabIndex = 24
        Me.btn_УдалитьДогБезЛП.Text = "Удалить договоры без лесопользователя"
        Me.btn_УдалитьДогБезЛП.UseVisualStyleBackColor = True
        '
        'btn_УдалитьВсеДанные
        '
        Me.btn_УдалитьВсеДанные.Location = New System.Drawing.Point(10, 122)
        Me.btn_УдалитьВсеДанные.Name = "btn_УдалитьВсеДанные"
        Me.btn_УдалитьВсеДанные.Size = New System.Drawing.Size(418, 28)
        Me.btn_УдалитьВсеДанные.TabIndex = 25
        Me.btn_УдалитьВсеДанные.Text = "Удалить все договоры и лесопользователей"
        Me.btn_УдалитьВсеДанные.UseVisualStyleBackColor = True
        '
        'panel_1_Ведение
        '
        Me.panel_1_Ведение.Controls.Add(Me.btn_ДоговорыПрекращенные)
        Me.panel_1_Ведение.Controls.Add(Me.btn_Статистика)
        Me.panel_1_Ведение.Controls.Add(Me.btn_Контроль)
        Me.panel_1_Ведение.Controls.Add(Me.lbl_ВидПрава)
        Me.panel_1_Ведение.Controls.Add(Me.cmbox_ВидПрава)
        Me.panel_1_Ведение.Controls.Add(Me.btn_Отчет_6ОИП_Свод)
        Me.panel_1_Ведение.Controls.Add(Me.btn_Отчет_1_Договоры)
        Me.panel_1_Ведение.Controls.Add(Me.btn_Отчет_1_Свод)
        Me.panel_1_Ведение.Controls.Add(Me.btn_Отчет_3_Договоры)
        Me.panel_1_Ведение.Controls.Add(Me.btn_Отчет_3_Свод)
        Me.panel_1_Ведение.Controls.Add(Me.btn_Отчет_4_Свод)
        Me.panel_1_Ведение.Controls.Add(Me.btn_Отчет_6_Договоры)
        Me.panel_1_Ведение.Controls.Add(Me.btn_Отчет_6_Свод)
        Me.panel_1_Ведение.Controls.Add(Me.btn_Отчет_7_Свод)
        Me.panel_1_Ведение.Controls.Add(Me.btn_Отчет_8_Договоры)
        Me.panel_1_Ведение.Controls.Add(Me.btn_Отчет_8_Свод)
        Me.panel_1_Ведение.Controls.Add(Me.btn_Отчет_9ГЛР)
        Me.panel_1_Ведение.Controls.Add(Me.btn_ПапкаВыходные)
        Me.panel_1_Ведение.Enabled = False
        Me.panel_1_Ведение.Location = New System.Drawing.Point(464, 49)
        Me.panel_1_Ведение.Name = "panel_1_Ведение"
        Me.panel_1_Ведение.Size = New System.Drawing.Size(464, 435)
        Me.panel_1_Ведение.TabIndex = 26
        Me.panel_1_Ведение.TabStop = False
        Me.panel_1_Ведение.Text = "Ведение и отчёты"
        '
        'btn_ДоговорыПрекращенные
        '
        Me.btn_ДоговорыПрекращенные.Location = New System.Drawing.Point(10, 20)
        Me.btn_ДоговорыПрекращенные.Name = "btn_ДоговорыПрекращенные"
        Me.btn_ДоговорыПрекращенные.Size = New System.Drawing.Size(218, 28)
        Me.btn_ДоговорыПрекращенные.TabIndex = 27
        Me.btn_ДоговорыПрекращенные.Text = "Прекращённые договоры"
        Me.btn_ДоговорыПрекращенные.UseVisualStyleBackColor = True
        '
        'btn_Статистика
        '
        Me.btn_Статистика.Location = New System.Drawing.Point(236, 20)
        Me.btn_Статистика.Name = "btn_Статистика"
        Me.btn_Статистика.Size = New System.Drawing.Size(218, 28)
        Me.btn_Статистика.TabIndex = 28
        Me.btn_Статистика.Text = "Статистика"
        Me.btn_Статистика.UseVisualStyleBackColor = True
        '
        'btn_Контроль
        '
        Me.btn_Контроль.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_Контроль.Location = New System.Drawing.Point(10, 54)
        Me.btn_Контроль.Name = "btn_Контроль"
        Me.btn_Контроль.Size = New System.Drawing.Size(444, 28)
        Me.btn_Контроль.TabIndex = 29
        Me.btn_Контроль.Text = "Контроль всех договоров"
        Me.btn_Контроль.UseVisualStyleBackColor = True
        '
        'lbl_ВидПрава
        '
        Me.lbl_ВидПрава.AutoSize = True
        Me.lbl_ВидПрава.Location = New System.Drawing.Point(10, 94)
        Me.lbl_ВидПрава.Name = "lbl_ВидПрава"
        Me.lbl_ВидПрава.Size = New System.Drawing.Size(220, 16)
        Me.lbl_ВидПрава.TabIndex = 30
        Me.lbl_ВидПрава.Text = "Право пользования (сводные отчёты):"
        '
        'cmbox_ВидПрава
        '
        Me.cmbox_ВидПрава.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_ВидПрава.FormattingEnabled = True
        Me.cmbox_ВидПрава.Location = New System.Drawing.Point(236, 91)
        Me.cmbox_ВидПрава.Name = "cmbox_ВидПрава"
        Me.cmbox_ВидПрава.Size = New System.Drawing.Size(218, 21)
        Me.cmbox_ВидПрава.TabIndex = 31
        '
        'btn_Отчет_6ОИП_Свод
        '
        Me.btn_Отчет_6ОИП_Свод.Location = New System.Drawing.Point(10, 122)
        Me.btn_Отчет_6ОИП_Свод.Name = "btn_Отчет_6ОИП_Свод"
        Me.btn_Отчет_6ОИП_Свод.Size = New System.Drawing.Size(444, 28)
        Me.btn_Отчет_6ОИП_Свод.TabIndex = 32
        Me.btn_Отчет_6ОИП_Свод.Text = "Форма 6-ОИП: сведения о договорах (свод)"
        Me.btn_Отчет_6ОИП_Свод.UseVisualStyleBackColor = True
        '
        'btn_Отчет_1_Договоры
        '
        Me.btn_Отчет_1_Договоры.Location = New System.Drawing.Point(10, 156)
        Me.btn_Отчет_1_Договоры.Name = "btn_Отчет_1_Договоры"
        Me.btn_Отчет_1_Договоры.Size = New System.Drawing.Size(218, 28)
        Me.btn_Отчет_1_Договоры.TabIndex = 33
        Me.btn_Отчет_1_Договоры.Text = "1. Общие сведения (договоры)"
        Me.btn_Отчет_1_Договоры.UseVisualStyleBackColor = True
        '
        'btn_Отчет_1_Свод
        '
        Me.btn_Отчет_1_Свод.Location = New System.Drawing.Point(236, 156)
        Me.btn_Отчет_1_Свод.Name = "btn_Отчет_1_Свод"
        Me.btn_Отчет_1_Свод.Size = New System.Drawing.Size(218, 28)
        Me.btn_Отчет_1_Свод.TabIndex = 34
        Me.btn_Отчет_1_Свод.Text = "1. Общие сведения (свод)"
        Me.btn_Отчет_1_Свод.UseVisualStyleBackColor = True
        '
        'btn_Отчет_3_Договоры
        '
        Me.btn_Отчет_3_Договоры.Location = New System.Drawing.Point(10, 190)
        Me.btn_Отчет_3_Договоры.Name = "btn_Отчет_3_Договоры"
        Me.btn_Отчет_3_Договоры.Size = New System.Drawing.Size(218, 28)
        Me.btn_Отчет_3_Договоры.TabIndex = 35
        Me.btn_Отчет_3_Договоры.Text = "3. Заготовка древесины (договоры)"
        Me.btn_Отчет_3_Договоры.UseVisualStyleBackColor = True
        '
        'btn_Отчет_3_Свод
        '
        Me.btn_Отчет_3_Свод.Location = New System.Drawing.Point(236, 190)
        Me.btn_Отчет_3_Свод.Name = "btn_Отчет_3_Свод"
        Me.btn_Отчет_3_Свод.Size = New System.Drawing.Size(218, 28)
        Me.btn_Отчет_3_Свод.TabIndex = 36
        Me.btn_Отчет_3_Свод.Text = "3. Заготовка древесины (свод)"
        Me.btn_Отчет_3_Свод.UseVisualStyleBackColor = True
        '
        'btn_Отчет_4_Свод
        '
        Me.btn_Отчет_4_Свод.Location = New System.Drawing.Point(236, 224)
        Me.btn_Отчет_4_Свод.Name = "btn_Отчет_4_Свод"
        Me.btn_Отчет_4_Свод.Size = New System.Drawing.Size(218, 28)
        Me.btn_Отчет_4_Свод.TabIndex = 37
        Me.btn_Отчет_4_Свод.Text = "4. Объёмы использования (свод)"
        Me.btn_Отчет_4_Свод.UseVisualStyleBackColor = True
        '
        'btn_Отчет_6_Договоры
        '
        Me.btn_Отчет_6_Договоры.Location = New System.Drawing.Point(10, 258)
        Me.btn_Отчет_6_Договоры.Name = "btn_Отчет_6_Договоры"
        Me.btn_Отчет_6_Договоры.Size = New System.Drawing.Size(218, 28)
        Me.btn_Отчет_6_Договоры.TabIndex = 38
        Me.btn_Отчет_6_Договоры.Text = "6. Объёмы работ (договоры)"
        Me.btn_Отчет_6_Договоры.UseVisualStyleBackColor = True
        '
        'btn_Отчет_6_Свод
        '
        Me.btn_Отчет_6_Свод.Location = New System.Drawing.Point(236, 258)
        Me.btn_Отчет_6_Свод.Name = "btn_Отчет_6_Свод"
        Me.btn_Отчет_6_Свод.Size = New System.Drawing.Size(218, 28)
        Me.btn_Отчет_6_Свод.TabIndex = 39
        Me.btn_Отчет_6_Свод.Text = "6. Объёмы работ (свод)"
        Me.btn_Отчет_6_Свод.UseVisualStyleBackColor = True
        '
        'btn_Отчет_7_Свод
        '
        Me.btn_Отчет_7_Свод.Location = New System.Drawing.Point(236, 292)
        Me.btn_Отчет_7_Свод.Name = "btn_Отчет_7_Свод"
        Me.btn_Отчет_7_Свод.Size = New System.Drawing.Size(218, 28)
        Me.btn_Отчет_7_Свод.TabIndex = 40
        Me.btn_Отчет_7_Свод.Text = "7. Нарушения (свод)"
        Me.btn_Отчет_7_Свод.UseVisualStyleBackColor = True
        '
        'btn_Отчет_8_Договоры
        '
        Me.btn_Отчет_8_Договоры.Location = New System.Drawing.Point(10, 326)
        Me.btn_Отчет_8_Договоры.Name = "btn_Отчет_8_Договоры"
        Me.btn_Отчет_8_Договоры.Size = New System.Drawing.Size(218, 28)
        Me.btn_Отчет_8_Договоры.TabIndex = 41
        Me.btn_Отчет_8_Договоры.Text = "8. Прекращение права (договоры)"
        Me.btn_Отчет_8_Договоры.UseVisualStyleBackColor = True
        '
        'btn_Отчет_8_Свод
        '
        Me.btn_Отчет_8_Свод.Location = New System.Drawing.Point(236, 326)
        Me.btn_Отчет_8_Свод.Name = "btn_Отчет_8_Свод"
        Me.btn_Отчет_8_Свод.Size = New System.Drawing.Size(218, 28)
        Me.btn_Отчет_8_Свод.TabIndex = 42
        Me.btn_Отчет_8_Свод.Text = "8. Прекращение права (свод)"
        Me.btn_Отчет_8_Свод.UseVisualStyleBackColor = True
        '
        'btn_Отчет_9ГЛР
        '
        Me.btn_Отчет_9ГЛР.Location = New System.Drawing.Point(10, 360)
        Me.btn_Отчет_9ГЛР.Name = "btn_Отчет_9ГЛР"
        Me.btn_Отчет_9ГЛР.Size = New System.Drawing.Size(444, 28)
        Me.btn_Отчет_9ГЛР.TabIndex = 43
        Me.btn_Отчет_9ГЛР.Text = "Сравнение с формой 9-ГЛР"
        Me.btn_Отчет_9ГЛР.UseVisualStyleBackColor = True
        '
        'btn_ПапкаВыходные
        '
        Me.btn_ПапкаВыходные.Location = New System.Drawing.Point(10, 394)
        Me.btn_ПапкаВыходные.Name = "btn_ПапкаВыходные"
        Me.btn_ПапкаВыходные.Size = New System.Drawing.Size(444, 28)
        Me.btn_ПапкаВыходные.TabIndex = 44
        Me.btn_ПапкаВыходные.Text = "Папка выходных документов"
        Me.btn_ПапкаВыходные.UseVisualStyleBackColor = True
        '
        'btn_Выход
        '
        Me.btn_Выход.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_Выход.Location = New System.Drawing.Point(818, 492)
        Me.btn_Выход.Name = "btn_Выход"
        Me.btn_Выход.Size = New System.Drawing.Size(110, 30)
        Me.btn_Выход.TabIndex = 45
        Me.btn_Выход.Text = "Выход"
        Me.btn_Выход.UseVisualStyleBackColor = True
        '
        'lbl_Подвал
        '
        Me.lbl_Подвал.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lbl_Подвал.ForeColor = System.Drawing.Color.DimGray
        Me.lbl_Подвал.Location = New System.Drawing.Point(0, 532)
        Me.lbl_Подвал.Name = "lbl_Подвал"
        Me.lbl_Подвал.Size = New System.Drawing.Size(940, 48)
        Me.lbl_Подвал.TabIndex = 46
        Me.lbl_Подвал.Text = ""
        Me.lbl_Подвал.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmГлавная
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(940, 580)
        Me.Controls.Add(Me.lbl_Заголовок)
        Me.Controls.Add(Me.lbl_Субъект)
        Me.Controls.Add(Me.cmbox_Субъект)
        Me.Controls.Add(Me.lbl_Лесничество)
        Me.Controls.Add(Me.cmbox_Лесничество)
        Me.Controls.Add(Me.btn_Вход)
        Me.Controls.Add(Me.panel_0_Год)
        Me.Controls.Add(Me.panel_0_Период)
        Me.Controls.Add(Me.btn_Договоры)
        Me.Controls.Add(Me.btn_Лесопользователи)
        Me.Controls.Add(Me.panel_2_ОбменДанными)
        Me.Controls.Add(Me.Panel_3_Сервис)
        Me.Controls.Add(Me.panel_1_Ведение)
        Me.Controls.Add(Me.btn_Выход)
        Me.Controls.Add(Me.lbl_Подвал)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmГлавная"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "6-ОИП"
        Me.panel_0_Год.ResumeLayout(False)
        Me.panel_0_Период.ResumeLayout(False)
        Me.panel_2_ОбменДанными.ResumeLayout(False)
        Me.Panel_3_Сервис.ResumeLayout(False)
        Me.panel_1_Ведение.ResumeLayout(False)
        Me.panel_1_Ведение.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_Заголовок As System.Windows.Forms.Label
    Friend WithEvents lbl_Субъект As System.Windows.Forms.Label
    Friend WithEvents cmbox_Субъект As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Лесничество As System.Windows.Forms.Label
    Friend WithEvents cmbox_Лесничество As System.Windows.Forms.ComboBox
    Friend WithEvents btn_Вход As System.Windows.Forms.Button
    Friend WithEvents panel_0_Год As System.Windows.Forms.GroupBox
    Friend WithEvents cmbox_ГодR As System.Windows.Forms.ComboBox
    Friend WithEvents btn_Год As System.Windows.Forms.Button
    Friend WithEvents panel_0_Период As System.Windows.Forms.GroupBox
    Friend WithEvents cmbox_ПериодR As System.Windows.Forms.ComboBox
    Friend WithEvents btn_Период As System.Windows.Forms.Button
    Friend WithEvents btn_Договоры As System.Windows.Forms.Button
    Friend WithEvents btn_Лесопользователи As System.Windows.Forms.Button
    Friend WithEvents panel_2_ОбменДанными As System.Windows.Forms.GroupBox
    Friend WithEvents btn_Импорт6ОИП As System.Windows.Forms.Button
    Friend WithEvents btn_Импорт24ОИП As System.Windows.Forms.Button
    Friend WithEvents btn_ПапкаЗагрузка As System.Windows.Forms.Button
    Friend WithEvents btn_ПапкаАрхивы As System.Windows.Forms.Button
    Friend WithEvents Panel_3_Сервис As System.Windows.Forms.GroupBox
    Friend WithEvents btn_СжатьБазу As System.Windows.Forms.Button
    Friend WithEvents btn_ОчиститьБД As System.Windows.Forms.Button
    Friend WithEvents btn_ОбновитьСловари As System.Windows.Forms.Button
    Friend WithEvents btn_ОбновитьВидыИсп As System.Windows.Forms.Button
    Friend WithEvents btn_УдалитьДогБезЛП As System.Windows.Forms.Button
    Friend WithEvents btn_УдалитьВсеДанные As System.Windows.Forms.Button
    Friend WithEvents panel_1_Ведение As System.Windows.Forms.GroupBox
    Friend WithEvents btn_ДоговорыПрекращенные As System.Windows.Forms.Button
    Friend WithEvents btn_Статистика As System.Windows.Forms.Button
    Friend WithEvents btn_Контроль As System.Windows.Forms.Button
    Friend WithEvents lbl_ВидПрава As System.Windows.Forms.Label
    Friend WithEvents cmbox_ВидПрава As System.Windows.Forms.ComboBox
    Friend WithEvents btn_Отчет_6ОИП_Свод As System.Windows.Forms.Button
    Friend WithEvents btn_Отчет_1_Договоры As System.Windows.Forms.Button
    Friend WithEvents btn_Отчет_1_Свод As System.Windows.Forms.Button
    Friend WithEvents btn_Отчет_3_Договоры As System.Windows.Forms.Button
    Friend WithEvents btn_Отчет_3_Свод As System.Windows.Forms.Button
    Friend WithEvents btn_Отчет_4_Свод As System.Windows.Forms.Button
    Friend WithEvents btn_Отчет_6_Договоры As System.Windows.Forms.Button
    Friend WithEvents btn_Отчет_6_Свод As System.Windows.Forms.Button
    Friend WithEvents btn_Отчет_7_Свод As System.Windows.Forms.Button
    Friend WithEvents btn_Отчет_8_Договоры As System.Windows.Forms.Button
    Friend WithEvents btn_Отчет_8_Свод As System.Windows.Forms.Button
    Friend WithEvents btn_Отчет_9ГЛР As System.Windows.Forms.Button
    Friend WithEvents btn_ПапкаВыходные As System.Windows.Forms.Button
    Friend WithEvents btn_Выход As System.Windows.Forms.Button
    Friend WithEvents lbl_Подвал As System.Windows.Forms.Label
End Class
