<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmИзменитьГод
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmИзменитьГод))
        Me.tbltPanel_Base = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_Files = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btn_Очистить = New System.Windows.Forms.Button()
        Me.lbl_NamePath = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckBox_АрПлата = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Мероприятия = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Недревесина = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Древесина = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Нарушения = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.tbltPanel_Base.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbltPanel_Base
        '
        Me.tbltPanel_Base.ColumnCount = 3
        Me.tbltPanel_Base.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbltPanel_Base.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbltPanel_Base.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.tbltPanel_Base.Controls.Add(Me.lbl_Files, 1, 3)
        Me.tbltPanel_Base.Controls.Add(Me.Label6, 0, 0)
        Me.tbltPanel_Base.Controls.Add(Me.lbl_NamePath, 1, 2)
        Me.tbltPanel_Base.Controls.Add(Me.Label1, 1, 4)
        Me.tbltPanel_Base.Controls.Add(Me.Label2, 1, 5)
        Me.tbltPanel_Base.Controls.Add(Me.Label3, 1, 6)
        Me.tbltPanel_Base.Controls.Add(Me.CheckBox_АрПлата, 0, 2)
        Me.tbltPanel_Base.Controls.Add(Me.CheckBox_Мероприятия, 0, 6)
        Me.tbltPanel_Base.Controls.Add(Me.CheckBox_Недревесина, 0, 5)
        Me.tbltPanel_Base.Controls.Add(Me.CheckBox_Древесина, 0, 4)
        Me.tbltPanel_Base.Controls.Add(Me.CheckBox_Нарушения, 0, 3)
        Me.tbltPanel_Base.Controls.Add(Me.TableLayoutPanel1, 1, 7)
        Me.tbltPanel_Base.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbltPanel_Base.Location = New System.Drawing.Point(0, 0)
        Me.tbltPanel_Base.Name = "tbltPanel_Base"
        Me.tbltPanel_Base.RowCount = 8
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbltPanel_Base.Size = New System.Drawing.Size(450, 295)
        Me.tbltPanel_Base.TabIndex = 2
        '
        'lbl_Files
        '
        Me.lbl_Files.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Files.AutoSize = True
        Me.lbl_Files.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbl_Files.Location = New System.Drawing.Point(43, 120)
        Me.lbl_Files.Name = "lbl_Files"
        Me.lbl_Files.Size = New System.Drawing.Size(381, 16)
        Me.lbl_Files.TabIndex = 0
        Me.lbl_Files.Text = "Нарушения"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Gray
        Me.tbltPanel_Base.SetColumnSpan(Me.Label6, 3)
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(450, 40)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Выберете данные, которые нужно очистить во всех договорах:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_Очистить
        '
        Me.btn_Очистить.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_Очистить.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_Очистить.ForeColor = System.Drawing.Color.Maroon
        Me.btn_Очистить.Location = New System.Drawing.Point(22, 11)
        Me.btn_Очистить.Name = "btn_Очистить"
        Me.btn_Очистить.Size = New System.Drawing.Size(108, 30)
        Me.btn_Очистить.TabIndex = 5
        Me.btn_Очистить.Text = "Очистить"
        Me.btn_Очистить.UseVisualStyleBackColor = True
        '
        'lbl_NamePath
        '
        Me.lbl_NamePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_NamePath.AutoSize = True
        Me.lbl_NamePath.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbl_NamePath.Location = New System.Drawing.Point(43, 88)
        Me.lbl_NamePath.Name = "lbl_NamePath"
        Me.lbl_NamePath.Size = New System.Drawing.Size(381, 16)
        Me.lbl_NamePath.TabIndex = 0
        Me.lbl_NamePath.Text = "Арендная плата"
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(43, 152)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(381, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Фактические объёмы заготовки древесины"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(43, 184)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(381, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Фактические объёмы заготовки не древесины"
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(43, 216)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(381, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Фактические объёмы мероприятий и суммы расходов"
        '
        'CheckBox_АрПлата
        '
        Me.CheckBox_АрПлата.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox_АрПлата.AutoSize = True
        Me.CheckBox_АрПлата.Location = New System.Drawing.Point(22, 87)
        Me.CheckBox_АрПлата.Name = "CheckBox_АрПлата"
        Me.CheckBox_АрПлата.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_АрПлата.TabIndex = 10
        Me.CheckBox_АрПлата.UseVisualStyleBackColor = True
        '
        'CheckBox_Мероприятия
        '
        Me.CheckBox_Мероприятия.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox_Мероприятия.AutoSize = True
        Me.CheckBox_Мероприятия.Location = New System.Drawing.Point(22, 215)
        Me.CheckBox_Мероприятия.Name = "CheckBox_Мероприятия"
        Me.CheckBox_Мероприятия.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_Мероприятия.TabIndex = 11
        Me.CheckBox_Мероприятия.UseVisualStyleBackColor = True
        '
        'CheckBox_Недревесина
        '
        Me.CheckBox_Недревесина.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox_Недревесина.AutoSize = True
        Me.CheckBox_Недревесина.Location = New System.Drawing.Point(22, 183)
        Me.CheckBox_Недревесина.Name = "CheckBox_Недревесина"
        Me.CheckBox_Недревесина.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_Недревесина.TabIndex = 12
        Me.CheckBox_Недревесина.UseVisualStyleBackColor = True
        '
        'CheckBox_Древесина
        '
        Me.CheckBox_Древесина.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox_Древесина.AutoSize = True
        Me.CheckBox_Древесина.Location = New System.Drawing.Point(22, 151)
        Me.CheckBox_Древесина.Name = "CheckBox_Древесина"
        Me.CheckBox_Древесина.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_Древесина.TabIndex = 13
        Me.CheckBox_Древесина.UseVisualStyleBackColor = True
        '
        'CheckBox_Нарушения
        '
        Me.CheckBox_Нарушения.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox_Нарушения.AutoSize = True
        Me.CheckBox_Нарушения.Location = New System.Drawing.Point(22, 119)
        Me.CheckBox_Нарушения.Name = "CheckBox_Нарушения"
        Me.CheckBox_Нарушения.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_Нарушения.TabIndex = 14
        Me.CheckBox_Нарушения.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 228.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btn_Очистить, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(43, 235)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(381, 52)
        Me.TableLayoutPanel1.TabIndex = 15
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Maroon
        Me.Button1.Location = New System.Drawing.Point(213, 11)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(108, 30)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Отмена"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'frmИзменитьГод
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 295)
        Me.Controls.Add(Me.tbltPanel_Base)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmИзменитьГод"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Изменить год"
        Me.tbltPanel_Base.ResumeLayout(False)
        Me.tbltPanel_Base.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbltPanel_Base As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbl_NamePath As System.Windows.Forms.Label
    Friend WithEvents lbl_Files As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn_Очистить As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_АрПлата As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Мероприятия As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Недревесина As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Древесина As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Нарушения As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
