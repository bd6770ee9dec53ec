<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmДобавитьСтарыйДоговор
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
        Me.tbltPanel_Base = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_NamePath = New System.Windows.Forms.Label()
        Me.lbl_Files = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn_Импорт = New System.Windows.Forms.Button()
        Me.txtbox_DateContract = New System.Windows.Forms.TextBox()
        Me.txtbox_ModeUsed = New System.Windows.Forms.TextBox()
        Me.cmbox_OldContracts = New System.Windows.Forms.ComboBox()
        Me.tbltPanel_Base.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbltPanel_Base
        '
        Me.tbltPanel_Base.ColumnCount = 3
        Me.tbltPanel_Base.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.tbltPanel_Base.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbltPanel_Base.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.tbltPanel_Base.Controls.Add(Me.lbl_NamePath, 1, 1)
        Me.tbltPanel_Base.Controls.Add(Me.lbl_Files, 1, 3)
        Me.tbltPanel_Base.Controls.Add(Me.Label6, 0, 0)
        Me.tbltPanel_Base.Controls.Add(Me.Label1, 1, 5)
        Me.tbltPanel_Base.Controls.Add(Me.btn_Импорт, 1, 7)
        Me.tbltPanel_Base.Controls.Add(Me.txtbox_DateContract, 1, 4)
        Me.tbltPanel_Base.Controls.Add(Me.txtbox_ModeUsed, 1, 6)
        Me.tbltPanel_Base.Controls.Add(Me.cmbox_OldContracts, 1, 2)
        Me.tbltPanel_Base.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbltPanel_Base.Location = New System.Drawing.Point(0, 0)
        Me.tbltPanel_Base.Name = "tbltPanel_Base"
        Me.tbltPanel_Base.RowCount = 8
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbltPanel_Base.Size = New System.Drawing.Size(359, 296)
        Me.tbltPanel_Base.TabIndex = 1
        '
        'lbl_NamePath
        '
        Me.lbl_NamePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_NamePath.AutoSize = True
        Me.lbl_NamePath.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbl_NamePath.Location = New System.Drawing.Point(26, 56)
        Me.lbl_NamePath.Name = "lbl_NamePath"
        Me.lbl_NamePath.Size = New System.Drawing.Size(307, 16)
        Me.lbl_NamePath.TabIndex = 0
        Me.lbl_NamePath.Text = "Номер договора (предыдущий):"
        '
        'lbl_Files
        '
        Me.lbl_Files.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Files.AutoSize = True
        Me.lbl_Files.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbl_Files.Location = New System.Drawing.Point(26, 120)
        Me.lbl_Files.Name = "lbl_Files"
        Me.lbl_Files.Size = New System.Drawing.Size(307, 16)
        Me.lbl_Files.TabIndex = 0
        Me.lbl_Files.Text = "Дата договора (предыдущий):"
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
        Me.Label6.Size = New System.Drawing.Size(359, 40)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Выбор предыдущего договора"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(26, 184)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(307, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Основание предоставления (предыдущий):"
        '
        'btn_Импорт
        '
        Me.btn_Импорт.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_Импорт.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_Импорт.ForeColor = System.Drawing.Color.Maroon
        Me.btn_Импорт.Location = New System.Drawing.Point(125, 249)
        Me.btn_Импорт.Name = "btn_Импорт"
        Me.btn_Импорт.Size = New System.Drawing.Size(108, 30)
        Me.btn_Импорт.TabIndex = 5
        Me.btn_Импорт.Text = "Добавить"
        Me.btn_Импорт.UseVisualStyleBackColor = True
        '
        'txtbox_DateContract
        '
        Me.txtbox_DateContract.Location = New System.Drawing.Point(26, 139)
        Me.txtbox_DateContract.Name = "txtbox_DateContract"
        Me.txtbox_DateContract.ReadOnly = True
        Me.txtbox_DateContract.Size = New System.Drawing.Size(307, 20)
        Me.txtbox_DateContract.TabIndex = 8
        '
        'txtbox_ModeUsed
        '
        Me.txtbox_ModeUsed.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbox_ModeUsed.Location = New System.Drawing.Point(26, 203)
        Me.txtbox_ModeUsed.Name = "txtbox_ModeUsed"
        Me.txtbox_ModeUsed.ReadOnly = True
        Me.txtbox_ModeUsed.Size = New System.Drawing.Size(307, 20)
        Me.txtbox_ModeUsed.TabIndex = 8
        '
        'cmbox_OldContracts
        '
        Me.cmbox_OldContracts.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbox_OldContracts.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbox_OldContracts.FormattingEnabled = True
        Me.cmbox_OldContracts.Location = New System.Drawing.Point(26, 75)
        Me.cmbox_OldContracts.Name = "cmbox_OldContracts"
        Me.cmbox_OldContracts.Size = New System.Drawing.Size(307, 21)
        Me.cmbox_OldContracts.TabIndex = 9
        '
        'frmДобавитьСтарыйДоговор
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(359, 296)
        Me.Controls.Add(Me.tbltPanel_Base)
        Me.Name = "frmДобавитьСтарыйДоговор"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Выберите договор"
        Me.tbltPanel_Base.ResumeLayout(False)
        Me.tbltPanel_Base.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbltPanel_Base As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbl_Files As System.Windows.Forms.Label
    Friend WithEvents btn_Импорт As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lbl_NamePath As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtbox_DateContract As System.Windows.Forms.TextBox
    Friend WithEvents txtbox_ModeUsed As System.Windows.Forms.TextBox
    Friend WithEvents cmbox_OldContracts As System.Windows.Forms.ComboBox
End Class
