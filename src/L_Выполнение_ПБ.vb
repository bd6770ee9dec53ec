''' <summary>
''' Окно «Выполнение…», которое отчёты показывают, пока работают.
''' </summary>
Public Class L_Выполнение_ПБ
    ' Отчёты не отдают управление циклу сообщений, поэтому надпись перерисовывается сразу.
    Private Sub LabelFile_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabelFile.TextChanged
        LabelFile.Refresh()
    End Sub
End Class
