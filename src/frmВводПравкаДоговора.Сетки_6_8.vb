' Applies display and edit locks to three grids as their rows are painted, and keeps derived
' values in the characteristics table consistent after a cell in the second grid changes. The
' paint handlers read flags and codes from each row and grey out and lock whole rows or single
' cells; header rows whose activity code contains "0000" are drawn bold on a blue background. The
' change handler assumes grid rows line up one-to-one with rows of ds.Tables("Характеристика"),
' because it finds indices in the table and uses them on the grid. It fills code 1100 from its
' sources, rolls child values up into parents, checks two upper bounds and recalculates
' per-thousand ratios.
Partial Public Class frmВводПравкаДоговора
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs before each row is drawn, so the styling and locks are reapplied on every repaint. The
    ''' header check wins over the access flag, and the line-code cell locks below apply on top of
    ''' either.
    ''' </summary>
    Private Sub dtGrid_6_RowPrePaint(sender As Object, e As DataGridViewRowPrePaintEventArgs) Handles dtGrid_6.RowPrePaint
        Try

            Dim i As Integer = e.RowIndex

            Dim FormType As Boolean = False
            Dim sZP1 As String = ""

            ' A false "Доступ" value makes the row read-only unless it is already handled as a
            ' header row.
            FormType = sender.Rows(i).Cells("Доступ").Value

            sZP1 = sender.Rows(i).Cells("КодВидыМероприятий").Value

            If sZP1.Contains("0000") Then
                sender.Rows(i).DefaultCellStyle.BackColor = Color.LightSteelBlue
                If sender.Rows(i).DefaultCellStyle.Font IsNot ЖирныйШрифт Then sender.Rows(i).DefaultCellStyle.Font = ЖирныйШрифт
                sender.Rows(i).ReadOnly = True

            ElseIf FormType = False Then
                sender.Rows(i).DefaultCellStyle.BackColor = Color.Gainsboro
                sender.Rows(i).ReadOnly = True
            End If

            ' Rows with these line codes keep their amount cell locked even when the row itself is
            ' editable; the checks read dtGrid_6 directly rather than sender.
            If {"211", "213", "350", "360", "370", "380", "390", "400", "410", "420", "432", "434"}.Contains(dtGrid_6.Rows(i).Cells("КодСтроки").Value.ToString) Then
                sender.Rows(i).Cells("СуммаРасходов").Style.BackColor = Color.Gainsboro
                sender.Rows(i).Cells("СуммаРасходов").ReadOnly = True
            End If

            If {"460", "480", "470"}.Contains(dtGrid_6.Rows(i).Cells("КодСтроки").Value.ToString) Then
                sender.Rows(i).Cells("ОбъёмУстанЕжегод").Style.BackColor = Color.Gainsboro
                sender.Rows(i).Cells("ОбъёмУстанЕжегод").ReadOnly = True
            End If

            If {"470"}.Contains(dtGrid_6.Rows(i).Cells("КодСтроки").Value.ToString) Then
                sender.Rows(i).Cells("ФактВыполнение").Style.BackColor = Color.Gainsboro
                sender.Rows(i).Cells("ФактВыполнение").ReadOnly = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка при перерисовке 6й вкладки")
        End Try
    End Sub

    ''' <summary>
    ''' A row with an empty unit of measure gets only its violation-volume cell greyed and locked;
    ''' other cells are left unchanged.
    ''' </summary>
    Private Sub dtGrid_7_RowPrePaint(sender As Object, e As DataGridViewRowPrePaintEventArgs) Handles dtGrid_7.RowPrePaint
        Try
            Dim i As Integer = e.RowIndex

            Dim sEd As String = ""
            sEd = sender.Rows(i).Cells("ЕдИзм").Value.ToString
            If sEd = "" Then
                dtGrid_7.Rows(i).Cells("ОбъемНарушения").Style.BackColor = Color.Gainsboro
                dtGrid_7.Rows(i).Cells("ОбъемНарушения").ReadOnly = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка при перерисовке 7й вкладки")
        End Try
    End Sub

    ''' <summary>
    ''' Same access rule as the sixth grid, without header styling and without a Try, so an
    ''' exception here leaves the paint event unhandled.
    ''' </summary>
    Private Sub dtGrid_8_RowPrePaint(sender As Object, e As DataGridViewRowPrePaintEventArgs) Handles dtGrid_8.RowPrePaint

        Dim i As Integer = e.RowIndex
        Dim bFormType As Boolean = False
        Dim sZP1 As String = ""
        bFormType = sender.Rows(i).Cells("Доступ").Value

        If bFormType = False Then
            sender.Rows(i).DefaultCellStyle.BackColor = Color.Gainsboro
            sender.Rows(i).ReadOnly = True
        End If
    End Sub

#Region "2"
    ''' <summary>
    ''' Recomputes dependent values whenever any cell of the second grid changes; several writes
    ''' below raise this event again, so it can run recursively for other rows.
    ''' </summary>
    Private Sub dtGrid_2_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dtGrid_2.CellValueChanged
        Dim r As Integer
        Dim sName As String = ""
        Dim iCode As Integer, iCodeSumm1 As Integer, iCodeSumm2 As Integer, iCodeSumm3 As Integer
        Dim sCode As String = ""
        Dim sCode_Common As String = ""
        Dim sCodes As String() = {"1200", "1210", "1211", "1220", "1221", "1300", "1310", "1320", "1330", "1340", "2000", "2100", "2110", "2120", "2130", "2140", "2200", "2210", "2220", "2230", "2240", "3000", "3100", "3200", "3300"}

        Try
            If e.RowIndex >= 0 Then
                sCode = ds.Tables("Характеристика").Rows(e.RowIndex)("КодХарактеристики").ToString
                ' Select(...)(0) takes the first matching row; if any of these codes is absent,
                ' the indexing throws and the Catch reports the full exception.
                iCodeSumm1 = ds.Tables("Характеристика").Rows.IndexOf(ds.Tables("Характеристика").Select(String.Format("КодХарактеристики='{0}'", "1190"))(0))
                iCodeSumm2 = ds.Tables("Характеристика").Rows.IndexOf(ds.Tables("Характеристика").Select(String.Format("КодХарактеристики='{0}'", "1170"))(0))
                iCodeSumm3 = ds.Tables("Характеристика").Rows.IndexOf(ds.Tables("Характеристика").Select(String.Format("КодХарактеристики='{0}'", "1200"))(0))
                iCode = ds.Tables("Характеристика").Rows.IndexOf(ds.Tables("Характеристика").Select(String.Format("КодХарактеристики='{0}'", "1300"))(0))

                r = ds.Tables("Характеристика").Rows.IndexOf(ds.Tables("Характеристика").Select(String.Format("КодХарактеристики='{0}'", "1100"))(0))

                ' Code 1100 takes the first non-empty numeric value of 1190, then 1170, otherwise
                ' 1200 plus 1300 with empty counted as 0. Example: 1190 and 1170 empty, 1200 = 5,
                ' 1300 = 3 gives 1100 = 8.
                If dtGrid_2.Rows(iCodeSumm1).Cells("Значение").Value.ToString <> "" And IsNumeric(dtGrid_2.Rows(iCodeSumm1).Cells("Значение").Value.ToString) Then
                    ds.Tables("Характеристика").Rows(r)("Значение") = CDbl(dtGrid_2.Rows(iCodeSumm1).Cells("Значение").Value.ToString)
                ElseIf dtGrid_2.Rows(iCodeSumm2).Cells("Значение").Value.ToString <> "" And IsNumeric(dtGrid_2.Rows(iCodeSumm2).Cells("Значение").Value.ToString) Then
                    ds.Tables("Характеристика").Rows(r)("Значение") = CDbl(dtGrid_2.Rows(iCodeSumm2).Cells("Значение").Value.ToString)
                ElseIf IsNumeric(dtGrid_2.Rows(iCodeSumm3).Cells("Значение").Value.ToString) Or IsNumeric(dtGrid_2.Rows(iCode).Cells("Значение").Value.ToString) Then
                    ds.Tables("Характеристика").Rows(r)("Значение") = (If(dtGrid_2.Rows(iCodeSumm3).Cells("Значение").Value.ToString <> "", CDbl(dtGrid_2.Rows(iCodeSumm3).Cells("Значение").Value), 0)) + (If(dtGrid_2.Rows(iCode).Cells("Значение").Value.ToString <> "", CDbl(dtGrid_2.Rows(iCode).Cells("Значение").Value), 0))
                End If
                Dim dSumm As Double = 0
                Dim OldSumm As Double = 0
                Dim sSumm As String = dtGrid_2.Rows(e.RowIndex).Cells("Сумма").Value.ToString
                ' An entered zero is replaced by an empty value; that assignment fires this event
                ' again for the same cell, and the current pass stops.
                If dtGrid_2.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString = "0" Then
                    dtGrid_2.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
                    Exit Sub
                End If
                ' "Сумма" holds the code of the parent row this row is totalled into; an empty
                ' value means the row has no parent.
                If sSumm <> "" Then
                    dSumm = 0
                    ' Adds the edited column over every row sharing the same parent, counting
                    ' unparsable or empty cells as 0. Example: siblings 1.5 and 2.25 give a parent
                    ' value of 3.75.
                    For i As Integer = 0 To dtGrid_2.Rows.Count - 1
                        If dtGrid_2.Rows(i).Cells("Сумма").Value.ToString = sSumm Then
                            OldSumm = 0
                            Double.TryParse(Convert.ToString(dtGrid_2.Rows(i).Cells(e.ColumnIndex).Value), OldSumm)
                            dSumm += OldSumm
                        End If
                    Next
                    If ds.Tables("Характеристика").Select(String.Format("КодХарактеристики='{0}'", sSumm)).Count > 0 Then
                        iCode = ds.Tables("Характеристика").Rows.IndexOf(ds.Tables("Характеристика").Select(String.Format("КодХарактеристики='{0}'", sSumm))(0))
                        If iCode <> -1 Then
                            ' Writing through the grid cell for these three parents raises this
                            ' event for the parent row, so its total cascades to its own parent;
                            ' other parents are written straight to the table at the same column
                            ' index, and a zero total becomes empty.
                            If {"1200", "1300", "2200"}.Contains(sSumm) Then
                                sender.Rows(iCode).Cells("Значение").Value = IIf(dSumm = 0, DBNull.Value, Math.Round(dSumm, 5))
                            Else
                                ds.Tables("Характеристика").Rows(iCode).Item(e.ColumnIndex) = IIf(dSumm = 0, "", Math.Round(dSumm, 5))
                            End If
                        End If
                    End If
                Else
                    ' Codes 1211 and 1221 must not exceed the value in the row directly above; a
                    ' larger entry is rejected with a message and cleared.
                    If {"1211", "1221"}.Contains(sCode) Then
                        Double.TryParse(Convert.ToString(ds.Tables("Характеристика").Rows(e.RowIndex)("Значение")), OldSumm)
                        Double.TryParse(Convert.ToString(ds.Tables("Характеристика").Rows(e.RowIndex - 1)("Значение")), dSumm)
                        If OldSumm > dSumm Then
                            MsgBox(String.Format("Значение показателя [{0}] должно быть меньше [{1}]", Trim(ds.Tables("Характеристика").Rows(e.RowIndex)("Наименование")), Trim(ds.Tables("Характеристика").Rows(e.RowIndex - 1)("Наименование"))), MsgBoxStyle.Exclamation, "Ошибка ввода")
                            ds.Tables("Характеристика").Rows(e.RowIndex)("Значение") = DBNull.Value
                            Exit Sub
                        End If
                    End If
                End If


                ' The ratio row is "3" followed by the third digit minus one and "00", computed as
                ' the 22x0 value times 1000 divided by the 21x0 value. Example: editing 2130 with
                ' 2130 = 50 and 2230 = 4 sets 3200 to 80.0.
                If {"2120", "2130", "2140", "2220", "2230", "2240"}.Contains(sCode) Then
                    sCode_Common = "3" & (CInt(Mid(sCode, 3, 1)) - 1).ToString & "00"
                    iCode = ds.Tables("Характеристика").Rows.IndexOf(ds.Tables("Характеристика").Select(String.Format("КодХарактеристики='{0}'", sCode_Common))(0))
                    iCodeSumm1 = ds.Tables("Характеристика").Rows.IndexOf(ds.Tables("Характеристика").Select("КодХарактеристики='" & "21" & Mid(sCode, 3, 1) & "0'")(0))
                    iCodeSumm2 = ds.Tables("Характеристика").Rows.IndexOf(ds.Tables("Характеристика").Select("КодХарактеристики='" & "22" & Mid(sCode, 3, 1) & "0'")(0))

                    ' The ratio is only computed when both source values are filled; otherwise the
                    ' ratio row is cleared.
                    If ds.Tables("Характеристика").Rows(iCodeSumm1)("Значение").ToString <> "" And ds.Tables("Характеристика").Rows(iCodeSumm2)("Значение").ToString <> "" Then
                        dSumm = 0
                        OldSumm = 0
                        Double.TryParse(Convert.ToString(ds.Tables("Характеристика").Rows(iCodeSumm1)("Значение")), dSumm)
                        Double.TryParse(Convert.ToString(ds.Tables("Характеристика").Rows(iCodeSumm2)("Значение")), OldSumm)
                        ds.Tables("Характеристика").Rows(iCode)("Значение") = Math.Round(OldSumm * 1000 / dSumm, 1)
                    Else
                        ds.Tables("Характеристика").Rows(iCode)("Значение") = DBNull.Value
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "Ошибка на 2й вкладке CellValueChanged")
        End Try
    End Sub

#End Region


End Class
