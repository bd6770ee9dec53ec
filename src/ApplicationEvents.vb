Namespace My
    ' Главная форма программы — экземпляр по умолчанию frmГлавная.
    Partial Friend Class MyApplication
        Public Sub New()
            ' Windows mode makes My.User report the signed-in Windows account.
            MyBase.New(ApplicationServices.AuthenticationMode.Windows)
            ' The process exits as soon as the main form closes, even if other forms are still
            ' open.
            Me.ShutdownStyle = ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Pr_6BRIDEMEX_tmp.frmГлавная
        End Sub
    End Class
End Namespace
