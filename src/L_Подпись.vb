Partial Module L_Аналитика
    ''' <summary>
    ''' Пишет строки подписи отчёта в лист, начиная с ячейки (myRow, myCol). Ошибок не выбрасывает.
    ''' </summary>
    Public Sub L_Подпись(ByVal myWS As Object, ByVal myRow As Integer, ByVal myCol As Integer)
        Try
            myWS.Cells(myRow, myCol).Value = "Руководитель  ____________  (подпись)  ____________________  (Ф.И.О.)"
            myWS.Cells(myRow + 2, myCol).Value = "Исполнитель  ____________________  (Ф.И.О.)   тел. ______________"
            myWS.Cells(myRow + 4, myCol).Value = "«____» ____________ 20___ г."
        Catch ex As Exception
        End Try
    End Sub
End Module
