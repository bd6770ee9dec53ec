Partial Class frmВводПравкаДоговора
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tbLayout_01_Main = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_CaptionForm = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_Лесничество = New System.Windows.Forms.Label()
        Me.cmbox_Лесничество = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtbox_НомерДоговора = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.datepicker_ДатаДоговора = New System.Windows.Forms.DateTimePicker()
        Me.btn_0_СохранитьДанные = New System.Windows.Forms.Button()
        Me.btn_ReportContract = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbox_Лесопользователь = New System.Windows.Forms.ComboBox()
        Me.btn_ИнфоЛесопользователь = New System.Windows.Forms.Button()
        Me.btn_ДобавитьЛесопользователь = New System.Windows.Forms.Button()
        Me.btn_Close = New System.Windows.Forms.Button()
        Me.tabcntrl_Pages = New System.Windows.Forms.TabControl()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.tbllayoutpanel_0_ОбщиеСведения = New System.Windows.Forms.TableLayoutPanel()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tablelayout_01 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtbox_Местоположение = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtbox_КадастрНомер = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtbox_НомерГЛР = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbox_ОснованиеПредоставления = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbox_ВидПользования = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbox_СрокДействия = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtbox_НаименованиеЭТП = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtbox_НомерГосРегистр = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.datepicker_ДатаГосРег = New System.Windows.Forms.DateTimePicker()
        Me.btn_Очист_ДатаГосРег = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtbox_НомерАктаПриема = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.datepicker_ДатаАктПриема = New System.Windows.Forms.DateTimePicker()
        Me.btn_Очист_ДатаАктПриема = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.chbox_ПроектОсвоен = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.datepicker_СрокОсвоен = New System.Windows.Forms.DateTimePicker()
        Me.btn_Очист_datepicker_СрокОсвоен = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmbox_РазработчОсвоен = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.datepicker_ДатаПоложЗакл = New System.Windows.Forms.DateTimePicker()
        Me.btn_Очист_datepicker_ДатаПоложЗакл = New System.Windows.Forms.Button()
        Me.pnl_ДальГа = New System.Windows.Forms.Panel()
        Me.tblPanel_Дальга = New System.Windows.Forms.TableLayoutPanel()
        Me.checkbox_ДальГа = New System.Windows.Forms.CheckBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel_НеЛесные = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBox_НеЛесные = New System.Windows.Forms.CheckBox()
        Me.lbl_нелесные = New System.Windows.Forms.Label()
        Me.checkbox_Возобновлен = New System.Windows.Forms.CheckBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.checkbox_ЗаключенНовСрок = New System.Windows.Forms.CheckBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.btn_Контроль = New System.Windows.Forms.Button()
        Me.btn_Контроль_Все = New System.Windows.Forms.Button()
        Me.tblPanel_Old = New System.Windows.Forms.TableLayoutPanel()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtbox_НомерДоговораСтар = New System.Windows.Forms.TextBox()
        Me.btn_AddOldContract = New System.Windows.Forms.Button()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.datepicker_ДатаДоговораСтар = New System.Windows.Forms.DateTimePicker()
        Me.btn_Очист_ДатаДоговораСтар = New System.Windows.Forms.Button()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.cmbox_ОснованиеПредСтар = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel_1_ВидИспользования = New System.Windows.Forms.TableLayoutPanel()
        Me.chbox_01000 = New System.Windows.Forms.CheckBox()
        Me.lbl_01000 = New System.Windows.Forms.Label()
        Me.chbox_02000 = New System.Windows.Forms.CheckBox()
        Me.lbl_02000 = New System.Windows.Forms.Label()
        Me.chbox_03000 = New System.Windows.Forms.CheckBox()
        Me.lbl_03000 = New System.Windows.Forms.Label()
        Me.chbox_04000 = New System.Windows.Forms.CheckBox()
        Me.lbl_04000 = New System.Windows.Forms.Label()
        Me.chbox_05000 = New System.Windows.Forms.CheckBox()
        Me.lbl_05000 = New System.Windows.Forms.Label()
        Me.chbox_06000 = New System.Windows.Forms.CheckBox()
        Me.lbl_06000 = New System.Windows.Forms.Label()
        Me.chbox_20000 = New System.Windows.Forms.CheckBox()
        Me.lbl_20000 = New System.Windows.Forms.Label()
        Me.chbox_07000 = New System.Windows.Forms.CheckBox()
        Me.lbl_07000 = New System.Windows.Forms.Label()
        Me.chbox_08000 = New System.Windows.Forms.CheckBox()
        Me.lbl_08000 = New System.Windows.Forms.Label()
        Me.chbox_09000 = New System.Windows.Forms.CheckBox()
        Me.lbl_09000 = New System.Windows.Forms.Label()
        Me.chbox_10000 = New System.Windows.Forms.CheckBox()
        Me.lbl_10000 = New System.Windows.Forms.Label()
        Me.chbox_11000 = New System.Windows.Forms.CheckBox()
        Me.lbl_11000 = New System.Windows.Forms.Label()
        Me.chbox_12000 = New System.Windows.Forms.CheckBox()
        Me.lbl_12000 = New System.Windows.Forms.Label()
        Me.chbox_13000 = New System.Windows.Forms.CheckBox()
        Me.lbl_13000 = New System.Windows.Forms.Label()
        Me.chbox_14000 = New System.Windows.Forms.CheckBox()
        Me.lbl_14000 = New System.Windows.Forms.Label()
        Me.chbox_15000 = New System.Windows.Forms.CheckBox()
        Me.lbl_15000 = New System.Windows.Forms.Label()
        Me.chbox_16000 = New System.Windows.Forms.CheckBox()
        Me.lbl_16000 = New System.Windows.Forms.Label()
        Me.chbox_17000 = New System.Windows.Forms.CheckBox()
        Me.lbl_17000 = New System.Windows.Forms.Label()
        Me.chbox_18000 = New System.Windows.Forms.CheckBox()
        Me.lbl_18000 = New System.Windows.Forms.Label()
        Me.chbox_19000 = New System.Windows.Forms.CheckBox()
        Me.lbl_19000 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel_линейные = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBox_линейные = New System.Windows.Forms.CheckBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.tbLayout_01 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.tbLayout_02 = New System.Windows.Forms.TableLayoutPanel()
        Me.dtGrid_2 = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_2_ОчиститьДанные = New System.Windows.Forms.Button()
        Me.btn_2_Печать = New System.Windows.Forms.Button()
        Me.btn_2_СохранитьДанные = New System.Windows.Forms.Button()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.dtGrid_3 = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_3_ОчиститьДанные = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.btn_3_СохранитьДанные = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.dtGrid_4 = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_4_ОчиститьДанные = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.btn_4_СохранитьДанные = New System.Windows.Forms.Button()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.dtGrid_5 = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_5_ОчиститьДанные = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.btn_5_СохранитьДанные = New System.Windows.Forms.Button()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.dtGrid_6 = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_6_ОчиститьДанные = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.btn_6_СохранитьДанные = New System.Windows.Forms.Button()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.dtGrid_7 = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_7_ОчиститьДанные = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.btn_7_СохранитьДанные = New System.Windows.Forms.Button()
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel()
        Me.dtGrid_8 = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel20 = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_8_ОчиститьДанные = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.btn_8_СохранитьДанные = New System.Windows.Forms.Button()
        Me.tbLayout_01_Main.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tabcntrl_Pages.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.tbllayoutpanel_0_ОбщиеСведения.SuspendLayout()
        Me.tablelayout_01.SuspendLayout()
        Me.pnl_ДальГа.SuspendLayout()
        Me.tblPanel_Дальга.SuspendLayout()
        Me.TableLayoutPanel_НеЛесные.SuspendLayout()
        Me.tblPanel_Old.SuspendLayout()
        Me.TableLayoutPanel_1_ВидИспользования.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel_линейные.SuspendLayout()
        Me.tbLayout_01.SuspendLayout()
        Me.tbLayout_02.SuspendLayout()
        CType(Me.dtGrid_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        CType(Me.dtGrid_3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.dtGrid_4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        CType(Me.dtGrid_5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        CType(Me.dtGrid_6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        CType(Me.dtGrid_7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel17.SuspendLayout()
        Me.TableLayoutPanel18.SuspendLayout()
        Me.TableLayoutPanel19.SuspendLayout()
        CType(Me.dtGrid_8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel20.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbLayout_01_Main
        '
        Me.tbLayout_01_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbLayout_01_Main.ColumnCount = 3
        Me.tbLayout_01_Main.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.tbLayout_01_Main.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbLayout_01_Main.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.tbLayout_01_Main.Controls.Add(Me.lbl_CaptionForm, 0, 0)
        Me.tbLayout_01_Main.Controls.Add(Me.TableLayoutPanel1, 1, 2)
        Me.tbLayout_01_Main.Controls.Add(Me.tabcntrl_Pages, 1, 4)
        Me.tbLayout_01_Main.Location = New System.Drawing.Point(0, 0)
        Me.tbLayout_01_Main.Name = "tbLayout_01_Main"
        Me.tbLayout_01_Main.RowCount = 6
        Me.tbLayout_01_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbLayout_01_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tbLayout_01_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.tbLayout_01_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 2.0!))
        Me.tbLayout_01_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbLayout_01_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.tbLayout_01_Main.Size = New System.Drawing.Size(1090, 830)
        Me.tbLayout_01_Main.TabIndex = 0
        '
        'lbl_CaptionForm
        '
        Me.lbl_CaptionForm.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbLayout_01_Main.SetColumnSpan(Me.lbl_CaptionForm, 3)
        Me.lbl_CaptionForm.BackColor = System.Drawing.Color.Gray
        Me.lbl_CaptionForm.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbl_CaptionForm.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.lbl_CaptionForm.Margin = New System.Windows.Forms.Padding(0)
        Me.lbl_CaptionForm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_CaptionForm.Location = New System.Drawing.Point(0, 0)
        Me.lbl_CaptionForm.Name = "lbl_CaptionForm"
        Me.lbl_CaptionForm.Size = New System.Drawing.Size(1090, 33)
        Me.lbl_CaptionForm.TabIndex = 0
        Me.lbl_CaptionForm.Text = "Договор"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.ColumnCount = 9
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 126.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 112.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 102.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Лесничество, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbox_Лесничество, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtbox_НомерДоговора, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.datepicker_ДатаДоговора, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btn_0_СохранитьДанные, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btn_ReportContract, 7, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbox_Лесопользователь, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btn_ИнфоЛесопользователь, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btn_ДобавитьЛесопользователь, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btn_Close, 8, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(14, 40)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1063, 61)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'lbl_Лесничество
        '
        Me.lbl_Лесничество.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Лесничество.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Лесничество.Location = New System.Drawing.Point(3, 0)
        Me.lbl_Лесничество.Name = "lbl_Лесничество"
        Me.lbl_Лесничество.Size = New System.Drawing.Size(103, 31)
        Me.lbl_Лесничество.TabIndex = 0
        Me.lbl_Лесничество.Text = "Лесничество"
        '
        'cmbox_Лесничество
        '
        Me.cmbox_Лесничество.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbox_Лесничество.FormattingEnabled = True
        Me.cmbox_Лесничество.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_Лесничество.Location = New System.Drawing.Point(111, 6)
        Me.cmbox_Лесничество.Name = "cmbox_Лесничество"
        Me.cmbox_Лесничество.Size = New System.Drawing.Size(245, 19)
        Me.cmbox_Лесничество.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Location = New System.Drawing.Point(361, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 31)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Номер договора"
        '
        'txtbox_НомерДоговора
        '
        Me.txtbox_НомерДоговора.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbox_НомерДоговора.Location = New System.Drawing.Point(457, 6)
        Me.txtbox_НомерДоговора.Name = "txtbox_НомерДоговора"
        Me.txtbox_НомерДоговора.Size = New System.Drawing.Size(201, 19)
        Me.txtbox_НомерДоговора.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Location = New System.Drawing.Point(662, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 31)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Дата договора"
        '
        'datepicker_ДатаДоговора
        '
        Me.datepicker_ДатаДоговора.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.datepicker_ДатаДоговора.CustomFormat = "dd.MM.yyyy"
        Me.datepicker_ДатаДоговора.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.datepicker_ДатаДоговора.Location = New System.Drawing.Point(750, 6)
        Me.datepicker_ДатаДоговора.Name = "datepicker_ДатаДоговора"
        Me.datepicker_ДатаДоговора.Size = New System.Drawing.Size(89, 19)
        Me.datepicker_ДатаДоговора.TabIndex = 5
        '
        'btn_0_СохранитьДанные
        '
        Me.btn_0_СохранитьДанные.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_0_СохранитьДанные.UseVisualStyleBackColor = True
        Me.btn_0_СохранитьДанные.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_0_СохранитьДанные.Location = New System.Drawing.Point(851, 3)
        Me.btn_0_СохранитьДанные.Name = "btn_0_СохранитьДанные"
        Me.btn_0_СохранитьДанные.Size = New System.Drawing.Size(115, 25)
        Me.btn_0_СохранитьДанные.TabIndex = 6
        Me.btn_0_СохранитьДанные.Text = "Сохранить"
        '
        'btn_ReportContract
        '
        Me.btn_ReportContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_ReportContract.UseVisualStyleBackColor = True
        Me.btn_ReportContract.Location = New System.Drawing.Point(851, 33)
        Me.btn_ReportContract.Name = "btn_ReportContract"
        Me.btn_ReportContract.Size = New System.Drawing.Size(115, 25)
        Me.btn_ReportContract.TabIndex = 7
        Me.btn_ReportContract.Text = "Отчёт по договору"
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Location = New System.Drawing.Point(3, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(103, 31)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Лесопользователь"
        '
        'cmbox_Лесопользователь
        '
        Me.cmbox_Лесопользователь.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbox_Лесопользователь, 3)
        Me.cmbox_Лесопользователь.FormattingEnabled = True
        Me.cmbox_Лесопользователь.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_Лесопользователь.Location = New System.Drawing.Point(111, 36)
        Me.cmbox_Лесопользователь.Name = "cmbox_Лесопользователь"
        Me.cmbox_Лесопользователь.Size = New System.Drawing.Size(547, 19)
        Me.cmbox_Лесопользователь.TabIndex = 9
        '
        'btn_ИнфоЛесопользователь
        '
        Me.btn_ИнфоЛесопользователь.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_ИнфоЛесопользователь.UseVisualStyleBackColor = True
        Me.btn_ИнфоЛесопользователь.Location = New System.Drawing.Point(662, 33)
        Me.btn_ИнфоЛесопользователь.Name = "btn_ИнфоЛесопользователь"
        Me.btn_ИнфоЛесопользователь.Size = New System.Drawing.Size(82, 25)
        Me.btn_ИнфоЛесопользователь.TabIndex = 10
        Me.btn_ИнфоЛесопользователь.Text = "Сведения"
        '
        'btn_ДобавитьЛесопользователь
        '
        Me.btn_ДобавитьЛесопользователь.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_ДобавитьЛесопользователь.UseVisualStyleBackColor = True
        Me.btn_ДобавитьЛесопользователь.Location = New System.Drawing.Point(750, 33)
        Me.btn_ДобавитьЛесопользователь.Name = "btn_ДобавитьЛесопользователь"
        Me.btn_ДобавитьЛесопользователь.Size = New System.Drawing.Size(89, 25)
        Me.btn_ДобавитьЛесопользователь.TabIndex = 11
        Me.btn_ДобавитьЛесопользователь.Text = "Добавить"
        '
        'btn_Close
        '
        Me.btn_Close.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Close.UseVisualStyleBackColor = True
        Me.btn_Close.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_Close.Location = New System.Drawing.Point(971, 33)
        Me.btn_Close.Name = "btn_Close"
        Me.btn_Close.Size = New System.Drawing.Size(89, 25)
        Me.btn_Close.TabIndex = 12
        Me.btn_Close.Text = "Выход"
        '
        'tabcntrl_Pages
        '
        Me.tabcntrl_Pages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabcntrl_Pages.Controls.Add(Me.TabPage7)
        Me.tabcntrl_Pages.Controls.Add(Me.TabPage8)
        Me.tabcntrl_Pages.Controls.Add(Me.TabPage6)
        Me.tabcntrl_Pages.Controls.Add(Me.TabPage3)
        Me.tabcntrl_Pages.Controls.Add(Me.TabPage1)
        Me.tabcntrl_Pages.Controls.Add(Me.TabPage2)
        Me.tabcntrl_Pages.Controls.Add(Me.TabPage4)
        Me.tabcntrl_Pages.Controls.Add(Me.TabPage5)
        Me.tabcntrl_Pages.SelectedIndex = 0
        Me.tabcntrl_Pages.Location = New System.Drawing.Point(14, 109)
        Me.tabcntrl_Pages.Name = "tabcntrl_Pages"
        Me.tabcntrl_Pages.Size = New System.Drawing.Size(1063, 713)
        Me.tabcntrl_Pages.TabIndex = 2
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.tbllayoutpanel_0_ОбщиеСведения)
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.UseVisualStyleBackColor = True
        Me.TabPage7.Location = New System.Drawing.Point(3, 19)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(1057, 690)
        Me.TabPage7.TabIndex = 0
        Me.TabPage7.Text = "1. Общие сведения"
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.tbLayout_01)
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.UseVisualStyleBackColor = True
        Me.TabPage8.Location = New System.Drawing.Point(3, 19)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(1057, 690)
        Me.TabPage8.TabIndex = 1
        Me.TabPage8.Text = "2. Характеристика"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.TableLayoutPanel7)
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.UseVisualStyleBackColor = True
        Me.TabPage6.Location = New System.Drawing.Point(3, 19)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(1057, 690)
        Me.TabPage6.TabIndex = 2
        Me.TabPage6.Text = "3. Заготовка древесины"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.UseVisualStyleBackColor = True
        Me.TabPage3.Location = New System.Drawing.Point(3, 19)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1057, 690)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "4. Иные виды использования"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel6)
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.UseVisualStyleBackColor = True
        Me.TabPage1.Location = New System.Drawing.Point(3, 19)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(1057, 690)
        Me.TabPage1.TabIndex = 4
        Me.TabPage1.Text = "5. Арендная плата"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel12)
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.UseVisualStyleBackColor = True
        Me.TabPage2.Location = New System.Drawing.Point(3, 19)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(1057, 690)
        Me.TabPage2.TabIndex = 5
        Me.TabPage2.Text = "6. Мероприятия"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TableLayoutPanel15)
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.UseVisualStyleBackColor = True
        Me.TabPage4.Location = New System.Drawing.Point(3, 19)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(1057, 690)
        Me.TabPage4.TabIndex = 6
        Me.TabPage4.Text = "7. Нарушения"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel18)
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.UseVisualStyleBackColor = True
        Me.TabPage5.Location = New System.Drawing.Point(3, 19)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(1057, 690)
        Me.TabPage5.TabIndex = 7
        Me.TabPage5.Text = "8. Прекращение"
        '
        'tbllayoutpanel_0_ОбщиеСведения
        '
        Me.tbllayoutpanel_0_ОбщиеСведения.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbllayoutpanel_0_ОбщиеСведения.ColumnCount = 4
        Me.tbllayoutpanel_0_ОбщиеСведения.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tbllayoutpanel_0_ОбщиеСведения.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tbllayoutpanel_0_ОбщиеСведения.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tbllayoutpanel_0_ОбщиеСведения.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tbllayoutpanel_0_ОбщиеСведения.Controls.Add(Me.Label31, 0, 0)
        Me.tbllayoutpanel_0_ОбщиеСведения.Controls.Add(Me.Label4, 3, 0)
        Me.tbllayoutpanel_0_ОбщиеСведения.Controls.Add(Me.tablelayout_01, 0, 1)
        Me.tbllayoutpanel_0_ОбщиеСведения.Controls.Add(Me.pnl_ДальГа, 0, 2)
        Me.tbllayoutpanel_0_ОбщиеСведения.Controls.Add(Me.TableLayoutPanel_НеЛесные, 0, 3)
        Me.tbllayoutpanel_0_ОбщиеСведения.Controls.Add(Me.checkbox_Возобновлен, 0, 4)
        Me.tbllayoutpanel_0_ОбщиеСведения.Controls.Add(Me.Label49, 1, 4)
        Me.tbllayoutpanel_0_ОбщиеСведения.Controls.Add(Me.checkbox_ЗаключенНовСрок, 0, 5)
        Me.tbllayoutpanel_0_ОбщиеСведения.Controls.Add(Me.Label50, 1, 5)
        Me.tbllayoutpanel_0_ОбщиеСведения.Controls.Add(Me.btn_Контроль, 1, 6)
        Me.tbllayoutpanel_0_ОбщиеСведения.Controls.Add(Me.btn_Контроль_Все, 3, 6)
        Me.tbllayoutpanel_0_ОбщиеСведения.Controls.Add(Me.tblPanel_Old, 3, 3)
        Me.tbllayoutpanel_0_ОбщиеСведения.Controls.Add(Me.TableLayoutPanel_1_ВидИспользования, 3, 1)
        Me.tbllayoutpanel_0_ОбщиеСведения.Controls.Add(Me.Panel1, 3, 2)
        Me.tbllayoutpanel_0_ОбщиеСведения.Location = New System.Drawing.Point(3, 3)
        Me.tbllayoutpanel_0_ОбщиеСведения.Name = "tbllayoutpanel_0_ОбщиеСведения"
        Me.tbllayoutpanel_0_ОбщиеСведения.RowCount = 8
        Me.tbllayoutpanel_0_ОбщиеСведения.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tbllayoutpanel_0_ОбщиеСведения.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 476.0!))
        Me.tbllayoutpanel_0_ОбщиеСведения.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tbllayoutpanel_0_ОбщиеСведения.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tbllayoutpanel_0_ОбщиеСведения.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tbllayoutpanel_0_ОбщиеСведения.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tbllayoutpanel_0_ОбщиеСведения.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tbllayoutpanel_0_ОбщиеСведения.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbllayoutpanel_0_ОбщиеСведения.Size = New System.Drawing.Size(1051, 684)
        Me.tbllayoutpanel_0_ОбщиеСведения.TabIndex = 0
        '
        'Label31
        '
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbllayoutpanel_0_ОбщиеСведения.SetColumnSpan(Me.Label31, 2)
        Me.Label31.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label31.Location = New System.Drawing.Point(3, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(527, 22)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "Сведения о договоре"
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Location = New System.Drawing.Point(543, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(506, 22)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Виды использования лесов"
        '
        'tablelayout_01
        '
        Me.tablelayout_01.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tablelayout_01.ColumnCount = 4
        Me.tablelayout_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 185.0!))
        Me.tablelayout_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.tablelayout_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tablelayout_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tablelayout_01.Controls.Add(Me.Label5, 0, 0)
        Me.tablelayout_01.Controls.Add(Me.txtbox_Местоположение, 1, 0)
        Me.tablelayout_01.Controls.Add(Me.Label6, 0, 1)
        Me.tablelayout_01.Controls.Add(Me.txtbox_КадастрНомер, 1, 1)
        Me.tablelayout_01.Controls.Add(Me.Label8, 0, 2)
        Me.tablelayout_01.Controls.Add(Me.txtbox_НомерГЛР, 1, 2)
        Me.tablelayout_01.Controls.Add(Me.Label9, 0, 3)
        Me.tablelayout_01.Controls.Add(Me.cmbox_ОснованиеПредоставления, 1, 3)
        Me.tablelayout_01.Controls.Add(Me.Label10, 0, 4)
        Me.tablelayout_01.Controls.Add(Me.cmbox_ВидПользования, 1, 4)
        Me.tablelayout_01.Controls.Add(Me.Label11, 0, 5)
        Me.tablelayout_01.Controls.Add(Me.cmbox_СрокДействия, 1, 5)
        Me.tablelayout_01.Controls.Add(Me.Label30, 0, 6)
        Me.tablelayout_01.Controls.Add(Me.txtbox_НаименованиеЭТП, 1, 6)
        Me.tablelayout_01.Controls.Add(Me.Label12, 0, 7)
        Me.tablelayout_01.Controls.Add(Me.Label13, 0, 8)
        Me.tablelayout_01.Controls.Add(Me.txtbox_НомерГосРегистр, 1, 8)
        Me.tablelayout_01.Controls.Add(Me.Label7, 0, 9)
        Me.tablelayout_01.Controls.Add(Me.datepicker_ДатаГосРег, 1, 9)
        Me.tablelayout_01.Controls.Add(Me.btn_Очист_ДатаГосРег, 2, 9)
        Me.tablelayout_01.Controls.Add(Me.Label14, 0, 10)
        Me.tablelayout_01.Controls.Add(Me.Label15, 0, 11)
        Me.tablelayout_01.Controls.Add(Me.txtbox_НомерАктаПриема, 1, 11)
        Me.tablelayout_01.Controls.Add(Me.Label16, 0, 12)
        Me.tablelayout_01.Controls.Add(Me.datepicker_ДатаАктПриема, 1, 12)
        Me.tablelayout_01.Controls.Add(Me.btn_Очист_ДатаАктПриема, 2, 12)
        Me.tablelayout_01.Controls.Add(Me.Label17, 0, 13)
        Me.tablelayout_01.Controls.Add(Me.Label18, 0, 14)
        Me.tablelayout_01.Controls.Add(Me.chbox_ПроектОсвоен, 1, 14)
        Me.tablelayout_01.Controls.Add(Me.Label19, 0, 15)
        Me.tablelayout_01.Controls.Add(Me.datepicker_СрокОсвоен, 1, 15)
        Me.tablelayout_01.Controls.Add(Me.btn_Очист_datepicker_СрокОсвоен, 2, 15)
        Me.tablelayout_01.Controls.Add(Me.Label20, 0, 16)
        Me.tablelayout_01.Controls.Add(Me.cmbox_РазработчОсвоен, 1, 16)
        Me.tablelayout_01.Controls.Add(Me.Label21, 0, 17)
        Me.tablelayout_01.Controls.Add(Me.datepicker_ДатаПоложЗакл, 1, 17)
        Me.tablelayout_01.Controls.Add(Me.btn_Очист_datepicker_ДатаПоложЗакл, 2, 17)
        Me.tbllayoutpanel_0_ОбщиеСведения.SetColumnSpan(Me.tablelayout_01, 2)
        Me.tablelayout_01.Location = New System.Drawing.Point(3, 25)
        Me.tablelayout_01.Name = "tablelayout_01"
        Me.tablelayout_01.RowCount = 18
        Me.tablelayout_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tablelayout_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tablelayout_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tablelayout_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tablelayout_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tablelayout_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tablelayout_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tablelayout_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tablelayout_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tablelayout_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tablelayout_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tablelayout_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tablelayout_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tablelayout_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tablelayout_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tablelayout_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tablelayout_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tablelayout_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tablelayout_01.Size = New System.Drawing.Size(527, 436)
        Me.tablelayout_01.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5.Location = New System.Drawing.Point(3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(153, 24)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Местоположение участка"
        '
        'txtbox_Местоположение
        '
        Me.txtbox_Местоположение.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tablelayout_01.SetColumnSpan(Me.txtbox_Местоположение, 3)
        Me.txtbox_Местоположение.Location = New System.Drawing.Point(161, 3)
        Me.txtbox_Местоположение.Name = "txtbox_Местоположение"
        Me.txtbox_Местоположение.Size = New System.Drawing.Size(363, 19)
        Me.txtbox_Местоположение.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label6.Location = New System.Drawing.Point(3, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(153, 24)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Кадастровый номер"
        '
        'txtbox_КадастрНомер
        '
        Me.txtbox_КадастрНомер.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tablelayout_01.SetColumnSpan(Me.txtbox_КадастрНомер, 3)
        Me.txtbox_КадастрНомер.Location = New System.Drawing.Point(161, 27)
        Me.txtbox_КадастрНомер.Name = "txtbox_КадастрНомер"
        Me.txtbox_КадастрНомер.Size = New System.Drawing.Size(363, 19)
        Me.txtbox_КадастрНомер.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.Location = New System.Drawing.Point(3, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(153, 24)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Номер учётной записи в ГЛР"
        '
        'txtbox_НомерГЛР
        '
        Me.txtbox_НомерГЛР.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tablelayout_01.SetColumnSpan(Me.txtbox_НомерГЛР, 3)
        Me.txtbox_НомерГЛР.Location = New System.Drawing.Point(161, 51)
        Me.txtbox_НомерГЛР.Name = "txtbox_НомерГЛР"
        Me.txtbox_НомерГЛР.Size = New System.Drawing.Size(363, 19)
        Me.txtbox_НомерГЛР.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label9.Location = New System.Drawing.Point(3, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(153, 24)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Основание предоставления"
        '
        'cmbox_ОснованиеПредоставления
        '
        Me.cmbox_ОснованиеПредоставления.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tablelayout_01.SetColumnSpan(Me.cmbox_ОснованиеПредоставления, 3)
        Me.cmbox_ОснованиеПредоставления.FormattingEnabled = True
        Me.cmbox_ОснованиеПредоставления.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_ОснованиеПредоставления.Location = New System.Drawing.Point(161, 75)
        Me.cmbox_ОснованиеПредоставления.Name = "cmbox_ОснованиеПредоставления"
        Me.cmbox_ОснованиеПредоставления.Size = New System.Drawing.Size(363, 19)
        Me.cmbox_ОснованиеПредоставления.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label10.Location = New System.Drawing.Point(3, 97)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(153, 24)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Вид права пользования"
        '
        'cmbox_ВидПользования
        '
        Me.cmbox_ВидПользования.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tablelayout_01.SetColumnSpan(Me.cmbox_ВидПользования, 3)
        Me.cmbox_ВидПользования.FormattingEnabled = True
        Me.cmbox_ВидПользования.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_ВидПользования.DisplayMember = "ВидПраваПользования"
        Me.cmbox_ВидПользования.ValueMember = "КодВидПраваПользования"
        Me.cmbox_ВидПользования.Location = New System.Drawing.Point(161, 99)
        Me.cmbox_ВидПользования.Name = "cmbox_ВидПользования"
        Me.cmbox_ВидПользования.Size = New System.Drawing.Size(363, 19)
        Me.cmbox_ВидПользования.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label11.Location = New System.Drawing.Point(3, 121)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(153, 24)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Срок действия договора"
        '
        'cmbox_СрокДействия
        '
        Me.cmbox_СрокДействия.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tablelayout_01.SetColumnSpan(Me.cmbox_СрокДействия, 3)
        Me.cmbox_СрокДействия.FormattingEnabled = True
        Me.cmbox_СрокДействия.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_СрокДействия.Location = New System.Drawing.Point(161, 123)
        Me.cmbox_СрокДействия.Name = "cmbox_СрокДействия"
        Me.cmbox_СрокДействия.Size = New System.Drawing.Size(363, 19)
        Me.cmbox_СрокДействия.TabIndex = 11
        '
        'Label30
        '
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label30.Location = New System.Drawing.Point(3, 145)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(153, 24)
        Me.Label30.TabIndex = 12
        Me.Label30.Text = "Наименование ЭТП"
        '
        'txtbox_НаименованиеЭТП
        '
        Me.txtbox_НаименованиеЭТП.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tablelayout_01.SetColumnSpan(Me.txtbox_НаименованиеЭТП, 3)
        Me.txtbox_НаименованиеЭТП.Location = New System.Drawing.Point(161, 148)
        Me.txtbox_НаименованиеЭТП.Name = "txtbox_НаименованиеЭТП"
        Me.txtbox_НаименованиеЭТП.Size = New System.Drawing.Size(363, 19)
        Me.txtbox_НаименованиеЭТП.TabIndex = 13
        '
        'Label12
        '
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tablelayout_01.SetColumnSpan(Me.Label12, 4)
        Me.Label12.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label12.Location = New System.Drawing.Point(3, 169)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(522, 24)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "Государственная регистрация"
        '
        'Label13
        '
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label13.Location = New System.Drawing.Point(3, 193)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(153, 24)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "Номер гос. регистрации"
        '
        'txtbox_НомерГосРегистр
        '
        Me.txtbox_НомерГосРегистр.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tablelayout_01.SetColumnSpan(Me.txtbox_НомерГосРегистр, 3)
        Me.txtbox_НомерГосРегистр.Location = New System.Drawing.Point(161, 196)
        Me.txtbox_НомерГосРегистр.Name = "txtbox_НомерГосРегистр"
        Me.txtbox_НомерГосРегистр.Size = New System.Drawing.Size(363, 19)
        Me.txtbox_НомерГосРегистр.TabIndex = 16
        '
        'Label7
        '
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label7.Location = New System.Drawing.Point(3, 217)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(153, 24)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Дата гос. регистрации"
        '
        'datepicker_ДатаГосРег
        '
        Me.datepicker_ДатаГосРег.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.datepicker_ДатаГосРег.CustomFormat = "dd.MM.yyyy"
        Me.datepicker_ДатаГосРег.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.datepicker_ДатаГосРег.ShowCheckBox = True
        Me.datepicker_ДатаГосРег.Checked = False
        Me.datepicker_ДатаГосРег.Location = New System.Drawing.Point(161, 220)
        Me.datepicker_ДатаГосРег.Name = "datepicker_ДатаГосРег"
        Me.datepicker_ДатаГосРег.Size = New System.Drawing.Size(106, 19)
        Me.datepicker_ДатаГосРег.TabIndex = 18
        '
        'btn_Очист_ДатаГосРег
        '
        Me.btn_Очист_ДатаГосРег.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Очист_ДатаГосРег.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btn_Очист_ДатаГосРег.UseVisualStyleBackColor = True
        Me.btn_Очист_ДатаГосРег.Location = New System.Drawing.Point(272, 218)
        Me.btn_Очист_ДатаГосРег.Name = "btn_Очист_ДатаГосРег"
        Me.btn_Очист_ДатаГосРег.Size = New System.Drawing.Size(63, 22)
        Me.btn_Очист_ДатаГосРег.TabIndex = 19
        Me.btn_Очист_ДатаГосРег.Text = "Очистить"
        '
        'Label14
        '
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tablelayout_01.SetColumnSpan(Me.Label14, 4)
        Me.Label14.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label14.Location = New System.Drawing.Point(3, 241)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(522, 24)
        Me.Label14.TabIndex = 20
        Me.Label14.Text = "Акт приёма-передачи лесного участка"
        '
        'Label15
        '
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label15.Location = New System.Drawing.Point(3, 266)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(153, 24)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "Номер акта"
        '
        'txtbox_НомерАктаПриема
        '
        Me.txtbox_НомерАктаПриема.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tablelayout_01.SetColumnSpan(Me.txtbox_НомерАктаПриема, 3)
        Me.txtbox_НомерАктаПриема.Location = New System.Drawing.Point(161, 268)
        Me.txtbox_НомерАктаПриема.Name = "txtbox_НомерАктаПриема"
        Me.txtbox_НомерАктаПриема.Size = New System.Drawing.Size(363, 19)
        Me.txtbox_НомерАктаПриема.TabIndex = 22
        '
        'Label16
        '
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label16.Location = New System.Drawing.Point(3, 290)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(153, 24)
        Me.Label16.TabIndex = 23
        Me.Label16.Text = "Дата акта"
        '
        'datepicker_ДатаАктПриема
        '
        Me.datepicker_ДатаАктПриема.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.datepicker_ДатаАктПриема.CustomFormat = "dd.MM.yyyy"
        Me.datepicker_ДатаАктПриема.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.datepicker_ДатаАктПриема.ShowCheckBox = True
        Me.datepicker_ДатаАктПриема.Checked = False
        Me.datepicker_ДатаАктПриема.Location = New System.Drawing.Point(161, 292)
        Me.datepicker_ДатаАктПриема.Name = "datepicker_ДатаАктПриема"
        Me.datepicker_ДатаАктПриема.Size = New System.Drawing.Size(106, 19)
        Me.datepicker_ДатаАктПриема.TabIndex = 24
        '
        'btn_Очист_ДатаАктПриема
        '
        Me.btn_Очист_ДатаАктПриема.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Очист_ДатаАктПриема.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btn_Очист_ДатаАктПриема.UseVisualStyleBackColor = True
        Me.btn_Очист_ДатаАктПриема.Location = New System.Drawing.Point(272, 291)
        Me.btn_Очист_ДатаАктПриема.Name = "btn_Очист_ДатаАктПриема"
        Me.btn_Очист_ДатаАктПриема.Size = New System.Drawing.Size(63, 22)
        Me.btn_Очист_ДатаАктПриема.TabIndex = 25
        Me.btn_Очист_ДатаАктПриема.Text = "Очистить"
        '
        'Label17
        '
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tablelayout_01.SetColumnSpan(Me.Label17, 4)
        Me.Label17.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label17.Location = New System.Drawing.Point(3, 314)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(522, 24)
        Me.Label17.TabIndex = 26
        Me.Label17.Text = "Проект освоения лесов"
        '
        'Label18
        '
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label18.Location = New System.Drawing.Point(3, 338)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(153, 24)
        Me.Label18.TabIndex = 27
        Me.Label18.Text = "Наличие проекта освоения"
        '
        'chbox_ПроектОсвоен
        '
        Me.chbox_ПроектОсвоен.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbox_ПроектОсвоен.AutoSize = True
        Me.chbox_ПроектОсвоен.UseVisualStyleBackColor = True
        Me.chbox_ПроектОсвоен.Location = New System.Drawing.Point(161, 344)
        Me.chbox_ПроектОсвоен.Name = "chbox_ПроектОсвоен"
        Me.chbox_ПроектОсвоен.Size = New System.Drawing.Size(13, 13)
        Me.chbox_ПроектОсвоен.TabIndex = 28
        Me.chbox_ПроектОсвоен.Text = ""
        '
        'Label19
        '
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label19.Location = New System.Drawing.Point(3, 362)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(153, 24)
        Me.Label19.TabIndex = 29
        Me.Label19.Text = "Срок действия проекта"
        '
        'datepicker_СрокОсвоен
        '
        Me.datepicker_СрокОсвоен.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.datepicker_СрокОсвоен.CustomFormat = "dd.MM.yyyy"
        Me.datepicker_СрокОсвоен.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.datepicker_СрокОсвоен.ShowCheckBox = True
        Me.datepicker_СрокОсвоен.Checked = False
        Me.datepicker_СрокОсвоен.Location = New System.Drawing.Point(161, 365)
        Me.datepicker_СрокОсвоен.Name = "datepicker_СрокОсвоен"
        Me.datepicker_СрокОсвоен.Size = New System.Drawing.Size(106, 19)
        Me.datepicker_СрокОсвоен.TabIndex = 30
        '
        'btn_Очист_datepicker_СрокОсвоен
        '
        Me.btn_Очист_datepicker_СрокОсвоен.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Очист_datepicker_СрокОсвоен.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btn_Очист_datepicker_СрокОсвоен.UseVisualStyleBackColor = True
        Me.btn_Очист_datepicker_СрокОсвоен.Location = New System.Drawing.Point(272, 363)
        Me.btn_Очист_datepicker_СрокОсвоен.Name = "btn_Очист_datepicker_СрокОсвоен"
        Me.btn_Очист_datepicker_СрокОсвоен.Size = New System.Drawing.Size(63, 22)
        Me.btn_Очист_datepicker_СрокОсвоен.TabIndex = 31
        Me.btn_Очист_datepicker_СрокОсвоен.Text = "Очистить"
        '
        'Label20
        '
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label20.Location = New System.Drawing.Point(3, 386)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(153, 24)
        Me.Label20.TabIndex = 32
        Me.Label20.Text = "Разработчик проекта"
        '
        'cmbox_РазработчОсвоен
        '
        Me.cmbox_РазработчОсвоен.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tablelayout_01.SetColumnSpan(Me.cmbox_РазработчОсвоен, 3)
        Me.cmbox_РазработчОсвоен.FormattingEnabled = True
        Me.cmbox_РазработчОсвоен.Location = New System.Drawing.Point(161, 389)
        Me.cmbox_РазработчОсвоен.Name = "cmbox_РазработчОсвоен"
        Me.cmbox_РазработчОсвоен.Size = New System.Drawing.Size(363, 19)
        Me.cmbox_РазработчОсвоен.TabIndex = 33
        '
        'Label21
        '
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label21.Location = New System.Drawing.Point(3, 410)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(153, 26)
        Me.Label21.TabIndex = 34
        Me.Label21.Text = "Дата положит. заключения"
        '
        'datepicker_ДатаПоложЗакл
        '
        Me.datepicker_ДатаПоложЗакл.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.datepicker_ДатаПоложЗакл.CustomFormat = "dd.MM.yyyy"
        Me.datepicker_ДатаПоложЗакл.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.datepicker_ДатаПоложЗакл.ShowCheckBox = True
        Me.datepicker_ДатаПоложЗакл.Checked = False
        Me.datepicker_ДатаПоложЗакл.Location = New System.Drawing.Point(161, 414)
        Me.datepicker_ДатаПоложЗакл.Name = "datepicker_ДатаПоложЗакл"
        Me.datepicker_ДатаПоложЗакл.Size = New System.Drawing.Size(106, 19)
        Me.datepicker_ДатаПоложЗакл.TabIndex = 35
        '
        'btn_Очист_datepicker_ДатаПоложЗакл
        '
        Me.btn_Очист_datepicker_ДатаПоложЗакл.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Очист_datepicker_ДатаПоложЗакл.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btn_Очист_datepicker_ДатаПоложЗакл.UseVisualStyleBackColor = True
        Me.btn_Очист_datepicker_ДатаПоложЗакл.Location = New System.Drawing.Point(272, 411)
        Me.btn_Очист_datepicker_ДатаПоложЗакл.Name = "btn_Очист_datepicker_ДатаПоложЗакл"
        Me.btn_Очист_datepicker_ДатаПоложЗакл.Size = New System.Drawing.Size(63, 24)
        Me.btn_Очист_datepicker_ДатаПоложЗакл.TabIndex = 36
        Me.btn_Очист_datepicker_ДатаПоложЗакл.Text = "Очистить"
        '
        'pnl_ДальГа
        '
        Me.pnl_ДальГа.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ДальГа.Controls.Add(Me.tblPanel_Дальга)
        Me.tbllayoutpanel_0_ОбщиеСведения.SetColumnSpan(Me.pnl_ДальГа, 2)
        Me.pnl_ДальГа.Margin = New System.Windows.Forms.Padding(0)
        Me.pnl_ДальГа.Location = New System.Drawing.Point(0, 464)
        Me.pnl_ДальГа.Name = "pnl_ДальГа"
        Me.pnl_ДальГа.Size = New System.Drawing.Size(532, 24)
        Me.pnl_ДальГа.TabIndex = 3
        '
        'tblPanel_Дальга
        '
        Me.tblPanel_Дальга.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblPanel_Дальга.ColumnCount = 2
        Me.tblPanel_Дальга.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tblPanel_Дальга.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblPanel_Дальга.Controls.Add(Me.checkbox_ДальГа, 0, 0)
        Me.tblPanel_Дальга.Controls.Add(Me.Label48, 1, 0)
        Me.tblPanel_Дальга.Location = New System.Drawing.Point(0, 0)
        Me.tblPanel_Дальга.Name = "tblPanel_Дальга"
        Me.tblPanel_Дальга.RowCount = 1
        Me.tblPanel_Дальга.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblPanel_Дальга.Size = New System.Drawing.Size(532, 24)
        Me.tblPanel_Дальга.TabIndex = 0
        '
        'checkbox_ДальГа
        '
        Me.checkbox_ДальГа.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.checkbox_ДальГа.AutoSize = True
        Me.checkbox_ДальГа.UseVisualStyleBackColor = True
        Me.checkbox_ДальГа.Location = New System.Drawing.Point(3, 6)
        Me.checkbox_ДальГа.Name = "checkbox_ДальГа"
        Me.checkbox_ДальГа.Size = New System.Drawing.Size(13, 13)
        Me.checkbox_ДальГа.TabIndex = 0
        Me.checkbox_ДальГа.Text = ""
        '
        'Label48
        '
        Me.Label48.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label48.Location = New System.Drawing.Point(25, 0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(505, 24)
        Me.Label48.TabIndex = 1
        Me.Label48.Text = "Дальневосточный гектар"
        '
        'TableLayoutPanel_НеЛесные
        '
        Me.TableLayoutPanel_НеЛесные.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_НеЛесные.ColumnCount = 2
        Me.TableLayoutPanel_НеЛесные.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel_НеЛесные.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_НеЛесные.Controls.Add(Me.CheckBox_НеЛесные, 0, 0)
        Me.TableLayoutPanel_НеЛесные.Controls.Add(Me.lbl_нелесные, 1, 0)
        Me.tbllayoutpanel_0_ОбщиеСведения.SetColumnSpan(Me.TableLayoutPanel_НеЛесные, 2)
        Me.TableLayoutPanel_НеЛесные.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel_НеЛесные.Location = New System.Drawing.Point(0, 488)
        Me.TableLayoutPanel_НеЛесные.Name = "TableLayoutPanel_НеЛесные"
        Me.TableLayoutPanel_НеЛесные.RowCount = 1
        Me.TableLayoutPanel_НеЛесные.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_НеЛесные.Size = New System.Drawing.Size(532, 24)
        Me.TableLayoutPanel_НеЛесные.TabIndex = 4
        '
        'CheckBox_НеЛесные
        '
        Me.CheckBox_НеЛесные.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBox_НеЛесные.AutoSize = True
        Me.CheckBox_НеЛесные.UseVisualStyleBackColor = True
        Me.CheckBox_НеЛесные.Location = New System.Drawing.Point(3, 6)
        Me.CheckBox_НеЛесные.Name = "CheckBox_НеЛесные"
        Me.CheckBox_НеЛесные.Size = New System.Drawing.Size(13, 13)
        Me.CheckBox_НеЛесные.TabIndex = 0
        Me.CheckBox_НеЛесные.Text = ""
        '
        'lbl_нелесные
        '
        Me.lbl_нелесные.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_нелесные.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_нелесные.Location = New System.Drawing.Point(25, 0)
        Me.lbl_нелесные.Name = "lbl_нелесные"
        Me.lbl_нелесные.Size = New System.Drawing.Size(505, 24)
        Me.lbl_нелесные.TabIndex = 1
        Me.lbl_нелесные.Text = "Участок переведён в нелесные земли"
        '
        'checkbox_Возобновлен
        '
        Me.checkbox_Возобновлен.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.checkbox_Возобновлен.AutoSize = True
        Me.checkbox_Возобновлен.UseVisualStyleBackColor = True
        Me.checkbox_Возобновлен.Location = New System.Drawing.Point(3, 517)
        Me.checkbox_Возобновлен.Name = "checkbox_Возобновлен"
        Me.checkbox_Возобновлен.Size = New System.Drawing.Size(13, 13)
        Me.checkbox_Возобновлен.TabIndex = 5
        Me.checkbox_Возобновлен.Text = ""
        '
        'Label49
        '
        Me.Label49.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label49.Location = New System.Drawing.Point(25, 512)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(505, 22)
        Me.Label49.TabIndex = 6
        Me.Label49.Text = "Договор возобновлён"
        '
        'checkbox_ЗаключенНовСрок
        '
        Me.checkbox_ЗаключенНовСрок.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.checkbox_ЗаключенНовСрок.AutoSize = True
        Me.checkbox_ЗаключенНовСрок.UseVisualStyleBackColor = True
        Me.checkbox_ЗаключенНовСрок.Location = New System.Drawing.Point(3, 539)
        Me.checkbox_ЗаключенНовСрок.Name = "checkbox_ЗаключенНовСрок"
        Me.checkbox_ЗаключенНовСрок.Size = New System.Drawing.Size(13, 13)
        Me.checkbox_ЗаключенНовСрок.TabIndex = 7
        Me.checkbox_ЗаключенНовСрок.Text = ""
        '
        'Label50
        '
        Me.Label50.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label50.Location = New System.Drawing.Point(25, 535)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(505, 22)
        Me.Label50.TabIndex = 8
        Me.Label50.Text = "Договор заключён на новый срок"
        '
        'btn_Контроль
        '
        Me.btn_Контроль.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Контроль.UseVisualStyleBackColor = True
        Me.btn_Контроль.Location = New System.Drawing.Point(25, 560)
        Me.btn_Контроль.Name = "btn_Контроль"
        Me.btn_Контроль.Size = New System.Drawing.Size(505, 26)
        Me.btn_Контроль.TabIndex = 9
        Me.btn_Контроль.Text = "Контроль договора"
        '
        'btn_Контроль_Все
        '
        Me.btn_Контроль_Все.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Контроль_Все.UseVisualStyleBackColor = True
        Me.btn_Контроль_Все.Location = New System.Drawing.Point(543, 560)
        Me.btn_Контроль_Все.Name = "btn_Контроль_Все"
        Me.btn_Контроль_Все.Size = New System.Drawing.Size(506, 26)
        Me.btn_Контроль_Все.TabIndex = 10
        Me.btn_Контроль_Все.Text = "Контроль всех договоров"
        '
        'tblPanel_Old
        '
        Me.tblPanel_Old.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblPanel_Old.ColumnCount = 4
        Me.tblPanel_Old.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 185.0!))
        Me.tblPanel_Old.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.tblPanel_Old.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tblPanel_Old.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblPanel_Old.Controls.Add(Me.Label51, 0, 0)
        Me.tblPanel_Old.Controls.Add(Me.txtbox_НомерДоговораСтар, 1, 0)
        Me.tblPanel_Old.Controls.Add(Me.btn_AddOldContract, 3, 0)
        Me.tblPanel_Old.Controls.Add(Me.Label52, 0, 1)
        Me.tblPanel_Old.Controls.Add(Me.datepicker_ДатаДоговораСтар, 1, 1)
        Me.tblPanel_Old.Controls.Add(Me.btn_Очист_ДатаДоговораСтар, 2, 1)
        Me.tblPanel_Old.Controls.Add(Me.Label53, 0, 2)
        Me.tblPanel_Old.Controls.Add(Me.cmbox_ОснованиеПредСтар, 1, 2)
        Me.tblPanel_Old.Margin = New System.Windows.Forms.Padding(0)
        Me.tblPanel_Old.Location = New System.Drawing.Point(541, 488)
        Me.tblPanel_Old.Name = "tblPanel_Old"
        Me.tblPanel_Old.RowCount = 3
        Me.tbllayoutpanel_0_ОбщиеСведения.SetRowSpan(Me.tblPanel_Old, 3)
        Me.tblPanel_Old.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.tblPanel_Old.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.tblPanel_Old.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.34!))
        Me.tblPanel_Old.Size = New System.Drawing.Size(511, 69)
        Me.tblPanel_Old.TabIndex = 11
        '
        'Label51
        '
        Me.Label51.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label51.Location = New System.Drawing.Point(3, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(153, 22)
        Me.Label51.TabIndex = 0
        Me.Label51.Text = "Номер прежнего договора"
        '
        'txtbox_НомерДоговораСтар
        '
        Me.txtbox_НомерДоговораСтар.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblPanel_Old.SetColumnSpan(Me.txtbox_НомерДоговораСтар, 2)
        Me.txtbox_НомерДоговораСтар.Location = New System.Drawing.Point(161, 3)
        Me.txtbox_НомерДоговораСтар.Name = "txtbox_НомерДоговораСтар"
        Me.txtbox_НомерДоговораСтар.Size = New System.Drawing.Size(175, 19)
        Me.txtbox_НомерДоговораСтар.TabIndex = 1
        '
        'btn_AddOldContract
        '
        Me.btn_AddOldContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_AddOldContract.UseVisualStyleBackColor = True
        Me.btn_AddOldContract.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btn_AddOldContract.Location = New System.Drawing.Point(341, 1)
        Me.btn_AddOldContract.Name = "btn_AddOldContract"
        Me.btn_AddOldContract.Size = New System.Drawing.Size(167, 20)
        Me.btn_AddOldContract.TabIndex = 2
        Me.btn_AddOldContract.Text = "Выбрать договор"
        '
        'Label52
        '
        Me.Label52.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label52.Location = New System.Drawing.Point(3, 22)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(153, 22)
        Me.Label52.TabIndex = 3
        Me.Label52.Text = "Дата прежнего договора"
        '
        'datepicker_ДатаДоговораСтар
        '
        Me.datepicker_ДатаДоговораСтар.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.datepicker_ДатаДоговораСтар.CustomFormat = "dd.MM.yyyy"
        Me.datepicker_ДатаДоговораСтар.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.datepicker_ДатаДоговораСтар.ShowCheckBox = True
        Me.datepicker_ДатаДоговораСтар.Checked = False
        Me.datepicker_ДатаДоговораСтар.Location = New System.Drawing.Point(161, 25)
        Me.datepicker_ДатаДоговораСтар.Name = "datepicker_ДатаДоговораСтар"
        Me.datepicker_ДатаДоговораСтар.Size = New System.Drawing.Size(106, 19)
        Me.datepicker_ДатаДоговораСтар.TabIndex = 4
        '
        'btn_Очист_ДатаДоговораСтар
        '
        Me.btn_Очист_ДатаДоговораСтар.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Очист_ДатаДоговораСтар.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btn_Очист_ДатаДоговораСтар.UseVisualStyleBackColor = True
        Me.btn_Очист_ДатаДоговораСтар.Location = New System.Drawing.Point(272, 23)
        Me.btn_Очист_ДатаДоговораСтар.Name = "btn_Очист_ДатаДоговораСтар"
        Me.btn_Очист_ДатаДоговораСтар.Size = New System.Drawing.Size(63, 20)
        Me.btn_Очист_ДатаДоговораСтар.TabIndex = 5
        Me.btn_Очист_ДатаДоговораСтар.Text = "Очистить"
        '
        'Label53
        '
        Me.Label53.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label53.Location = New System.Drawing.Point(3, 45)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(153, 24)
        Me.Label53.TabIndex = 6
        Me.Label53.Text = "Основание (прежний)"
        '
        'cmbox_ОснованиеПредСтар
        '
        Me.cmbox_ОснованиеПредСтар.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblPanel_Old.SetColumnSpan(Me.cmbox_ОснованиеПредСтар, 3)
        Me.cmbox_ОснованиеПредСтар.FormattingEnabled = True
        Me.cmbox_ОснованиеПредСтар.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_ОснованиеПредСтар.Location = New System.Drawing.Point(161, 47)
        Me.cmbox_ОснованиеПредСтар.Name = "cmbox_ОснованиеПредСтар"
        Me.cmbox_ОснованиеПредСтар.Size = New System.Drawing.Size(347, 19)
        Me.cmbox_ОснованиеПредСтар.TabIndex = 7
        '
        'TableLayoutPanel_1_ВидИспользования
        '
        Me.TableLayoutPanel_1_ВидИспользования.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_1_ВидИспользования.ColumnCount = 2
        Me.TableLayoutPanel_1_ВидИспользования.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TableLayoutPanel_1_ВидИспользования.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.chbox_01000, 0, 0)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.lbl_01000, 1, 0)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.chbox_02000, 0, 1)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.lbl_02000, 1, 1)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.chbox_03000, 0, 2)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.lbl_03000, 1, 2)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.chbox_04000, 0, 3)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.lbl_04000, 1, 3)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.chbox_05000, 0, 4)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.lbl_05000, 1, 4)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.chbox_06000, 0, 5)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.lbl_06000, 1, 5)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.chbox_20000, 0, 6)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.lbl_20000, 1, 6)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.chbox_07000, 0, 7)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.lbl_07000, 1, 7)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.chbox_08000, 0, 8)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.lbl_08000, 1, 8)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.chbox_09000, 0, 9)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.lbl_09000, 1, 9)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.chbox_10000, 0, 10)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.lbl_10000, 1, 10)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.chbox_11000, 0, 11)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.lbl_11000, 1, 11)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.chbox_12000, 0, 12)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.lbl_12000, 1, 12)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.chbox_13000, 0, 13)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.lbl_13000, 1, 13)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.chbox_14000, 0, 14)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.lbl_14000, 1, 14)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.chbox_15000, 0, 15)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.lbl_15000, 1, 15)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.chbox_16000, 0, 16)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.lbl_16000, 1, 16)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.chbox_17000, 0, 17)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.lbl_17000, 1, 17)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.chbox_18000, 0, 18)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.lbl_18000, 1, 18)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.chbox_19000, 0, 19)
        Me.TableLayoutPanel_1_ВидИспользования.Controls.Add(Me.lbl_19000, 1, 19)
        Me.TableLayoutPanel_1_ВидИспользования.Location = New System.Drawing.Point(543, 25)
        Me.TableLayoutPanel_1_ВидИспользования.Name = "TableLayoutPanel_1_ВидИспользования"
        Me.TableLayoutPanel_1_ВидИспользования.RowCount = 20
        Me.TableLayoutPanel_1_ВидИспользования.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel_1_ВидИспользования.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel_1_ВидИспользования.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel_1_ВидИспользования.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel_1_ВидИспользования.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel_1_ВидИспользования.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel_1_ВидИспользования.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel_1_ВидИспользования.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel_1_ВидИспользования.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel_1_ВидИспользования.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel_1_ВидИспользования.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel_1_ВидИспользования.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel_1_ВидИспользования.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel_1_ВидИспользования.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel_1_ВидИспользования.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel_1_ВидИспользования.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel_1_ВидИспользования.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel_1_ВидИспользования.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel_1_ВидИспользования.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel_1_ВидИспользования.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel_1_ВидИспользования.Size = New System.Drawing.Size(506, 436)
        Me.TableLayoutPanel_1_ВидИспользования.TabIndex = 12
        '
        'chbox_01000
        '
        Me.chbox_01000.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbox_01000.AutoSize = True
        Me.chbox_01000.UseVisualStyleBackColor = True
        Me.chbox_01000.AutoCheck = False
        Me.chbox_01000.Location = New System.Drawing.Point(3, 3)
        Me.chbox_01000.Name = "chbox_01000"
        Me.chbox_01000.Size = New System.Drawing.Size(54, 16)
        Me.chbox_01000.TabIndex = 0
        Me.chbox_01000.Text = "01000"
        '
        'lbl_01000
        '
        Me.lbl_01000.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_01000.ForeColor = System.Drawing.Color.Gray
        Me.lbl_01000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_01000.Location = New System.Drawing.Point(64, 0)
        Me.lbl_01000.Name = "lbl_01000"
        Me.lbl_01000.Size = New System.Drawing.Size(439, 21)
        Me.lbl_01000.TabIndex = 1
        Me.lbl_01000.Text = "Заготовка древесины"
        '
        'chbox_02000
        '
        Me.chbox_02000.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbox_02000.AutoSize = True
        Me.chbox_02000.UseVisualStyleBackColor = True
        Me.chbox_02000.AutoCheck = False
        Me.chbox_02000.Location = New System.Drawing.Point(3, 24)
        Me.chbox_02000.Name = "chbox_02000"
        Me.chbox_02000.Size = New System.Drawing.Size(54, 16)
        Me.chbox_02000.TabIndex = 2
        Me.chbox_02000.Text = "02000"
        '
        'lbl_02000
        '
        Me.lbl_02000.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_02000.ForeColor = System.Drawing.Color.Gray
        Me.lbl_02000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_02000.Location = New System.Drawing.Point(64, 21)
        Me.lbl_02000.Name = "lbl_02000"
        Me.lbl_02000.Size = New System.Drawing.Size(439, 21)
        Me.lbl_02000.TabIndex = 3
        Me.lbl_02000.Text = "Заготовка живицы"
        '
        'chbox_03000
        '
        Me.chbox_03000.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbox_03000.AutoSize = True
        Me.chbox_03000.UseVisualStyleBackColor = True
        Me.chbox_03000.AutoCheck = False
        Me.chbox_03000.Location = New System.Drawing.Point(3, 45)
        Me.chbox_03000.Name = "chbox_03000"
        Me.chbox_03000.Size = New System.Drawing.Size(54, 16)
        Me.chbox_03000.TabIndex = 4
        Me.chbox_03000.Text = "03000"
        '
        'lbl_03000
        '
        Me.lbl_03000.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_03000.ForeColor = System.Drawing.Color.Gray
        Me.lbl_03000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_03000.Location = New System.Drawing.Point(64, 43)
        Me.lbl_03000.Name = "lbl_03000"
        Me.lbl_03000.Size = New System.Drawing.Size(439, 21)
        Me.lbl_03000.TabIndex = 5
        Me.lbl_03000.Text = "Заготовка и сбор недревесных лесных ресурсов"
        '
        'chbox_04000
        '
        Me.chbox_04000.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbox_04000.AutoSize = True
        Me.chbox_04000.UseVisualStyleBackColor = True
        Me.chbox_04000.AutoCheck = False
        Me.chbox_04000.Location = New System.Drawing.Point(3, 67)
        Me.chbox_04000.Name = "chbox_04000"
        Me.chbox_04000.Size = New System.Drawing.Size(54, 16)
        Me.chbox_04000.TabIndex = 6
        Me.chbox_04000.Text = "04000"
        '
        'lbl_04000
        '
        Me.lbl_04000.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_04000.ForeColor = System.Drawing.Color.Gray
        Me.lbl_04000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_04000.Location = New System.Drawing.Point(64, 64)
        Me.lbl_04000.Name = "lbl_04000"
        Me.lbl_04000.Size = New System.Drawing.Size(439, 21)
        Me.lbl_04000.TabIndex = 7
        Me.lbl_04000.Text = "Заготовка пищевых ресурсов и сбор лекарственных растений"
        '
        'chbox_05000
        '
        Me.chbox_05000.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbox_05000.AutoSize = True
        Me.chbox_05000.UseVisualStyleBackColor = True
        Me.chbox_05000.AutoCheck = False
        Me.chbox_05000.Location = New System.Drawing.Point(3, 88)
        Me.chbox_05000.Name = "chbox_05000"
        Me.chbox_05000.Size = New System.Drawing.Size(54, 16)
        Me.chbox_05000.TabIndex = 8
        Me.chbox_05000.Text = "05000"
        '
        'lbl_05000
        '
        Me.lbl_05000.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_05000.ForeColor = System.Drawing.Color.Gray
        Me.lbl_05000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_05000.Location = New System.Drawing.Point(64, 85)
        Me.lbl_05000.Name = "lbl_05000"
        Me.lbl_05000.Size = New System.Drawing.Size(439, 21)
        Me.lbl_05000.TabIndex = 9
        Me.lbl_05000.Text = "Охотничье хозяйство"
        '
        'chbox_06000
        '
        Me.chbox_06000.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbox_06000.AutoSize = True
        Me.chbox_06000.UseVisualStyleBackColor = True
        Me.chbox_06000.AutoCheck = False
        Me.chbox_06000.Location = New System.Drawing.Point(3, 110)
        Me.chbox_06000.Name = "chbox_06000"
        Me.chbox_06000.Size = New System.Drawing.Size(54, 16)
        Me.chbox_06000.TabIndex = 10
        Me.chbox_06000.Text = "06000"
        '
        'lbl_06000
        '
        Me.lbl_06000.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_06000.ForeColor = System.Drawing.Color.Gray
        Me.lbl_06000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_06000.Location = New System.Drawing.Point(64, 107)
        Me.lbl_06000.Name = "lbl_06000"
        Me.lbl_06000.Size = New System.Drawing.Size(439, 21)
        Me.lbl_06000.TabIndex = 11
        Me.lbl_06000.Text = "Ведение сельского хозяйства"
        '
        'chbox_20000
        '
        Me.chbox_20000.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbox_20000.AutoSize = True
        Me.chbox_20000.UseVisualStyleBackColor = True
        Me.chbox_20000.AutoCheck = False
        Me.chbox_20000.Location = New System.Drawing.Point(3, 131)
        Me.chbox_20000.Name = "chbox_20000"
        Me.chbox_20000.Size = New System.Drawing.Size(54, 16)
        Me.chbox_20000.TabIndex = 12
        Me.chbox_20000.Text = "20000"
        '
        'lbl_20000
        '
        Me.lbl_20000.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_20000.ForeColor = System.Drawing.Color.Gray
        Me.lbl_20000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_20000.Location = New System.Drawing.Point(64, 128)
        Me.lbl_20000.Name = "lbl_20000"
        Me.lbl_20000.Size = New System.Drawing.Size(439, 21)
        Me.lbl_20000.TabIndex = 13
        Me.lbl_20000.Text = "Аквакультура (рыбоводство)"
        '
        'chbox_07000
        '
        Me.chbox_07000.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbox_07000.AutoSize = True
        Me.chbox_07000.UseVisualStyleBackColor = True
        Me.chbox_07000.AutoCheck = False
        Me.chbox_07000.Location = New System.Drawing.Point(3, 152)
        Me.chbox_07000.Name = "chbox_07000"
        Me.chbox_07000.Size = New System.Drawing.Size(54, 16)
        Me.chbox_07000.TabIndex = 14
        Me.chbox_07000.Text = "07000"
        '
        'lbl_07000
        '
        Me.lbl_07000.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_07000.ForeColor = System.Drawing.Color.Gray
        Me.lbl_07000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_07000.Location = New System.Drawing.Point(64, 149)
        Me.lbl_07000.Name = "lbl_07000"
        Me.lbl_07000.Size = New System.Drawing.Size(439, 21)
        Me.lbl_07000.TabIndex = 15
        Me.lbl_07000.Text = "Научно-исследовательская, образовательная деятельность"
        '
        'chbox_08000
        '
        Me.chbox_08000.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbox_08000.AutoSize = True
        Me.chbox_08000.UseVisualStyleBackColor = True
        Me.chbox_08000.AutoCheck = False
        Me.chbox_08000.Location = New System.Drawing.Point(3, 174)
        Me.chbox_08000.Name = "chbox_08000"
        Me.chbox_08000.Size = New System.Drawing.Size(54, 16)
        Me.chbox_08000.TabIndex = 16
        Me.chbox_08000.Text = "08000"
        '
        'lbl_08000
        '
        Me.lbl_08000.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_08000.ForeColor = System.Drawing.Color.Gray
        Me.lbl_08000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_08000.Location = New System.Drawing.Point(64, 171)
        Me.lbl_08000.Name = "lbl_08000"
        Me.lbl_08000.Size = New System.Drawing.Size(439, 21)
        Me.lbl_08000.TabIndex = 17
        Me.lbl_08000.Text = "Рекреационная деятельность"
        '
        'chbox_09000
        '
        Me.chbox_09000.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbox_09000.AutoSize = True
        Me.chbox_09000.UseVisualStyleBackColor = True
        Me.chbox_09000.AutoCheck = False
        Me.chbox_09000.Location = New System.Drawing.Point(3, 195)
        Me.chbox_09000.Name = "chbox_09000"
        Me.chbox_09000.Size = New System.Drawing.Size(54, 16)
        Me.chbox_09000.TabIndex = 18
        Me.chbox_09000.Text = "09000"
        '
        'lbl_09000
        '
        Me.lbl_09000.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_09000.ForeColor = System.Drawing.Color.Gray
        Me.lbl_09000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_09000.Location = New System.Drawing.Point(64, 192)
        Me.lbl_09000.Name = "lbl_09000"
        Me.lbl_09000.Size = New System.Drawing.Size(439, 21)
        Me.lbl_09000.TabIndex = 19
        Me.lbl_09000.Text = "Создание и эксплуатация лесных плантаций"
        '
        'chbox_10000
        '
        Me.chbox_10000.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbox_10000.AutoSize = True
        Me.chbox_10000.UseVisualStyleBackColor = True
        Me.chbox_10000.AutoCheck = False
        Me.chbox_10000.Location = New System.Drawing.Point(3, 216)
        Me.chbox_10000.Name = "chbox_10000"
        Me.chbox_10000.Size = New System.Drawing.Size(54, 16)
        Me.chbox_10000.TabIndex = 20
        Me.chbox_10000.Text = "10000"
        '
        'lbl_10000
        '
        Me.lbl_10000.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_10000.ForeColor = System.Drawing.Color.Gray
        Me.lbl_10000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_10000.Location = New System.Drawing.Point(64, 214)
        Me.lbl_10000.Name = "lbl_10000"
        Me.lbl_10000.Size = New System.Drawing.Size(439, 21)
        Me.lbl_10000.TabIndex = 21
        Me.lbl_10000.Text = "Выращивание плодовых, ягодных, декоративных, лекарственных растений"
        '
        'chbox_11000
        '
        Me.chbox_11000.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbox_11000.AutoSize = True
        Me.chbox_11000.UseVisualStyleBackColor = True
        Me.chbox_11000.AutoCheck = False
        Me.chbox_11000.Location = New System.Drawing.Point(3, 238)
        Me.chbox_11000.Name = "chbox_11000"
        Me.chbox_11000.Size = New System.Drawing.Size(54, 16)
        Me.chbox_11000.TabIndex = 22
        Me.chbox_11000.Text = "11000"
        '
        'lbl_11000
        '
        Me.lbl_11000.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_11000.ForeColor = System.Drawing.Color.Gray
        Me.lbl_11000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_11000.Location = New System.Drawing.Point(64, 235)
        Me.lbl_11000.Name = "lbl_11000"
        Me.lbl_11000.Size = New System.Drawing.Size(439, 21)
        Me.lbl_11000.TabIndex = 23
        Me.lbl_11000.Text = "Выращивание посадочного материала"
        '
        'chbox_12000
        '
        Me.chbox_12000.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbox_12000.AutoSize = True
        Me.chbox_12000.UseVisualStyleBackColor = True
        Me.chbox_12000.AutoCheck = False
        Me.chbox_12000.Location = New System.Drawing.Point(3, 259)
        Me.chbox_12000.Name = "chbox_12000"
        Me.chbox_12000.Size = New System.Drawing.Size(54, 16)
        Me.chbox_12000.TabIndex = 24
        Me.chbox_12000.Text = "12000"
        '
        'lbl_12000
        '
        Me.lbl_12000.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_12000.ForeColor = System.Drawing.Color.Gray
        Me.lbl_12000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_12000.Location = New System.Drawing.Point(64, 256)
        Me.lbl_12000.Name = "lbl_12000"
        Me.lbl_12000.Size = New System.Drawing.Size(439, 21)
        Me.lbl_12000.TabIndex = 25
        Me.lbl_12000.Text = "Геологическое изучение недр, добыча полезных ископаемых"
        '
        'chbox_13000
        '
        Me.chbox_13000.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbox_13000.AutoSize = True
        Me.chbox_13000.UseVisualStyleBackColor = True
        Me.chbox_13000.AutoCheck = False
        Me.chbox_13000.Location = New System.Drawing.Point(3, 280)
        Me.chbox_13000.Name = "chbox_13000"
        Me.chbox_13000.Size = New System.Drawing.Size(54, 16)
        Me.chbox_13000.TabIndex = 26
        Me.chbox_13000.Text = "13000"
        '
        'lbl_13000
        '
        Me.lbl_13000.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_13000.ForeColor = System.Drawing.Color.Gray
        Me.lbl_13000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_13000.Location = New System.Drawing.Point(64, 278)
        Me.lbl_13000.Name = "lbl_13000"
        Me.lbl_13000.Size = New System.Drawing.Size(439, 21)
        Me.lbl_13000.TabIndex = 27
        Me.lbl_13000.Text = "Водохранилища, гидротехнические сооружения, порты"
        '
        'chbox_14000
        '
        Me.chbox_14000.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbox_14000.AutoSize = True
        Me.chbox_14000.UseVisualStyleBackColor = True
        Me.chbox_14000.AutoCheck = False
        Me.chbox_14000.Location = New System.Drawing.Point(3, 302)
        Me.chbox_14000.Name = "chbox_14000"
        Me.chbox_14000.Size = New System.Drawing.Size(54, 16)
        Me.chbox_14000.TabIndex = 28
        Me.chbox_14000.Text = "14000"
        '
        'lbl_14000
        '
        Me.lbl_14000.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_14000.ForeColor = System.Drawing.Color.Gray
        Me.lbl_14000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_14000.Location = New System.Drawing.Point(64, 299)
        Me.lbl_14000.Name = "lbl_14000"
        Me.lbl_14000.Size = New System.Drawing.Size(439, 21)
        Me.lbl_14000.TabIndex = 29
        Me.lbl_14000.Text = "Линейные объекты"
        '
        'chbox_15000
        '
        Me.chbox_15000.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbox_15000.AutoSize = True
        Me.chbox_15000.UseVisualStyleBackColor = True
        Me.chbox_15000.AutoCheck = False
        Me.chbox_15000.Location = New System.Drawing.Point(3, 323)
        Me.chbox_15000.Name = "chbox_15000"
        Me.chbox_15000.Size = New System.Drawing.Size(54, 16)
        Me.chbox_15000.TabIndex = 30
        Me.chbox_15000.Text = "15000"
        '
        'lbl_15000
        '
        Me.lbl_15000.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_15000.ForeColor = System.Drawing.Color.Gray
        Me.lbl_15000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_15000.Location = New System.Drawing.Point(64, 320)
        Me.lbl_15000.Name = "lbl_15000"
        Me.lbl_15000.Size = New System.Drawing.Size(439, 21)
        Me.lbl_15000.TabIndex = 31
        Me.lbl_15000.Text = "Переработка древесины и иных лесных ресурсов"
        '
        'chbox_16000
        '
        Me.chbox_16000.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbox_16000.AutoSize = True
        Me.chbox_16000.UseVisualStyleBackColor = True
        Me.chbox_16000.AutoCheck = False
        Me.chbox_16000.Location = New System.Drawing.Point(3, 344)
        Me.chbox_16000.Name = "chbox_16000"
        Me.chbox_16000.Size = New System.Drawing.Size(54, 16)
        Me.chbox_16000.TabIndex = 32
        Me.chbox_16000.Text = "16000"
        '
        'lbl_16000
        '
        Me.lbl_16000.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_16000.ForeColor = System.Drawing.Color.Gray
        Me.lbl_16000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_16000.Location = New System.Drawing.Point(64, 342)
        Me.lbl_16000.Name = "lbl_16000"
        Me.lbl_16000.Size = New System.Drawing.Size(439, 21)
        Me.lbl_16000.TabIndex = 33
        Me.lbl_16000.Text = "Религиозная деятельность"
        '
        'chbox_17000
        '
        Me.chbox_17000.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbox_17000.AutoSize = True
        Me.chbox_17000.UseVisualStyleBackColor = True
        Me.chbox_17000.AutoCheck = False
        Me.chbox_17000.Location = New System.Drawing.Point(3, 366)
        Me.chbox_17000.Name = "chbox_17000"
        Me.chbox_17000.Size = New System.Drawing.Size(54, 16)
        Me.chbox_17000.TabIndex = 34
        Me.chbox_17000.Text = "17000"
        '
        'lbl_17000
        '
        Me.lbl_17000.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_17000.ForeColor = System.Drawing.Color.Gray
        Me.lbl_17000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_17000.Location = New System.Drawing.Point(64, 363)
        Me.lbl_17000.Name = "lbl_17000"
        Me.lbl_17000.Size = New System.Drawing.Size(439, 21)
        Me.lbl_17000.TabIndex = 35
        Me.lbl_17000.Text = "Объекты, не связанные с созданием лесной инфраструктуры"
        '
        'chbox_18000
        '
        Me.chbox_18000.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbox_18000.AutoSize = True
        Me.chbox_18000.UseVisualStyleBackColor = True
        Me.chbox_18000.AutoCheck = False
        Me.chbox_18000.Location = New System.Drawing.Point(3, 387)
        Me.chbox_18000.Name = "chbox_18000"
        Me.chbox_18000.Size = New System.Drawing.Size(54, 16)
        Me.chbox_18000.TabIndex = 36
        Me.chbox_18000.Text = "18000"
        '
        'lbl_18000
        '
        Me.lbl_18000.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_18000.ForeColor = System.Drawing.Color.Gray
        Me.lbl_18000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_18000.Location = New System.Drawing.Point(64, 384)
        Me.lbl_18000.Name = "lbl_18000"
        Me.lbl_18000.Size = New System.Drawing.Size(439, 21)
        Me.lbl_18000.TabIndex = 37
        Me.lbl_18000.Text = "Иные виды использования лесов"
        '
        'chbox_19000
        '
        Me.chbox_19000.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chbox_19000.AutoSize = True
        Me.chbox_19000.UseVisualStyleBackColor = True
        Me.chbox_19000.AutoCheck = False
        Me.chbox_19000.Location = New System.Drawing.Point(3, 412)
        Me.chbox_19000.Name = "chbox_19000"
        Me.chbox_19000.Size = New System.Drawing.Size(54, 17)
        Me.chbox_19000.TabIndex = 38
        Me.chbox_19000.Text = "19000"
        '
        'lbl_19000
        '
        Me.lbl_19000.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_19000.ForeColor = System.Drawing.Color.Gray
        Me.lbl_19000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_19000.Location = New System.Drawing.Point(64, 406)
        Me.lbl_19000.Name = "lbl_19000"
        Me.lbl_19000.Size = New System.Drawing.Size(439, 31)
        Me.lbl_19000.TabIndex = 39
        Me.lbl_19000.Text = "Дальневосточный гектар"
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Controls.Add(Me.TableLayoutPanel_линейные)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Location = New System.Drawing.Point(541, 464)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(511, 24)
        Me.Panel1.TabIndex = 13
        '
        'TableLayoutPanel_линейные
        '
        Me.TableLayoutPanel_линейные.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_линейные.ColumnCount = 2
        Me.TableLayoutPanel_линейные.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TableLayoutPanel_линейные.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_линейные.Controls.Add(Me.CheckBox_линейные, 0, 0)
        Me.TableLayoutPanel_линейные.Controls.Add(Me.Label29, 1, 0)
        Me.TableLayoutPanel_линейные.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_линейные.Name = "TableLayoutPanel_линейные"
        Me.TableLayoutPanel_линейные.RowCount = 1
        Me.TableLayoutPanel_линейные.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_линейные.Size = New System.Drawing.Size(511, 24)
        Me.TableLayoutPanel_линейные.TabIndex = 0
        '
        'CheckBox_линейные
        '
        Me.CheckBox_линейные.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBox_линейные.AutoSize = True
        Me.CheckBox_линейные.UseVisualStyleBackColor = True
        Me.CheckBox_линейные.Enabled = False
        Me.CheckBox_линейные.Location = New System.Drawing.Point(3, 6)
        Me.CheckBox_линейные.Name = "CheckBox_линейные"
        Me.CheckBox_линейные.Size = New System.Drawing.Size(13, 13)
        Me.CheckBox_линейные.TabIndex = 0
        Me.CheckBox_линейные.Text = ""
        '
        'Label29
        '
        Me.Label29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label29.Enabled = False
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label29.Location = New System.Drawing.Point(64, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(444, 24)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "Упрощённый порядок (линейные объекты)"
        '
        'tbLayout_01
        '
        Me.tbLayout_01.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbLayout_01.ColumnCount = 1
        Me.tbLayout_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbLayout_01.Controls.Add(Me.Label22, 0, 0)
        Me.tbLayout_01.Controls.Add(Me.tbLayout_02, 0, 1)
        Me.tbLayout_01.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.tbLayout_01.Location = New System.Drawing.Point(3, 3)
        Me.tbLayout_01.Name = "tbLayout_01"
        Me.tbLayout_01.RowCount = 3
        Me.tbLayout_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tbLayout_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbLayout_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.tbLayout_01.Size = New System.Drawing.Size(1051, 684)
        Me.tbLayout_01.TabIndex = 0
        '
        'Label22
        '
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label22.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label22.Location = New System.Drawing.Point(3, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(1046, 28)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Раздел 2. Характеристика лесного участка"
        '
        'tbLayout_02
        '
        Me.tbLayout_02.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbLayout_02.ColumnCount = 1
        Me.tbLayout_02.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbLayout_02.Controls.Add(Me.dtGrid_2, 0, 0)
        Me.tbLayout_02.Margin = New System.Windows.Forms.Padding(0)
        Me.tbLayout_02.Location = New System.Drawing.Point(0, 28)
        Me.tbLayout_02.Name = "tbLayout_02"
        Me.tbLayout_02.RowCount = 1
        Me.tbLayout_02.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbLayout_02.Size = New System.Drawing.Size(1051, 616)
        Me.tbLayout_02.TabIndex = 1
        '
        'dtGrid_2
        '
        Me.dtGrid_2.AllowUserToAddRows = False
        Me.dtGrid_2.AllowUserToDeleteRows = False
        Me.dtGrid_2.AllowUserToResizeRows = False
        Me.dtGrid_2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dtGrid_2.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dtGrid_2.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid_2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dtGrid_2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.LightSkyBlue
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid_2.DefaultCellStyle = DataGridViewCellStyle2
        Me.dtGrid_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtGrid_2.Location = New System.Drawing.Point(0, 0)
        Me.dtGrid_2.Margin = New System.Windows.Forms.Padding(0)
        Me.dtGrid_2.MultiSelect = False
        Me.dtGrid_2.Name = "dtGrid_2"
        Me.dtGrid_2.RowHeadersVisible = False
        Me.dtGrid_2.Size = New System.Drawing.Size(1051, 616)
        Me.dtGrid_2.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btn_2_ОчиститьДанные, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btn_2_Печать, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btn_2_СохранитьДанные, 3, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 646)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1046, 35)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'btn_2_ОчиститьДанные
        '
        Me.btn_2_ОчиститьДанные.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_2_ОчиститьДанные.UseVisualStyleBackColor = True
        Me.btn_2_ОчиститьДанные.Location = New System.Drawing.Point(3, 3)
        Me.btn_2_ОчиститьДанные.Name = "btn_2_ОчиститьДанные"
        Me.btn_2_ОчиститьДанные.Size = New System.Drawing.Size(141, 30)
        Me.btn_2_ОчиститьДанные.TabIndex = 0
        Me.btn_2_ОчиститьДанные.Text = "Очистить данные"
        '
        'btn_2_Печать
        '
        Me.btn_2_Печать.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_2_Печать.UseVisualStyleBackColor = True
        Me.btn_2_Печать.Location = New System.Drawing.Point(758, 3)
        Me.btn_2_Печать.Name = "btn_2_Печать"
        Me.btn_2_Печать.Size = New System.Drawing.Size(141, 30)
        Me.btn_2_Печать.TabIndex = 1
        Me.btn_2_Печать.Text = "Печать"
        '
        'btn_2_СохранитьДанные
        '
        Me.btn_2_СохранитьДанные.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_2_СохранитьДанные.UseVisualStyleBackColor = True
        Me.btn_2_СохранитьДанные.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_2_СохранитьДанные.Location = New System.Drawing.Point(903, 3)
        Me.btn_2_СохранитьДанные.Name = "btn_2_СохранитьДанные"
        Me.btn_2_СохранитьДанные.Size = New System.Drawing.Size(141, 30)
        Me.btn_2_СохранитьДанные.TabIndex = 2
        Me.btn_2_СохранитьДанные.Text = "Сохранить данные"
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.ColumnCount = 1
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Label25, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.TableLayoutPanel9, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.TableLayoutPanel10, 0, 2)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 3
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(1051, 684)
        Me.TableLayoutPanel7.TabIndex = 0
        '
        'Label25
        '
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label25.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label25.Location = New System.Drawing.Point(3, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(1046, 28)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Раздел 3. Объёмы использования лесов для заготовки древесины"
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.ColumnCount = 1
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.dtGrid_3, 0, 0)
        Me.TableLayoutPanel9.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(0, 28)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(1051, 616)
        Me.TableLayoutPanel9.TabIndex = 1
        '
        'dtGrid_3
        '
        Me.dtGrid_3.AllowUserToAddRows = False
        Me.dtGrid_3.AllowUserToDeleteRows = False
        Me.dtGrid_3.AllowUserToResizeRows = False
        Me.dtGrid_3.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dtGrid_3.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dtGrid_3.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid_3.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dtGrid_3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.LightSkyBlue
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid_3.DefaultCellStyle = DataGridViewCellStyle4
        Me.dtGrid_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtGrid_3.Location = New System.Drawing.Point(0, 0)
        Me.dtGrid_3.Margin = New System.Windows.Forms.Padding(0)
        Me.dtGrid_3.MultiSelect = False
        Me.dtGrid_3.Name = "dtGrid_3"
        Me.dtGrid_3.RowHeadersVisible = False
        Me.dtGrid_3.Size = New System.Drawing.Size(1051, 616)
        Me.dtGrid_3.TabIndex = 0
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.ColumnCount = 4
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.btn_3_ОчиститьДанные, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.Button6, 2, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.btn_3_СохранитьДанные, 3, 0)
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(3, 646)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(1046, 35)
        Me.TableLayoutPanel10.TabIndex = 2
        '
        'btn_3_ОчиститьДанные
        '
        Me.btn_3_ОчиститьДанные.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_3_ОчиститьДанные.UseVisualStyleBackColor = True
        Me.btn_3_ОчиститьДанные.Location = New System.Drawing.Point(3, 3)
        Me.btn_3_ОчиститьДанные.Name = "btn_3_ОчиститьДанные"
        Me.btn_3_ОчиститьДанные.Size = New System.Drawing.Size(141, 30)
        Me.btn_3_ОчиститьДанные.TabIndex = 0
        Me.btn_3_ОчиститьДанные.Text = "Очистить данные"
        '
        'Button6
        '
        Me.Button6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button6.UseVisualStyleBackColor = True
        Me.Button6.Location = New System.Drawing.Point(758, 3)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(141, 30)
        Me.Button6.TabIndex = 1
        Me.Button6.Text = "Печать"
        '
        'btn_3_СохранитьДанные
        '
        Me.btn_3_СохранитьДанные.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_3_СохранитьДанные.UseVisualStyleBackColor = True
        Me.btn_3_СохранитьДанные.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_3_СохранитьДанные.Location = New System.Drawing.Point(903, 3)
        Me.btn_3_СохранитьДанные.Name = "btn_3_СохранитьДанные"
        Me.btn_3_СохранитьДанные.Size = New System.Drawing.Size(141, 30)
        Me.btn_3_СохранитьДанные.TabIndex = 2
        Me.btn_3_СохранитьДанные.Text = "Сохранить данные"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label23, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel5, 0, 2)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1051, 684)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'Label23
        '
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label23.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label23.Location = New System.Drawing.Point(3, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(1046, 28)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Раздел 4. Объёмы использования лесов для других целей"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.dtGrid_4, 0, 0)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 28)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(1051, 616)
        Me.TableLayoutPanel4.TabIndex = 1
        '
        'dtGrid_4
        '
        Me.dtGrid_4.AllowUserToAddRows = False
        Me.dtGrid_4.AllowUserToDeleteRows = False
        Me.dtGrid_4.AllowUserToResizeRows = False
        Me.dtGrid_4.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dtGrid_4.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dtGrid_4.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid_4.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dtGrid_4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.LightSkyBlue
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid_4.DefaultCellStyle = DataGridViewCellStyle6
        Me.dtGrid_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtGrid_4.Location = New System.Drawing.Point(0, 0)
        Me.dtGrid_4.Margin = New System.Windows.Forms.Padding(0)
        Me.dtGrid_4.MultiSelect = False
        Me.dtGrid_4.Name = "dtGrid_4"
        Me.dtGrid_4.RowHeadersVisible = False
        Me.dtGrid_4.Size = New System.Drawing.Size(1051, 616)
        Me.dtGrid_4.TabIndex = 0
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.btn_4_ОчиститьДанные, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Button3, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.btn_4_СохранитьДанные, 3, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 646)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(1046, 35)
        Me.TableLayoutPanel5.TabIndex = 2
        '
        'btn_4_ОчиститьДанные
        '
        Me.btn_4_ОчиститьДанные.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_4_ОчиститьДанные.UseVisualStyleBackColor = True
        Me.btn_4_ОчиститьДанные.Location = New System.Drawing.Point(3, 3)
        Me.btn_4_ОчиститьДанные.Name = "btn_4_ОчиститьДанные"
        Me.btn_4_ОчиститьДанные.Size = New System.Drawing.Size(141, 30)
        Me.btn_4_ОчиститьДанные.TabIndex = 0
        Me.btn_4_ОчиститьДанные.Text = "Очистить данные"
        '
        'Button3
        '
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Location = New System.Drawing.Point(758, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(141, 30)
        Me.Button3.TabIndex = 1
        Me.Button3.Text = "Печать"
        '
        'btn_4_СохранитьДанные
        '
        Me.btn_4_СохранитьДанные.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_4_СохранитьДанные.UseVisualStyleBackColor = True
        Me.btn_4_СохранитьДанные.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_4_СохранитьДанные.Location = New System.Drawing.Point(903, 3)
        Me.btn_4_СохранитьДанные.Name = "btn_4_СохранитьДанные"
        Me.btn_4_СохранитьДанные.Size = New System.Drawing.Size(141, 30)
        Me.btn_4_СохранитьДанные.TabIndex = 2
        Me.btn_4_СохранитьДанные.Text = "Сохранить данные"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Label24, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel8, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel11, 0, 2)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 3
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(1051, 684)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'Label24
        '
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label24.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label24.Location = New System.Drawing.Point(3, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(1046, 28)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Раздел 5. Арендная плата"
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.ColumnCount = 1
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.dtGrid_5, 0, 0)
        Me.TableLayoutPanel8.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(0, 28)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(1051, 616)
        Me.TableLayoutPanel8.TabIndex = 1
        '
        'dtGrid_5
        '
        Me.dtGrid_5.AllowUserToAddRows = False
        Me.dtGrid_5.AllowUserToDeleteRows = False
        Me.dtGrid_5.AllowUserToResizeRows = False
        Me.dtGrid_5.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dtGrid_5.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dtGrid_5.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid_5.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dtGrid_5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.LightSkyBlue
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid_5.DefaultCellStyle = DataGridViewCellStyle8
        Me.dtGrid_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtGrid_5.Location = New System.Drawing.Point(0, 0)
        Me.dtGrid_5.Margin = New System.Windows.Forms.Padding(0)
        Me.dtGrid_5.MultiSelect = False
        Me.dtGrid_5.Name = "dtGrid_5"
        Me.dtGrid_5.RowHeadersVisible = False
        Me.dtGrid_5.Size = New System.Drawing.Size(1051, 616)
        Me.dtGrid_5.TabIndex = 0
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel11.ColumnCount = 4
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.btn_5_ОчиститьДанные, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.Button9, 2, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.btn_5_СохранитьДанные, 3, 0)
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(3, 646)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(1046, 35)
        Me.TableLayoutPanel11.TabIndex = 2
        '
        'btn_5_ОчиститьДанные
        '
        Me.btn_5_ОчиститьДанные.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_5_ОчиститьДанные.UseVisualStyleBackColor = True
        Me.btn_5_ОчиститьДанные.Location = New System.Drawing.Point(3, 3)
        Me.btn_5_ОчиститьДанные.Name = "btn_5_ОчиститьДанные"
        Me.btn_5_ОчиститьДанные.Size = New System.Drawing.Size(141, 30)
        Me.btn_5_ОчиститьДанные.TabIndex = 0
        Me.btn_5_ОчиститьДанные.Text = "Очистить данные"
        '
        'Button9
        '
        Me.Button9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button9.UseVisualStyleBackColor = True
        Me.Button9.Location = New System.Drawing.Point(758, 3)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(141, 30)
        Me.Button9.TabIndex = 1
        Me.Button9.Text = "Печать"
        '
        'btn_5_СохранитьДанные
        '
        Me.btn_5_СохранитьДанные.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_5_СохранитьДанные.UseVisualStyleBackColor = True
        Me.btn_5_СохранитьДанные.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_5_СохранитьДанные.Location = New System.Drawing.Point(903, 3)
        Me.btn_5_СохранитьДанные.Name = "btn_5_СохранитьДанные"
        Me.btn_5_СохранитьДанные.Size = New System.Drawing.Size(141, 30)
        Me.btn_5_СохранитьДанные.TabIndex = 2
        Me.btn_5_СохранитьДанные.Text = "Сохранить данные"
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel12.ColumnCount = 1
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.Label26, 0, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.TableLayoutPanel13, 0, 1)
        Me.TableLayoutPanel12.Controls.Add(Me.TableLayoutPanel14, 0, 2)
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 3
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(1051, 684)
        Me.TableLayoutPanel12.TabIndex = 0
        '
        'Label26
        '
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label26.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label26.Location = New System.Drawing.Point(3, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(1046, 28)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Раздел 6. Объёмы мероприятий"
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel13.ColumnCount = 1
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.dtGrid_6, 0, 0)
        Me.TableLayoutPanel13.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(0, 28)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 1
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(1051, 616)
        Me.TableLayoutPanel13.TabIndex = 1
        '
        'dtGrid_6
        '
        Me.dtGrid_6.AllowUserToAddRows = False
        Me.dtGrid_6.AllowUserToDeleteRows = False
        Me.dtGrid_6.AllowUserToResizeRows = False
        Me.dtGrid_6.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dtGrid_6.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dtGrid_6.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid_6.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dtGrid_6.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.LightSkyBlue
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid_6.DefaultCellStyle = DataGridViewCellStyle10
        Me.dtGrid_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtGrid_6.Location = New System.Drawing.Point(0, 0)
        Me.dtGrid_6.Margin = New System.Windows.Forms.Padding(0)
        Me.dtGrid_6.MultiSelect = False
        Me.dtGrid_6.Name = "dtGrid_6"
        Me.dtGrid_6.RowHeadersVisible = False
        Me.dtGrid_6.Size = New System.Drawing.Size(1051, 616)
        Me.dtGrid_6.TabIndex = 0
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel14.ColumnCount = 4
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.btn_6_ОчиститьДанные, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.Button12, 2, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.btn_6_СохранитьДанные, 3, 0)
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(3, 646)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 1
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(1046, 35)
        Me.TableLayoutPanel14.TabIndex = 2
        '
        'btn_6_ОчиститьДанные
        '
        Me.btn_6_ОчиститьДанные.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_6_ОчиститьДанные.UseVisualStyleBackColor = True
        Me.btn_6_ОчиститьДанные.Location = New System.Drawing.Point(3, 3)
        Me.btn_6_ОчиститьДанные.Name = "btn_6_ОчиститьДанные"
        Me.btn_6_ОчиститьДанные.Size = New System.Drawing.Size(141, 30)
        Me.btn_6_ОчиститьДанные.TabIndex = 0
        Me.btn_6_ОчиститьДанные.Text = "Очистить данные"
        '
        'Button12
        '
        Me.Button12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button12.UseVisualStyleBackColor = True
        Me.Button12.Location = New System.Drawing.Point(758, 3)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(141, 30)
        Me.Button12.TabIndex = 1
        Me.Button12.Text = "Печать"
        '
        'btn_6_СохранитьДанные
        '
        Me.btn_6_СохранитьДанные.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_6_СохранитьДанные.UseVisualStyleBackColor = True
        Me.btn_6_СохранитьДанные.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_6_СохранитьДанные.Location = New System.Drawing.Point(903, 3)
        Me.btn_6_СохранитьДанные.Name = "btn_6_СохранитьДанные"
        Me.btn_6_СохранитьДанные.Size = New System.Drawing.Size(141, 30)
        Me.btn_6_СохранитьДанные.TabIndex = 2
        Me.btn_6_СохранитьДанные.Text = "Сохранить данные"
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel15.ColumnCount = 1
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.Label27, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.TableLayoutPanel16, 0, 1)
        Me.TableLayoutPanel15.Controls.Add(Me.TableLayoutPanel17, 0, 2)
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 3
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(1051, 684)
        Me.TableLayoutPanel15.TabIndex = 0
        '
        'Label27
        '
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label27.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label27.Location = New System.Drawing.Point(3, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(1046, 28)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Раздел 7. Нарушения"
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel16.ColumnCount = 1
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.dtGrid_7, 0, 0)
        Me.TableLayoutPanel16.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(0, 28)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 1
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(1051, 616)
        Me.TableLayoutPanel16.TabIndex = 1
        '
        'dtGrid_7
        '
        Me.dtGrid_7.AllowUserToAddRows = False
        Me.dtGrid_7.AllowUserToDeleteRows = False
        Me.dtGrid_7.AllowUserToResizeRows = False
        Me.dtGrid_7.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dtGrid_7.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dtGrid_7.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid_7.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dtGrid_7.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.LightSkyBlue
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid_7.DefaultCellStyle = DataGridViewCellStyle12
        Me.dtGrid_7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtGrid_7.Location = New System.Drawing.Point(0, 0)
        Me.dtGrid_7.Margin = New System.Windows.Forms.Padding(0)
        Me.dtGrid_7.MultiSelect = False
        Me.dtGrid_7.Name = "dtGrid_7"
        Me.dtGrid_7.RowHeadersVisible = False
        Me.dtGrid_7.Size = New System.Drawing.Size(1051, 616)
        Me.dtGrid_7.TabIndex = 0
        '
        'TableLayoutPanel17
        '
        Me.TableLayoutPanel17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel17.ColumnCount = 4
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel17.Controls.Add(Me.btn_7_ОчиститьДанные, 0, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.Button15, 2, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.btn_7_СохранитьДанные, 3, 0)
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(3, 646)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.RowCount = 1
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(1046, 35)
        Me.TableLayoutPanel17.TabIndex = 2
        '
        'btn_7_ОчиститьДанные
        '
        Me.btn_7_ОчиститьДанные.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_7_ОчиститьДанные.UseVisualStyleBackColor = True
        Me.btn_7_ОчиститьДанные.Location = New System.Drawing.Point(3, 3)
        Me.btn_7_ОчиститьДанные.Name = "btn_7_ОчиститьДанные"
        Me.btn_7_ОчиститьДанные.Size = New System.Drawing.Size(141, 30)
        Me.btn_7_ОчиститьДанные.TabIndex = 0
        Me.btn_7_ОчиститьДанные.Text = "Очистить данные"
        '
        'Button15
        '
        Me.Button15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button15.UseVisualStyleBackColor = True
        Me.Button15.Location = New System.Drawing.Point(758, 3)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(141, 30)
        Me.Button15.TabIndex = 1
        Me.Button15.Text = "Печать"
        '
        'btn_7_СохранитьДанные
        '
        Me.btn_7_СохранитьДанные.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_7_СохранитьДанные.UseVisualStyleBackColor = True
        Me.btn_7_СохранитьДанные.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_7_СохранитьДанные.Location = New System.Drawing.Point(903, 3)
        Me.btn_7_СохранитьДанные.Name = "btn_7_СохранитьДанные"
        Me.btn_7_СохранитьДанные.Size = New System.Drawing.Size(141, 30)
        Me.btn_7_СохранитьДанные.TabIndex = 2
        Me.btn_7_СохранитьДанные.Text = "Сохранить данные"
        '
        'TableLayoutPanel18
        '
        Me.TableLayoutPanel18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel18.ColumnCount = 1
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel18.Controls.Add(Me.Label28, 0, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.TableLayoutPanel19, 0, 1)
        Me.TableLayoutPanel18.Controls.Add(Me.TableLayoutPanel20, 0, 2)
        Me.TableLayoutPanel18.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        Me.TableLayoutPanel18.RowCount = 3
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel18.Size = New System.Drawing.Size(1051, 684)
        Me.TableLayoutPanel18.TabIndex = 0
        '
        'Label28
        '
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label28.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label28.Location = New System.Drawing.Point(3, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(1046, 28)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Раздел 8. Прекращение договора"
        '
        'TableLayoutPanel19
        '
        Me.TableLayoutPanel19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel19.ColumnCount = 1
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel19.Controls.Add(Me.dtGrid_8, 0, 0)
        Me.TableLayoutPanel19.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel19.Location = New System.Drawing.Point(0, 28)
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        Me.TableLayoutPanel19.RowCount = 1
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel19.Size = New System.Drawing.Size(1051, 616)
        Me.TableLayoutPanel19.TabIndex = 1
        '
        'dtGrid_8
        '
        Me.dtGrid_8.AllowUserToAddRows = False
        Me.dtGrid_8.AllowUserToDeleteRows = False
        Me.dtGrid_8.AllowUserToResizeRows = False
        Me.dtGrid_8.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dtGrid_8.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dtGrid_8.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid_8.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dtGrid_8.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.LightSkyBlue
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid_8.DefaultCellStyle = DataGridViewCellStyle14
        Me.dtGrid_8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtGrid_8.Location = New System.Drawing.Point(0, 0)
        Me.dtGrid_8.Margin = New System.Windows.Forms.Padding(0)
        Me.dtGrid_8.MultiSelect = False
        Me.dtGrid_8.Name = "dtGrid_8"
        Me.dtGrid_8.RowHeadersVisible = False
        Me.dtGrid_8.Size = New System.Drawing.Size(1051, 616)
        Me.dtGrid_8.TabIndex = 0
        '
        'TableLayoutPanel20
        '
        Me.TableLayoutPanel20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel20.ColumnCount = 4
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel20.Controls.Add(Me.btn_8_ОчиститьДанные, 0, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.Button18, 2, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.btn_8_СохранитьДанные, 3, 0)
        Me.TableLayoutPanel20.Location = New System.Drawing.Point(3, 646)
        Me.TableLayoutPanel20.Name = "TableLayoutPanel20"
        Me.TableLayoutPanel20.RowCount = 1
        Me.TableLayoutPanel20.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel20.Size = New System.Drawing.Size(1046, 35)
        Me.TableLayoutPanel20.TabIndex = 2
        '
        'btn_8_ОчиститьДанные
        '
        Me.btn_8_ОчиститьДанные.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_8_ОчиститьДанные.UseVisualStyleBackColor = True
        Me.btn_8_ОчиститьДанные.Location = New System.Drawing.Point(3, 3)
        Me.btn_8_ОчиститьДанные.Name = "btn_8_ОчиститьДанные"
        Me.btn_8_ОчиститьДанные.Size = New System.Drawing.Size(141, 30)
        Me.btn_8_ОчиститьДанные.TabIndex = 0
        Me.btn_8_ОчиститьДанные.Text = "Очистить данные"
        '
        'Button18
        '
        Me.Button18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button18.UseVisualStyleBackColor = True
        Me.Button18.Location = New System.Drawing.Point(758, 3)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(141, 30)
        Me.Button18.TabIndex = 1
        Me.Button18.Text = "Печать"
        '
        'btn_8_СохранитьДанные
        '
        Me.btn_8_СохранитьДанные.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_8_СохранитьДанные.UseVisualStyleBackColor = True
        Me.btn_8_СохранитьДанные.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_8_СохранитьДанные.Location = New System.Drawing.Point(903, 3)
        Me.btn_8_СохранитьДанные.Name = "btn_8_СохранитьДанные"
        Me.btn_8_СохранитьДанные.Size = New System.Drawing.Size(141, 30)
        Me.btn_8_СохранитьДанные.TabIndex = 2
        Me.btn_8_СохранитьДанные.Text = "Сохранить данные"
        '
        'frmВводПравкаДоговора
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1090, 830)
        Me.Controls.Add(Me.tbLayout_01_Main)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.MinimumSize = New System.Drawing.Size(900, 600)
        Me.Name = "frmВводПравкаДоговора"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Договор аренды лесного участка"
        Me.tbLayout_01_Main.ResumeLayout(False)
        Me.tbLayout_01_Main.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tabcntrl_Pages.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.tbllayoutpanel_0_ОбщиеСведения.ResumeLayout(False)
        Me.tbllayoutpanel_0_ОбщиеСведения.PerformLayout()
        Me.tablelayout_01.ResumeLayout(False)
        Me.tablelayout_01.PerformLayout()
        Me.pnl_ДальГа.ResumeLayout(False)
        Me.tblPanel_Дальга.ResumeLayout(False)
        Me.tblPanel_Дальга.PerformLayout()
        Me.TableLayoutPanel_НеЛесные.ResumeLayout(False)
        Me.TableLayoutPanel_НеЛесные.PerformLayout()
        Me.tblPanel_Old.ResumeLayout(False)
        Me.tblPanel_Old.PerformLayout()
        Me.TableLayoutPanel_1_ВидИспользования.ResumeLayout(False)
        Me.TableLayoutPanel_1_ВидИспользования.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel_линейные.ResumeLayout(False)
        Me.TableLayoutPanel_линейные.PerformLayout()
        Me.tbLayout_01.ResumeLayout(False)
        Me.tbLayout_01.PerformLayout()
        Me.tbLayout_02.ResumeLayout(False)
        CType(Me.dtGrid_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        CType(Me.dtGrid_3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        CType(Me.dtGrid_4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        CType(Me.dtGrid_5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        Me.TableLayoutPanel13.ResumeLayout(False)
        CType(Me.dtGrid_6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel15.PerformLayout()
        Me.TableLayoutPanel16.ResumeLayout(False)
        CType(Me.dtGrid_7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.TableLayoutPanel18.PerformLayout()
        Me.TableLayoutPanel19.ResumeLayout(False)
        CType(Me.dtGrid_8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel20.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tabcntrl_Pages As System.Windows.Forms.TabControl
    Friend WithEvents tbLayout_01_Main As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbl_Лесничество As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbox_Лесничество As System.Windows.Forms.ComboBox
    Friend WithEvents txtbox_НомерДоговора As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents datepicker_ДатаДоговора As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbox_Лесопользователь As System.Windows.Forms.ComboBox
    Friend WithEvents btn_Close As System.Windows.Forms.Button
    Friend WithEvents btn_0_СохранитьДанные As System.Windows.Forms.Button
    Friend WithEvents btn_ReportContract As System.Windows.Forms.Button
    Friend WithEvents btn_ИнфоЛесопользователь As System.Windows.Forms.Button
    Friend WithEvents btn_ДобавитьЛесопользователь As System.Windows.Forms.Button
    Friend WithEvents lbl_CaptionForm As System.Windows.Forms.Label
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents tablelayout_01 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtbox_Местоположение As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents datepicker_ДатаГосРег As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtbox_КадастрНомер As System.Windows.Forms.TextBox
    Friend WithEvents txtbox_НомерГЛР As System.Windows.Forms.TextBox
    Friend WithEvents cmbox_ОснованиеПредоставления As System.Windows.Forms.ComboBox
    Friend WithEvents cmbox_ВидПользования As System.Windows.Forms.ComboBox
    Friend WithEvents cmbox_СрокДействия As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtbox_НомерГосРегистр As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtbox_НомерАктаПриема As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents datepicker_ДатаАктПриема As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents chbox_ПроектОсвоен As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents datepicker_СрокОсвоен As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmbox_РазработчОсвоен As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents datepicker_ДатаПоложЗакл As System.Windows.Forms.DateTimePicker
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents tbLayout_01 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tbLayout_02 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_2_ОчиститьДанные As System.Windows.Forms.Button
    Friend WithEvents btn_2_СохранитьДанные As System.Windows.Forms.Button
    Friend WithEvents btn_2_Печать As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
End Class
