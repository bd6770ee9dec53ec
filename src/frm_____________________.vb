Imports System.Data.OleDb

Public Class frmДобавитьСтарыйДоговор

    Public Property parentMe As frmВводПравкаДоговора
    Public Property Id_LP As String
    Public Property numDog As String
    Public Property dateDog As String
    Public Property cLesDog As String
    Public Property err As Boolean
    Dim strMain As Object
    Dim dt As DataTable

    Private Sub cmbox_OldContracts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbox_OldContracts.SelectedIndexChanged
        If DirectCast(sender, ComboBox).Items.Count > 0 Then
            ' Items are indexed by column position: 0 number, 1 date, 2 basis key, 3 basis text
            ' shown here.
            txtbox_DateContract.Text = DirectCast(sender, ComboBox).SelectedItem(1)
            txtbox_ModeUsed.Text = DirectCast(sender, ComboBox).SelectedItem(3)
        End If
    End Sub

 
    Private Sub btn_Импорт_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Импорт.Click
        ' SelectedItem is Nothing when typed text matches no list item, and that case gets the
        ' same message.
        If Not IsNothing(cmbox_OldContracts.SelectedItem) Then
            Dim allRowsContract = From rw In dt
                                 Where rw.Field(Of String)("НомерДоговора") = (cmbox_OldContracts.SelectedItem(0).ToString)
                                 Select rw.Field(Of String)("НомерДоговора")

            Dim ls As List(Of String) = allRowsContract.ToList

            If ls.Count > 0 Then
                parentMe.txtbox_НомерДоговораСтар.Text = cmbox_OldContracts.SelectedItem(0)
                parentMe.datepicker_ДатаДоговораСтар.Text = cmbox_OldContracts.SelectedItem(1)
                ' Column 2, not the shown text in column 3, goes to SelectedValue, so the parent
                ' list matches by value.
                parentMe.cmbox_ОснованиеПредСтар.SelectedValue = cmbox_OldContracts.SelectedItem(2)
                ' The dialog closes only after the parent fields are filled.
                Me.Close()
            Else
                MsgBox("Такого номера договора нет в базе!", MsgBoxStyle.Information, "Отмена")
            End If

        Else
            MsgBox("Такого номера договора нет в базе!", MsgBoxStyle.Information, "Отмена")
        End If
    End Sub
End Class
