<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmЛесопользователи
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmЛесопользователи))
        Me.tbLayout_01_Main = New System.Windows.Forms.TableLayoutPanel()
        Me.tablepanel_Фильтры = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_ПроверитьПовторИНН = New System.Windows.Forms.Button()
        Me.txtbox_Фильтр = New System.Windows.Forms.TextBox()
        Me.btn_ЗаменаЛесп = New System.Windows.Forms.Button()
        Me.btn_УдалитьЛеспБезДог = New System.Windows.Forms.Button()
        Me.btn_Печать = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbox_Фильтр = New System.Windows.Forms.ComboBox()
        Me.btn_Искать = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btn_ПроверитьИНН = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btn_Close = New System.Windows.Forms.Button()
        Me.tblpanel_dtGrid = New System.Windows.Forms.TableLayoutPanel()
        Me.dtGrid_Лесополь = New System.Windows.Forms.DataGridView()
        Me.bdNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel()
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox()
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tablepanel_Contract = New System.Windows.Forms.TableLayoutPanel()
        Me.tablepanel_КнопкиСохранить = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_НеСохранять = New System.Windows.Forms.Button()
        Me.btn_Сохранить = New System.Windows.Forms.Button()
        Me.tablepanel_ButtonsAdd = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_УдалитьЛесполь = New System.Windows.Forms.Button()
        Me.btn_ДобавитьЛесп_1 = New System.Windows.Forms.Button()
        Me.btn_ПравкаЛесполь = New System.Windows.Forms.Button()
        Me.panel_БлокВвода = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_Mode = New System.Windows.Forms.Label()
        Me.txtbox_ЮрАдрес = New System.Windows.Forms.TextBox()
        Me.txtbox_ФактАдрес = New System.Windows.Forms.TextBox()
        Me.txtbox_Лесопользователь = New System.Windows.Forms.TextBox()
        Me.cmbox_Лесничество = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbox_ОПФкраткое = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtbox_ОПФполное = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtbox_ИНН = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_ЗаменаЛеспль = New System.Windows.Forms.Button()
        Me.btn_ОтменаЗамены = New System.Windows.Forms.Button()
        Me.btn_ДобавитьЛесп_2 = New System.Windows.Forms.Button()
        Me.tbLayout_01_Main.SuspendLayout()
        Me.tablepanel_Фильтры.SuspendLayout()
        Me.tblpanel_dtGrid.SuspendLayout()
        CType(Me.dtGrid_Лесополь, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bdNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.bdNavigator.SuspendLayout()
        Me.tablepanel_Contract.SuspendLayout()
        Me.tablepanel_КнопкиСохранить.SuspendLayout()
        Me.tablepanel_ButtonsAdd.SuspendLayout()
        Me.panel_БлокВвода.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbLayout_01_Main
        '
        Me.tbLayout_01_Main.ColumnCount = 4
        Me.tbLayout_01_Main.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.tbLayout_01_Main.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbLayout_01_Main.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 360.0!))
        Me.tbLayout_01_Main.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.tbLayout_01_Main.Controls.Add(Me.tablepanel_Фильтры, 1, 2)
        Me.tbLayout_01_Main.Controls.Add(Me.Label6, 0, 0)
        Me.tbLayout_01_Main.Controls.Add(Me.btn_Close, 2, 8)
        Me.tbLayout_01_Main.Controls.Add(Me.tblpanel_dtGrid, 1, 3)
        Me.tbLayout_01_Main.Controls.Add(Me.tablepanel_Contract, 2, 4)
        Me.tbLayout_01_Main.Controls.Add(Me.btn_ДобавитьЛесп_2, 3, 4)
        Me.tbLayout_01_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbLayout_01_Main.Location = New System.Drawing.Point(0, 0)
        Me.tbLayout_01_Main.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbLayout_01_Main.Name = "tbLayout_01_Main"
        Me.tbLayout_01_Main.RowCount = 10
        Me.tbLayout_01_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbLayout_01_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.tbLayout_01_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.tbLayout_01_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.tbLayout_01_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tbLayout_01_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 420.0!))
        Me.tbLayout_01_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tbLayout_01_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbLayout_01_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbLayout_01_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tbLayout_01_Main.Size = New System.Drawing.Size(1253, 726)
        Me.tbLayout_01_Main.TabIndex = 1
        '
        'tablepanel_Фильтры
        '
        Me.tablepanel_Фильтры.ColumnCount = 9
        Me.tbLayout_01_Main.SetColumnSpan(Me.tablepanel_Фильтры, 2)
        Me.tablepanel_Фильтры.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tablepanel_Фильтры.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tablepanel_Фильтры.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tablepanel_Фильтры.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tablepanel_Фильтры.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tablepanel_Фильтры.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.tablepanel_Фильтры.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 124.0!))
        Me.tablepanel_Фильтры.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tablepanel_Фильтры.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.tablepanel_Фильтры.Controls.Add(Me.btn_ПроверитьПовторИНН, 1, 0)
        Me.tablepanel_Фильтры.Controls.Add(Me.txtbox_Фильтр, 5, 1)
        Me.tablepanel_Фильтры.Controls.Add(Me.btn_ЗаменаЛесп, 2, 0)
        Me.tablepanel_Фильтры.Controls.Add(Me.btn_УдалитьЛеспБезДог, 3, 0)
        Me.tablepanel_Фильтры.Controls.Add(Me.btn_Печать, 4, 0)
        Me.tablepanel_Фильтры.Controls.Add(Me.Label7, 5, 0)
        Me.tablepanel_Фильтры.Controls.Add(Me.cmbox_Фильтр, 6, 0)
        Me.tablepanel_Фильтры.Controls.Add(Me.btn_Искать, 7, 0)
        Me.tablepanel_Фильтры.Controls.Add(Me.Button2, 8, 0)
        Me.tablepanel_Фильтры.Controls.Add(Me.btn_ПроверитьИНН, 0, 0)
        Me.tablepanel_Фильтры.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tablepanel_Фильтры.Location = New System.Drawing.Point(16, 49)
        Me.tablepanel_Фильтры.Name = "tablepanel_Фильтры"
        Me.tablepanel_Фильтры.RowCount = 2
        Me.tablepanel_Фильтры.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tablepanel_Фильтры.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tablepanel_Фильтры.Size = New System.Drawing.Size(1221, 50)
        Me.tablepanel_Фильтры.TabIndex = 0
        '
        'btn_ПроверитьПовторИНН
        '
        Me.btn_ПроверитьПовторИНН.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_ПроверитьПовторИНН.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_ПроверитьПовторИНН.Location = New System.Drawing.Point(176, 2)
        Me.btn_ПроверитьПовторИНН.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btn_ПроверитьПовторИНН.Name = "btn_ПроверитьПовторИНН"
        Me.tablepanel_Фильтры.SetRowSpan(Me.btn_ПроверитьПовторИНН, 2)
        Me.btn_ПроверитьПовторИНН.Size = New System.Drawing.Size(167, 46)
        Me.btn_ПроверитьПовторИНН.TabIndex = 2
        Me.btn_ПроверитьПовторИНН.Tag = "New"
        Me.btn_ПроверитьПовторИНН.Text = "Проверка повторяемости ИНН"
        Me.btn_ПроверитьПовторИНН.UseVisualStyleBackColor = True
        '
        'txtbox_Фильтр
        '
        Me.txtbox_Фильтр.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tablepanel_Фильтры.SetColumnSpan(Me.txtbox_Фильтр, 4)
        Me.txtbox_Фильтр.Location = New System.Drawing.Point(868, 28)
        Me.txtbox_Фильтр.Multiline = True
        Me.txtbox_Фильтр.Name = "txtbox_Фильтр"
        Me.txtbox_Фильтр.Size = New System.Drawing.Size(350, 19)
        Me.txtbox_Фильтр.TabIndex = 1
        '
        'btn_ЗаменаЛесп
        '
        Me.btn_ЗаменаЛесп.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_ЗаменаЛесп.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_ЗаменаЛесп.Location = New System.Drawing.Point(349, 2)
        Me.btn_ЗаменаЛесп.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btn_ЗаменаЛесп.Name = "btn_ЗаменаЛесп"
        Me.tablepanel_Фильтры.SetRowSpan(Me.btn_ЗаменаЛесп, 2)
        Me.btn_ЗаменаЛесп.Size = New System.Drawing.Size(167, 46)
        Me.btn_ЗаменаЛесп.TabIndex = 2
        Me.btn_ЗаменаЛесп.Tag = "New"
        Me.btn_ЗаменаЛесп.Text = "Замена данных лесопользователей"
        Me.btn_ЗаменаЛесп.UseVisualStyleBackColor = True
        '
        'btn_УдалитьЛеспБезДог
        '
        Me.btn_УдалитьЛеспБезДог.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_УдалитьЛеспБезДог.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_УдалитьЛеспБезДог.Location = New System.Drawing.Point(522, 2)
        Me.btn_УдалитьЛеспБезДог.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btn_УдалитьЛеспБезДог.Name = "btn_УдалитьЛеспБезДог"
        Me.tablepanel_Фильтры.SetRowSpan(Me.btn_УдалитьЛеспБезДог, 2)
        Me.btn_УдалитьЛеспБезДог.Size = New System.Drawing.Size(167, 46)
        Me.btn_УдалитьЛеспБезДог.TabIndex = 2
        Me.btn_УдалитьЛеспБезДог.Tag = "New"
        Me.btn_УдалитьЛеспБезДог.Text = "Удаление лесополь-" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "зователей без договора"
        Me.btn_УдалитьЛеспБезДог.UseVisualStyleBackColor = True
        '
        'btn_Печать
        '
        Me.btn_Печать.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Печать.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_Печать.Location = New System.Drawing.Point(695, 2)
        Me.btn_Печать.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btn_Печать.Name = "btn_Печать"
        Me.tablepanel_Фильтры.SetRowSpan(Me.btn_Печать, 2)
        Me.btn_Печать.Size = New System.Drawing.Size(167, 46)
        Me.btn_Печать.TabIndex = 2
        Me.btn_Печать.Tag = "New"
        Me.btn_Печать.Text = "Выгрузка в Excel"
        Me.btn_Печать.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.Location = New System.Drawing.Point(868, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 25)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Поиск по"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbox_Фильтр
        '
        Me.cmbox_Фильтр.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_Фильтр.FormattingEnabled = True
        Me.cmbox_Фильтр.Items.AddRange(New Object() {"ИНН", "Леспользователь"})
        Me.cmbox_Фильтр.Location = New System.Drawing.Point(958, 3)
        Me.cmbox_Фильтр.Name = "cmbox_Фильтр"
        Me.cmbox_Фильтр.Size = New System.Drawing.Size(118, 21)
        Me.cmbox_Фильтр.TabIndex = 4
        '
        'btn_Искать
        '
        Me.btn_Искать.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Искать.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_Искать.Location = New System.Drawing.Point(1082, 2)
        Me.btn_Искать.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btn_Искать.Name = "btn_Искать"
        Me.btn_Искать.Size = New System.Drawing.Size(64, 21)
        Me.btn_Искать.TabIndex = 2
        Me.btn_Искать.Tag = "New"
        Me.btn_Искать.Text = "Показать"
        Me.btn_Искать.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button2.Location = New System.Drawing.Point(1152, 2)
        Me.Button2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(66, 21)
        Me.Button2.TabIndex = 2
        Me.Button2.Tag = "New"
        Me.Button2.Text = "Сбросить"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'btn_ПроверитьИНН
        '
        Me.btn_ПроверитьИНН.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_ПроверитьИНН.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_ПроверитьИНН.Location = New System.Drawing.Point(3, 2)
        Me.btn_ПроверитьИНН.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btn_ПроверитьИНН.Name = "btn_ПроверитьИНН"
        Me.tablepanel_Фильтры.SetRowSpan(Me.btn_ПроверитьИНН, 2)
        Me.btn_ПроверитьИНН.Size = New System.Drawing.Size(167, 46)
        Me.btn_ПроверитьИНН.TabIndex = 2
        Me.btn_ПроверитьИНН.Tag = "New"
        Me.btn_ПроверитьИНН.Text = "Проверить все ИНН"
        Me.btn_ПроверитьИНН.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Gray
        Me.tbLayout_01_Main.SetColumnSpan(Me.Label6, 4)
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(1253, 40)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Реестр лесопользователей"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_Close
        '
        Me.btn_Close.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_Close.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_Close.Location = New System.Drawing.Point(972, 677)
        Me.btn_Close.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btn_Close.Name = "btn_Close"
        Me.btn_Close.Size = New System.Drawing.Size(175, 32)
        Me.btn_Close.TabIndex = 2
        Me.btn_Close.Text = "Выход"
        Me.btn_Close.UseVisualStyleBackColor = True
        '
        'tblpanel_dtGrid
        '
        Me.tblpanel_dtGrid.ColumnCount = 1
        Me.tblpanel_dtGrid.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpanel_dtGrid.Controls.Add(Me.dtGrid_Лесополь, 0, 0)
        Me.tblpanel_dtGrid.Controls.Add(Me.bdNavigator, 0, 1)
        Me.tblpanel_dtGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpanel_dtGrid.Location = New System.Drawing.Point(16, 104)
        Me.tblpanel_dtGrid.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tblpanel_dtGrid.Name = "tblpanel_dtGrid"
        Me.tblpanel_dtGrid.RowCount = 2
        Me.tbLayout_01_Main.SetRowSpan(Me.tblpanel_dtGrid, 6)
        Me.tblpanel_dtGrid.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpanel_dtGrid.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tblpanel_dtGrid.Size = New System.Drawing.Size(861, 605)
        Me.tblpanel_dtGrid.TabIndex = 3
        '
        'dtGrid_Лесополь
        '
        Me.dtGrid_Лесополь.AllowUserToAddRows = False
        Me.dtGrid_Лесополь.AllowUserToDeleteRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.dtGrid_Лесополь.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.dtGrid_Лесополь.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dtGrid_Лесополь.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dtGrid_Лесополь.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.AppWorkspace
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid_Лесополь.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dtGrid_Лесополь.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.LightSkyBlue
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid_Лесополь.DefaultCellStyle = DataGridViewCellStyle9
        Me.dtGrid_Лесополь.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtGrid_Лесополь.Location = New System.Drawing.Point(0, 0)
        Me.dtGrid_Лесополь.Margin = New System.Windows.Forms.Padding(0)
        Me.dtGrid_Лесополь.MultiSelect = False
        Me.dtGrid_Лесополь.Name = "dtGrid_Лесополь"
        Me.dtGrid_Лесополь.RowHeadersVisible = False
        Me.dtGrid_Лесополь.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtGrid_Лесополь.Size = New System.Drawing.Size(861, 583)
        Me.dtGrid_Лесополь.TabIndex = 0
        '
        'bdNavigator
        '
        Me.bdNavigator.AddNewItem = Nothing
        Me.bdNavigator.CountItem = Me.BindingNavigatorCountItem
        Me.bdNavigator.CountItemFormat = "из {0}"
        Me.bdNavigator.DeleteItem = Nothing
        Me.bdNavigator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bdNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2})
        Me.bdNavigator.Location = New System.Drawing.Point(0, 583)
        Me.bdNavigator.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.bdNavigator.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.bdNavigator.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.bdNavigator.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.bdNavigator.Name = "bdNavigator"
        Me.bdNavigator.PositionItem = Me.BindingNavigatorPositionItem
        Me.bdNavigator.Size = New System.Drawing.Size(861, 22)
        Me.bdNavigator.TabIndex = 1
        Me.bdNavigator.Text = "BindingNavigator1"
        '
        'BindingNavigatorCountItem
        '
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        Me.BindingNavigatorCountItem.Size = New System.Drawing.Size(36, 19)
        Me.BindingNavigatorCountItem.Text = "из {0}"
        Me.BindingNavigatorCountItem.ToolTipText = "Общее число элементов"
        '
        'BindingNavigatorMoveFirstItem
        '
        Me.BindingNavigatorMoveFirstItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveFirstItem.Image = CType(resources.GetObject("BindingNavigatorMoveFirstItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        Me.BindingNavigatorMoveFirstItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveFirstItem.Size = New System.Drawing.Size(23, 19)
        Me.BindingNavigatorMoveFirstItem.Text = "Переместить в начало"
        '
        'BindingNavigatorMovePreviousItem
        '
        Me.BindingNavigatorMovePreviousItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMovePreviousItem.Image = CType(resources.GetObject("BindingNavigatorMovePreviousItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        Me.BindingNavigatorMovePreviousItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMovePreviousItem.Size = New System.Drawing.Size(23, 19)
        Me.BindingNavigatorMovePreviousItem.Text = "Переместить назад"
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorSeparator.Size = New System.Drawing.Size(6, 22)
        '
        'BindingNavigatorPositionItem
        '
        Me.BindingNavigatorPositionItem.AccessibleName = "Положение"
        Me.BindingNavigatorPositionItem.AutoSize = False
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        Me.BindingNavigatorPositionItem.Size = New System.Drawing.Size(43, 23)
        Me.BindingNavigatorPositionItem.Text = "0"
        Me.BindingNavigatorPositionItem.ToolTipText = "Текущее положение"
        '
        'BindingNavigatorSeparator1
        '
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorSeparator1.Size = New System.Drawing.Size(6, 22)
        '
        'BindingNavigatorMoveNextItem
        '
        Me.BindingNavigatorMoveNextItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveNextItem.Image = CType(resources.GetObject("BindingNavigatorMoveNextItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        Me.BindingNavigatorMoveNextItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveNextItem.Size = New System.Drawing.Size(23, 19)
        Me.BindingNavigatorMoveNextItem.Text = "Переместить вперед"
        '
        'BindingNavigatorMoveLastItem
        '
        Me.BindingNavigatorMoveLastItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveLastItem.Image = CType(resources.GetObject("BindingNavigatorMoveLastItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        Me.BindingNavigatorMoveLastItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveLastItem.Size = New System.Drawing.Size(23, 19)
        Me.BindingNavigatorMoveLastItem.Text = "Переместить в конец"
        '
        'BindingNavigatorSeparator2
        '
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        Me.BindingNavigatorSeparator2.Size = New System.Drawing.Size(6, 22)
        '
        'tablepanel_Contract
        '
        Me.tablepanel_Contract.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tablepanel_Contract.ColumnCount = 1
        Me.tablepanel_Contract.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tablepanel_Contract.Controls.Add(Me.tablepanel_КнопкиСохранить, 0, 1)
        Me.tablepanel_Contract.Controls.Add(Me.tablepanel_ButtonsAdd, 0, 0)
        Me.tablepanel_Contract.Controls.Add(Me.panel_БлокВвода, 0, 2)
        Me.tablepanel_Contract.Controls.Add(Me.TableLayoutPanel5, 0, 3)
        Me.tablepanel_Contract.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tablepanel_Contract.Location = New System.Drawing.Point(880, 108)
        Me.tablepanel_Contract.Margin = New System.Windows.Forms.Padding(0)
        Me.tablepanel_Contract.Name = "tablepanel_Contract"
        Me.tablepanel_Contract.RowCount = 5
        Me.tbLayout_01_Main.SetRowSpan(Me.tablepanel_Contract, 4)
        Me.tablepanel_Contract.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tablepanel_Contract.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tablepanel_Contract.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 80.0!))
        Me.tablepanel_Contract.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tablepanel_Contract.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tablepanel_Contract.Size = New System.Drawing.Size(360, 567)
        Me.tablepanel_Contract.TabIndex = 4
        '
        'tablepanel_КнопкиСохранить
        '
        Me.tablepanel_КнопкиСохранить.ColumnCount = 2
        Me.tablepanel_КнопкиСохранить.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tablepanel_КнопкиСохранить.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tablepanel_КнопкиСохранить.Controls.Add(Me.btn_НеСохранять, 1, 0)
        Me.tablepanel_КнопкиСохранить.Controls.Add(Me.btn_Сохранить, 0, 0)
        Me.tablepanel_КнопкиСохранить.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tablepanel_КнопкиСохранить.Location = New System.Drawing.Point(3, 53)
        Me.tablepanel_КнопкиСохранить.Name = "tablepanel_КнопкиСохранить"
        Me.tablepanel_КнопкиСохранить.RowCount = 1
        Me.tablepanel_КнопкиСохранить.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tablepanel_КнопкиСохранить.Size = New System.Drawing.Size(354, 44)
        Me.tablepanel_КнопкиСохранить.TabIndex = 3
        '
        'btn_НеСохранять
        '
        Me.btn_НеСохранять.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_НеСохранять.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_НеСохранять.Location = New System.Drawing.Point(180, 2)
        Me.btn_НеСохранять.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btn_НеСохранять.Name = "btn_НеСохранять"
        Me.btn_НеСохранять.Size = New System.Drawing.Size(171, 40)
        Me.btn_НеСохранять.TabIndex = 2
        Me.btn_НеСохранять.Tag = "not Save"
        Me.btn_НеСохранять.Text = "Отменить"
        Me.btn_НеСохранять.UseVisualStyleBackColor = True
        '
        'btn_Сохранить
        '
        Me.btn_Сохранить.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Сохранить.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_Сохранить.Location = New System.Drawing.Point(3, 2)
        Me.btn_Сохранить.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btn_Сохранить.Name = "btn_Сохранить"
        Me.btn_Сохранить.Size = New System.Drawing.Size(171, 40)
        Me.btn_Сохранить.TabIndex = 2
        Me.btn_Сохранить.Tag = "Save"
        Me.btn_Сохранить.Text = "Сохранить"
        Me.btn_Сохранить.UseVisualStyleBackColor = True
        '
        'tablepanel_ButtonsAdd
        '
        Me.tablepanel_ButtonsAdd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tablepanel_ButtonsAdd.ColumnCount = 3
        Me.tablepanel_ButtonsAdd.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tablepanel_ButtonsAdd.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.tablepanel_ButtonsAdd.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 26.0!))
        Me.tablepanel_ButtonsAdd.Controls.Add(Me.btn_УдалитьЛесполь, 2, 0)
        Me.tablepanel_ButtonsAdd.Controls.Add(Me.btn_ДобавитьЛесп_1, 0, 0)
        Me.tablepanel_ButtonsAdd.Controls.Add(Me.btn_ПравкаЛесполь, 1, 0)
        Me.tablepanel_ButtonsAdd.Location = New System.Drawing.Point(3, 3)
        Me.tablepanel_ButtonsAdd.Name = "tablepanel_ButtonsAdd"
        Me.tablepanel_ButtonsAdd.RowCount = 1
        Me.tablepanel_ButtonsAdd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tablepanel_ButtonsAdd.Size = New System.Drawing.Size(354, 44)
        Me.tablepanel_ButtonsAdd.TabIndex = 3
        '
        'btn_УдалитьЛесполь
        '
        Me.btn_УдалитьЛесполь.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_УдалитьЛесполь.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_УдалитьЛесполь.Location = New System.Drawing.Point(264, 2)
        Me.btn_УдалитьЛесполь.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btn_УдалитьЛесполь.Name = "btn_УдалитьЛесполь"
        Me.btn_УдалитьЛесполь.Size = New System.Drawing.Size(87, 40)
        Me.btn_УдалитьЛесполь.TabIndex = 2
        Me.btn_УдалитьЛесполь.Tag = "Delete"
        Me.btn_УдалитьЛесполь.Text = "Удалить"
        Me.btn_УдалитьЛесполь.UseVisualStyleBackColor = True
        '
        'btn_ДобавитьЛесп_1
        '
        Me.btn_ДобавитьЛесп_1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_ДобавитьЛесп_1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_ДобавитьЛесп_1.Location = New System.Drawing.Point(3, 2)
        Me.btn_ДобавитьЛесп_1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btn_ДобавитьЛесп_1.Name = "btn_ДобавитьЛесп_1"
        Me.btn_ДобавитьЛесп_1.Size = New System.Drawing.Size(135, 40)
        Me.btn_ДобавитьЛесп_1.TabIndex = 2
        Me.btn_ДобавитьЛесп_1.Tag = "New"
        Me.btn_ДобавитьЛесп_1.Text = "Добавить лесопользователя"
        Me.btn_ДобавитьЛесп_1.UseVisualStyleBackColor = True
        '
        'btn_ПравкаЛесполь
        '
        Me.btn_ПравкаЛесполь.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_ПравкаЛесполь.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_ПравкаЛесполь.Location = New System.Drawing.Point(144, 2)
        Me.btn_ПравкаЛесполь.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btn_ПравкаЛесполь.Name = "btn_ПравкаЛесполь"
        Me.btn_ПравкаЛесполь.Size = New System.Drawing.Size(114, 40)
        Me.btn_ПравкаЛесполь.TabIndex = 2
        Me.btn_ПравкаЛесполь.Tag = "Edit"
        Me.btn_ПравкаЛесполь.Text = "Редактировать"
        Me.btn_ПравкаЛесполь.UseVisualStyleBackColor = True
        '
        'panel_БлокВвода
        '
        Me.panel_БлокВвода.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panel_БлокВвода.Controls.Add(Me.TableLayoutPanel2)
        Me.panel_БлокВвода.Location = New System.Drawing.Point(3, 103)
        Me.panel_БлокВвода.Name = "panel_БлокВвода"
        Me.panel_БлокВвода.Size = New System.Drawing.Size(354, 327)
        Me.panel_БлокВвода.TabIndex = 3
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lbl_Mode, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtbox_ЮрАдрес, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.txtbox_ФактАдрес, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.txtbox_Лесопользователь, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbox_Лесничество, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label12, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label15, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label16, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label13, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbox_ОПФкраткое, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label14, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtbox_ОПФполное, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label11, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.txtbox_ИНН, 1, 5)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 8
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(354, 327)
        Me.TableLayoutPanel2.TabIndex = 5
        '
        'lbl_Mode
        '
        Me.lbl_Mode.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Mode.AutoSize = True
        Me.lbl_Mode.BackColor = System.Drawing.Color.DarkGray
        Me.TableLayoutPanel2.SetColumnSpan(Me.lbl_Mode, 2)
        Me.lbl_Mode.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbl_Mode.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_Mode.Location = New System.Drawing.Point(0, 0)
        Me.lbl_Mode.Margin = New System.Windows.Forms.Padding(0)
        Me.lbl_Mode.Name = "lbl_Mode"
        Me.lbl_Mode.Size = New System.Drawing.Size(354, 20)
        Me.lbl_Mode.TabIndex = 5
        Me.lbl_Mode.Text = "_"
        Me.lbl_Mode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtbox_ЮрАдрес
        '
        Me.txtbox_ЮрАдрес.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbox_ЮрАдрес.Location = New System.Drawing.Point(123, 233)
        Me.txtbox_ЮрАдрес.Multiline = True
        Me.txtbox_ЮрАдрес.Name = "txtbox_ЮрАдрес"
        Me.txtbox_ЮрАдрес.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtbox_ЮрАдрес.Size = New System.Drawing.Size(228, 42)
        Me.txtbox_ЮрАдрес.TabIndex = 1
        '
        'txtbox_ФактАдрес
        '
        Me.txtbox_ФактАдрес.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtbox_ФактАдрес.Location = New System.Drawing.Point(123, 281)
        Me.txtbox_ФактАдрес.Multiline = True
        Me.txtbox_ФактАдрес.Name = "txtbox_ФактАдрес"
        Me.txtbox_ФактАдрес.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtbox_ФактАдрес.Size = New System.Drawing.Size(228, 43)
        Me.txtbox_ФактАдрес.TabIndex = 1
        '
        'txtbox_Лесопользователь
        '
        Me.txtbox_Лесопользователь.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbox_Лесопользователь.Location = New System.Drawing.Point(123, 143)
        Me.txtbox_Лесопользователь.Multiline = True
        Me.txtbox_Лесопользователь.Name = "txtbox_Лесопользователь"
        Me.txtbox_Лесопользователь.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtbox_Лесопользователь.Size = New System.Drawing.Size(228, 54)
        Me.txtbox_Лесопользователь.TabIndex = 1
        '
        'cmbox_Лесничество
        '
        Me.cmbox_Лесничество.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbox_Лесничество.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbox_Лесничество.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbox_Лесничество.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_Лесничество.FormattingEnabled = True
        Me.cmbox_Лесничество.Location = New System.Drawing.Point(123, 23)
        Me.cmbox_Лесничество.Name = "cmbox_Лесничество"
        Me.cmbox_Лесничество.Size = New System.Drawing.Size(228, 22)
        Me.cmbox_Лесничество.TabIndex = 2
        '
        'Label12
        '
        Me.Label12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 23)
        Me.Label12.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(114, 14)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Лесничество"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(3, 281)
        Me.Label15.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(114, 28)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Фактический адрес"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 233)
        Me.Label16.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(114, 28)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Юридический адрес"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 143)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(114, 57)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Наименование организации или Ф.И.О."
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 53)
        Me.Label13.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(114, 14)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "ОПФ краткое"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbox_ОПФкраткое
        '
        Me.cmbox_ОПФкраткое.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbox_ОПФкраткое.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbox_ОПФкраткое.FormattingEnabled = True
        Me.cmbox_ОПФкраткое.Location = New System.Drawing.Point(123, 53)
        Me.cmbox_ОПФкраткое.Name = "cmbox_ОПФкраткое"
        Me.cmbox_ОПФкраткое.Size = New System.Drawing.Size(228, 22)
        Me.cmbox_ОПФкраткое.TabIndex = 2
        '
        'Label14
        '
        Me.Label14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 83)
        Me.Label14.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(114, 14)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "ОПФ полное"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtbox_ОПФполное
        '
        Me.txtbox_ОПФполное.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbox_ОПФполное.Location = New System.Drawing.Point(123, 83)
        Me.txtbox_ОПФполное.Multiline = True
        Me.txtbox_ОПФполное.Name = "txtbox_ОПФполное"
        Me.txtbox_ОПФполное.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtbox_ОПФполное.Size = New System.Drawing.Size(228, 54)
        Me.txtbox_ОПФполное.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 203)
        Me.Label11.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(114, 14)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "ИНН"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtbox_ИНН
        '
        Me.txtbox_ИНН.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbox_ИНН.Location = New System.Drawing.Point(123, 203)
        Me.txtbox_ИНН.Name = "txtbox_ИНН"
        Me.txtbox_ИНН.Size = New System.Drawing.Size(228, 22)
        Me.txtbox_ИНН.TabIndex = 1
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.btn_ЗаменаЛеспль, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.btn_ОтменаЗамены, 1, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 436)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(354, 44)
        Me.TableLayoutPanel5.TabIndex = 6
        '
        'btn_ЗаменаЛеспль
        '
        Me.btn_ЗаменаЛеспль.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.btn_ЗаменаЛеспль.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_ЗаменаЛеспль.Location = New System.Drawing.Point(13, 2)
        Me.btn_ЗаменаЛеспль.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btn_ЗаменаЛеспль.Name = "btn_ЗаменаЛеспль"
        Me.btn_ЗаменаЛеспль.Size = New System.Drawing.Size(150, 40)
        Me.btn_ЗаменаЛеспль.TabIndex = 2
        Me.btn_ЗаменаЛеспль.Tag = "Save"
        Me.btn_ЗаменаЛеспль.Text = "Выполнить замену"
        Me.btn_ЗаменаЛеспль.UseVisualStyleBackColor = True
        '
        'btn_ОтменаЗамены
        '
        Me.btn_ОтменаЗамены.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.btn_ОтменаЗамены.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_ОтменаЗамены.Location = New System.Drawing.Point(190, 2)
        Me.btn_ОтменаЗамены.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btn_ОтменаЗамены.Name = "btn_ОтменаЗамены"
        Me.btn_ОтменаЗамены.Size = New System.Drawing.Size(150, 40)
        Me.btn_ОтменаЗамены.TabIndex = 2
        Me.btn_ОтменаЗамены.Tag = "Save"
        Me.btn_ОтменаЗамены.Text = "Отменить"
        Me.btn_ОтменаЗамены.UseVisualStyleBackColor = True
        '
        'btn_ДобавитьЛесп_2
        '
        Me.btn_ДобавитьЛесп_2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_ДобавитьЛесп_2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_ДобавитьЛесп_2.Location = New System.Drawing.Point(1243, 110)
        Me.btn_ДобавитьЛесп_2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btn_ДобавитьЛесп_2.Name = "btn_ДобавитьЛесп_2"
        Me.btn_ДобавитьЛесп_2.Size = New System.Drawing.Size(7, 46)
        Me.btn_ДобавитьЛесп_2.TabIndex = 2
        Me.btn_ДобавитьЛесп_2.Tag = "New"
        Me.btn_ДобавитьЛесп_2.Text = "Добавить лесопользователя"
        Me.btn_ДобавитьЛесп_2.UseVisualStyleBackColor = True
        Me.btn_ДобавитьЛесп_2.Visible = False
        '
        'frmЛесопользователи
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1253, 726)
        Me.Controls.Add(Me.tbLayout_01_Main)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "frmЛесопользователи"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Введение лесопользователей"
        Me.tbLayout_01_Main.ResumeLayout(False)
        Me.tbLayout_01_Main.PerformLayout()
        Me.tablepanel_Фильтры.ResumeLayout(False)
        Me.tablepanel_Фильтры.PerformLayout()
        Me.tblpanel_dtGrid.ResumeLayout(False)
        Me.tblpanel_dtGrid.PerformLayout()
        CType(Me.dtGrid_Лесополь, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bdNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.bdNavigator.ResumeLayout(False)
        Me.bdNavigator.PerformLayout()
        Me.tablepanel_Contract.ResumeLayout(False)
        Me.tablepanel_КнопкиСохранить.ResumeLayout(False)
        Me.tablepanel_ButtonsAdd.ResumeLayout(False)
        Me.panel_БлокВвода.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbLayout_01_Main As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btn_ДобавитьЛесп_1 As System.Windows.Forms.Button
    Friend WithEvents btn_ПравкаЛесполь As System.Windows.Forms.Button
    Friend WithEvents btn_УдалитьЛесполь As System.Windows.Forms.Button
    Friend WithEvents btn_Close As System.Windows.Forms.Button
    Friend WithEvents tablepanel_Contract As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtbox_Лесопользователь As System.Windows.Forms.TextBox
    Friend WithEvents cmbox_Лесничество As System.Windows.Forms.ComboBox
    Friend WithEvents txtbox_ИНН As System.Windows.Forms.TextBox
    Friend WithEvents bdNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tablepanel_ButtonsAdd As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dtGrid_Лесополь As System.Windows.Forms.DataGridView
    Friend WithEvents tblpanel_dtGrid As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmbox_ОПФкраткое As System.Windows.Forms.ComboBox
    Friend WithEvents txtbox_ЮрАдрес As System.Windows.Forms.TextBox
    Friend WithEvents txtbox_ФактАдрес As System.Windows.Forms.TextBox
    Friend WithEvents btn_Сохранить As System.Windows.Forms.Button
    Friend WithEvents tablepanel_КнопкиСохранить As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_НеСохранять As System.Windows.Forms.Button
    Friend WithEvents btn_ДобавитьЛесп_2 As System.Windows.Forms.Button
    Friend WithEvents lbl_Mode As System.Windows.Forms.Label
    Friend WithEvents tablepanel_Фильтры As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_ПроверитьПовторИНН As System.Windows.Forms.Button
    Friend WithEvents btn_ПроверитьИНН As System.Windows.Forms.Button
    Friend WithEvents txtbox_Фильтр As System.Windows.Forms.TextBox
    Friend WithEvents btn_ЗаменаЛесп As System.Windows.Forms.Button
    Friend WithEvents btn_УдалитьЛеспБезДог As System.Windows.Forms.Button
    Friend WithEvents btn_Печать As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btn_Искать As System.Windows.Forms.Button
    Friend WithEvents cmbox_Фильтр As System.Windows.Forms.ComboBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents panel_БлокВвода As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtbox_ОПФполное As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_ЗаменаЛеспль As System.Windows.Forms.Button
    Friend WithEvents btn_ОтменаЗамены As System.Windows.Forms.Button
End Class
