<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class L_Выполнение_ПБ
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelFile = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LabelFile
        '
        Me.LabelFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelFile.Name = "LabelFile"
        Me.LabelFile.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'L_Выполнение_ПБ
        '
        Me.ClientSize = New System.Drawing.Size(420, 90)
        Me.ControlBox = False
        Me.Controls.Add(Me.LabelFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "L_Выполнение_ПБ"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Выполнение…"
        Me.TopMost = True
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents LabelFile As System.Windows.Forms.Label
End Class
