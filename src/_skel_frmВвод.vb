' TEMPORARY compile skeleton: replaced by the real frmВводПравкаДоговора designer (InitializeComponent)
Partial Class frmВводПравкаДоговора
    Private Sub InitializeComponent()
    End Sub
End Class
