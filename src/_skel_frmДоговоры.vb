' TEMPORARY compile skeleton: replaced by the real frmДоговоры and frmИмпорт
Public Class frmДоговоры
    Inherits Form
    Friend WithEvents dtGrid As DataGridView
End Class
Public Class frmИмпорт
    Inherits Form
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents ProgressBar2 As ProgressBar
End Class
