Partial Public Class frmВводПравкаДоговора
    Inherits System.Windows.Forms.Form

End Class
