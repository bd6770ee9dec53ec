Imports System.Data.OleDb

''' <summary>
''' Dialog that lists the lease user's other contracts in the same forestry and copies the chosen
''' one into the parent form's old-contract fields. Load reads Id_LP, numDog, dateDog and cLesDog,
''' so they must be set before the form is shown, and parentMe must be set before the import button
''' is pressed.
''' </summary>
Public Class frmДобавитьСтарыйДоговор

    Public Property parentMe As frmВводПравкаДоговора
    Public Property Id_LP As String
    Public Property numDog As String
    Public Property dateDog As String
    Public Property cLesDog As String
    ''' <summary>
    ''' Set to True when loading fails or finds no rows, so the caller can tell that nothing could
    ''' be chosen.
    ''' </summary>
    Public Property err As Boolean
    Dim strMain As Object
    ''' <summary>
    ''' All-String copy of the query result. It feeds the combo box and is searched again on import.
    ''' </summary>
    Dim dt As DataTable

    ''' <summary>
    ''' Другие договоры того же лесопользователя в том же лесничестве, не позже текущего: столбцы
    ''' 0 номер, 1 дата (текст), 2 код основания, 3 основание.
    ''' </summary>
    Private Sub frmДобавитьСтарыйДоговор_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' OleDb binds "?" markers by position only, so the Add calls below must stay in this
        ' order: region, forestry, user, excluded number, date cutoff. Sorting by date DESC puts
        ' the newest contract first in the list.
        Dim query As String = "SELECT D.НомерДоговора, D.ДатаДоговора, D.КодОснованияПредоставленияУчастка, S.ОснованиеПредоставленияУчастка" &
                              " FROM Договоры AS D LEFT JOIN Сп_ОснованиеПредоставленияУчастка AS S ON D.КодОснованияПредоставленияУчастка = S.КодОснованияПредоставленияУчастка" &
                              " WHERE D.КодСубъектаРФ=? AND D.КодЛесничества=? AND D.Id_LP=? AND D.НомерДоговора<>? AND D.ДатаДоговора<=? ORDER BY D.ДатаДоговора DESC;"
        Try
            Dim dtBD As New DataTable
            Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
                cn.Open()
                Using da As New OleDbDataAdapter(query, cn)
                    ' Joining with "" turns a Nothing value into an empty string, so every text
                    ' parameter is passed as a String.
                    da.SelectCommand.Parameters.AddWithValue("?", "" & codeSub)
                    da.SelectCommand.Parameters.AddWithValue("?", "" & cLesDog)
                    da.SelectCommand.Parameters.AddWithValue("?", "" & Id_LP)
                    da.SelectCommand.Parameters.AddWithValue("?", "" & numDog)
                    ' Only the date part is kept, so a dateDog of "15.03.2020 14:00" compares as
                    ' midnight of 15.03.2020. A dateDog that CDate cannot parse throws here and
                    ' ends up in the Catch.
                    da.SelectCommand.Parameters.Add("?", OleDbType.Date).Value = CDate(dateDog).Date
                    da.Fill(dtBD)
                End Using
            End Using
            ' String columns give fixed date formatting, and they let Field(Of String) work in
            ' btn_Импорт_Click.
            dt = New DataTable("СтарыеДоговоры")
            For Each col As String In {"НомерДоговора", "ДатаДоговора", "КодОснованияПредоставленияУчастка", "ОснованиеПредоставленияУчастка"}
                dt.Columns.Add(col, GetType(String))
            Next
            ' A null date becomes "". Other null columns also become "" through ToString. A date
            ' of 7 May 2019 is stored as "07.05.2019".
            For Each rw As DataRow In dtBD.Rows
                dt.Rows.Add(rw(0).ToString, IIf(IsDBNull(rw(1)), "", Format(CDate(rw(1)), "dd.MM.yyyy")), rw(2).ToString, rw(3).ToString)
            Next
            cmbox_OldContracts.DisplayMember = "НомерДоговора"
            cmbox_OldContracts.DataSource = dt
            err = dt.Rows.Count = 0
            If err Then
                MsgBox("У лесопользователя нет других договоров в этом лесничестве!", MsgBoxStyle.Information, "Отмена")
                Me.Close()
            End If
        Catch ex As Exception
            ' Unlike the empty-result case, the form is not closed here.
            err = True
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка при выборе договоров")
        End Try
    End Sub

    ''' <summary>
    ''' SelectedItem is a DataRowView. This handler also runs when the data source is bound, so the
    ''' boxes show the first row at once.
    ''' </summary>
    Private Sub cmbox_OldContracts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbox_OldContracts.SelectedIndexChanged
        If DirectCast(sender, ComboBox).Items.Count > 0 AndAlso DirectCast(sender, ComboBox).SelectedItem IsNot Nothing Then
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
            ' Checks the selected number against dt with an exact string comparison.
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
                ' The same message appears in both failure branches.
                MsgBox("Такого номера договора нет в базе!", MsgBoxStyle.Information, "Отмена")
            End If

        Else
            MsgBox("Такого номера договора нет в базе!", MsgBoxStyle.Information, "Отмена")
        End If
    End Sub
End Class
