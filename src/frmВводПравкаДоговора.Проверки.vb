' Partial form logic that validates contract data and keeps the entry controls in step with the
' dataset `ds`. The checks return False or a message text rather than throwing. Exceptions are
' caught and turned into those same results. Several routines use a row's position in the
' "Характеристика" table directly as a row index in `dtGrid_2`, so the grid must list that table's
' rows in the same order. Other routines derive table codes from control names and tick checkboxes
' or colour labels from the volume tables. The basis combo box rebuilds the list in
' `cmbox_ВидПользования` from a comma-separated code list stored in the basis directory.
Partial Public Class frmВводПравкаДоговора
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False when the selected basis value is "6" and at least one usage checkbox in the
    ''' list is ticked, and also on any exception; otherwise True. `chbox_01000` is not in the list,
    ''' so it never affects the result.
    ''' </summary>
    Private Function m_ПроверитьКонтроль124() As Boolean
        Try
            Dim haveUsage = False
            For Each it As CheckBox In {chbox_02000, chbox_03000, chbox_04000, chbox_05000, chbox_06000, chbox_20000,
                                     chbox_07000, chbox_08000, chbox_09000, chbox_10000, chbox_11000, chbox_12000,
                                     chbox_13000, chbox_14000, chbox_15000, chbox_16000, chbox_17000, chbox_18000, chbox_19000}
                ' One ticked box is enough to decide, so the loop stops at the first one.
                If it.CheckState = CheckState.Checked Then haveUsage = True : Exit For
            Next
            If cmbox_ОснованиеПредоставления.SelectedValue = "6" And haveUsage Then Return False
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns False as soon as characteristic 3100, 3200 or 3300 holds a number above 700, e.g.
    ''' "750". A DBNull or non-numeric value counts as no value: TryParse leaves 0 and the check
    ''' passes. Any exception, such as a code missing from the table, shows its message and returns
    ''' False.
    ''' </summary>
    Private Function m_ПроверитьПредупреждениеСрЗапасДревесины() As Boolean
        Try
            Dim index As INTEGER
            Dim numVal As Double = 0

            Dim sT As String = "Характеристика"
            Dim codes() As String = {"3100", "3200", "3300"}
            For Each s As String In codes
                index = ds.Tables("Характеристика").Rows.IndexOf(ds.Tables("Характеристика").Select(String.Format("КодХарактеристики='{0}'", s))(0))
                If index = -1 Then MsgBox("Ошибка в разделе 2:" & vbCrLf & _
                                          "Не могу найти в справочнике строки " & s & "!", _
                                          MsgBoxStyle.Exclamation, "Ошибки")
                numVal = 0
                ' DBNull means the field is empty, so there is nothing to compare.
                If ds.Tables(sT).Rows(index)("Значение") IsNot DBNull.Value Then
                    Double.TryParse(ds.Tables(sT).Rows(index)("Значение"), numVal)
                    If numVal > 700 Then Return False
                End If
            Next
            Return True
        Catch ex As Exception
            MsgBox("Ошибка в разделе 2:" & vbCrLf & _
                                          ex.Message, _
                                          MsgBoxStyle.Exclamation, "Ошибки")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns "" on success or an error text. Each usage checkbox maps to a table row through the
    ''' code after its 6-character "chbox_" prefix: "chbox_14000" gives "14000". Only `chbox_01000`
    ''' reads the timber-volume table; all others read the non-timber table. A box ends up ticked,
    ''' and its label black, only when that row has data.
    ''' </summary>
    Private Function m_ЗаполнитьВид_dtGrid() As String
        Try
            ' Starts disabled; only a filled 14000 row turns these back on during the loop.
            CheckBox_линейные.Enabled = False : Label29.Enabled = False
            Dim table As String = ""
            Dim index As Integer = 0
            Dim IsUsage As Boolean = True
            Dim fillCheck As Boolean = False
            Dim lblFill As Label
            For Each ch As CheckBox In {chbox_01000, chbox_02000, chbox_03000, chbox_04000, chbox_05000, chbox_06000, chbox_20000,
                                        chbox_07000, chbox_08000, chbox_09000, chbox_10000, chbox_11000, chbox_12000,
                                        chbox_13000, chbox_14000, chbox_15000, chbox_16000, chbox_17000, chbox_18000, chbox_19000}
                ' IsUsage is recomputed per box, so it is True only for `chbox_01000`.
                IsUsage = (ch.Name = chbox_01000.Name)
                fillCheck = False
                table = IIf(IsUsage, "ОбъемыЗаготовкиДревесины", "ОбъемыЗаготовкиНеДревесины")
                Dim foundRows() As DataRow = ds.Tables(table).Select(String.Format("КодВидИcпользованияЛесов='{0}'", ch.Name.Substring(6)))
                index = If(foundRows.Length > 0, ds.Tables(table).Rows.IndexOf(foundRows(0)), -1)
                If index <> -1 Then
                    If IsUsage Then
                        ' DBNull.ToString gives "", so a null total counts as not filled.
                        fillCheck = ds.Tables(table).Rows(index)("ВсегоУстВсего").ToString <> ""
                    Else
                        ' Either the established area or the annual volume being present is enough
                        ' to mark the type as filled.
                        fillCheck = ds.Tables(table).Rows(index)("ПлощадьУстан").ToString <> "" Or _
                                    ds.Tables(table).Rows(index)("ОбъёмУстанЕжегод").ToString <> ""
                    End If
                    ' Relies on a label named "lbl_" plus the same code existing in this panel.
                    lblFill = TableLayoutPanel_1_ВидИспользования.Controls.Item("lbl_" & ch.Name.Substring(6))

                    lblFill.ForeColor = IIf(fillCheck, Color.Black, Color.Gray)

                    ch.CheckState = IIf(fillCheck, CheckState.Checked, CheckState.Unchecked)
                    If ch.Name = "chbox_14000" And ch.Checked = True Then
                        CheckBox_линейные.Enabled = True : Label29.Enabled = True
                    ElseIf ch.Name = "chbox_14000" And ch.Checked = False Then
                        ' Unticking 14000 also clears the linear-objects checkbox so it cannot
                        ' stay set while disabled.
                        CheckBox_линейные.Checked = False
                    End If
                Else
                    ' Stops at the first missing row; boxes processed before it keep their new
                    ' state.
                    Return "Не могу найти все нужные строки для заполнения вида использования! (Может быть, испорчен словарь или таблица)"
                End If
            Next
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    Private Sub CheckBox_НеЛесные_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox_НеЛесные.CheckedChanged
        Dim bCheck_ДальГа As Boolean = checkbox_ДальГа.CheckState = CheckState.Checked
        Dim controls_ As New List(Of String)
        Dim dtStructSp As New List(Of String)
        Dim lWhere As New List(Of String)
        controls_.Add("cmbox_ОснованиеПредоставления")
        controls_.Add("cmbox_ВидПользования")
        controls_.Add("cmbox_СрокДействия")

        dtStructSp.Add("Сп_ОснованиеПредоставленияУчастка")
        dtStructSp.Add("Сп_ВидПраваПользования")
        dtStructSp.Add("Сп_СрокДействия")

        lWhere.Add("КодОснованияПредоставленияУчастка='4' Or КодОснованияПредоставленияУчастка='5'")
        lWhere.Add("КодВидПраваПользования='1' or КодВидПраваПользования='3'")
        lWhere.Add("КодСрокДействия='5'")

        ' Grid rows are toggled only after step 3 has been saved.
        If saveStep_3 = False Then Exit Sub
        ' These table positions are used as `dtGrid_2` row indices below. A missing code makes
        ' Select return an empty array, and indexing it throws.
        Dim index_1_190 As Integer = ds.Tables("Характеристика").Rows.IndexOf(ds.Tables("Характеристика").Select(String.Format("КодХарактеристики='{0}'", "1190"))(0))
        Dim index_1_170 As Integer = ds.Tables("Характеристика").Rows.IndexOf(ds.Tables("Характеристика").Select(String.Format("КодХарактеристики='{0}'", "1170"))(0))
        ' Unticked: row 1190 is locked grey and the stored values of 1190 and 1100 are cleared,
        ' while row 1170 becomes editable (coral labels, white value cell).
        If CheckBox_НеЛесные.Checked = False Then
            dtGrid_2.Rows(index_1_190).ReadOnly = True
            dtGrid_2.Rows(index_1_190).DefaultCellStyle.BackColor = Color.Gainsboro
            dtGrid_2.Rows(index_1_190).Cells("Наименование").Style.BackColor = Color.Gainsboro
            dtGrid_2.Rows(index_1_190).Cells("ЕдИзм").Style.BackColor = Color.Gainsboro
            dtGrid_2.Rows(index_1_190).Cells("КодСтроки").Style.BackColor = Color.Gainsboro
            dtGrid_2.Rows(index_1_190).Cells("Значение").Style.BackColor = Color.Gainsboro
            ds.Tables("Характеристика").Rows(index_1_190)("Значение") = DBNull.Value
            Dim index_1_100 As Integer = ds.Tables("Характеристика").Rows.IndexOf(ds.Tables("Характеристика").Select(String.Format("КодХарактеристики='{0}'", "1100"))(0))
            ds.Tables("Характеристика").Rows(index_1_100)("Значение") = DBNull.Value

            dtGrid_2.Rows(index_1_170).Cells("Наименование").Style.BackColor = Color.Coral
            dtGrid_2.Rows(index_1_170).Cells("ЕдИзм").Style.BackColor = Color.Coral
            dtGrid_2.Rows(index_1_170).Cells("КодСтроки").Style.BackColor = Color.Coral
            dtGrid_2.Rows(index_1_170).Cells("Значение").Style.BackColor = Color.White
            dtGrid_2.Rows(index_1_170).ReadOnly = False
        Else
            dtGrid_2.Rows(index_1_190).ReadOnly = False
            dtGrid_2.Rows(index_1_190).Cells("Наименование").Style.BackColor = Color.Coral
            dtGrid_2.Rows(index_1_190).Cells("ЕдИзм").Style.BackColor = Color.Coral
            dtGrid_2.Rows(index_1_190).Cells("КодСтроки").Style.BackColor = Color.Coral
            dtGrid_2.Rows(index_1_190).Cells("Значение").Style.BackColor = Color.White

            dtGrid_2.Rows(index_1_170).DefaultCellStyle.BackColor = Color.Gainsboro
            dtGrid_2.Rows(index_1_170).Cells("Наименование").Style.BackColor = Color.Gainsboro
            dtGrid_2.Rows(index_1_170).Cells("ЕдИзм").Style.BackColor = Color.Gainsboro
            dtGrid_2.Rows(index_1_170).Cells("КодСтроки").Style.BackColor = Color.Gainsboro
            dtGrid_2.Rows(index_1_170).Cells("Значение").Style.BackColor = Color.Gainsboro
            dtGrid_2.Rows(index_1_170).ReadOnly = True

        End If
        ' Total area is recalculated after either branch because the editable rows have changed.
        n_ПересчитатьОбщПлощадь()
    End Sub

    ''' <summary>
    ''' Checks section 4 subtotals and returns the found problems as CRLF-joined lines, or "" if
    ''' none. For each area column and each digit d in 2, 3, 5, it compares the rows coded exactly d
    ''' with the row coded d followed by "0". Example for digit 2: rows "2" hold 5 and 7, giving max
    ''' 7 and sum 12. A value of 6 in row "20" fails the max check. A value of 15 fails the sum
    ''' check. A value of 10 passes.
    ''' </summary>
    Private Function m_ПроверитьПодСуммыРазд04() As String
        Try
            ' Rows are kept when their code starts with 2, 3 or 5, excluding 200; values are kept
            ' as strings, with DBNull becoming "".
            Dim dtContent = From rw In ds.Tables("ОбъемыЗаготовкиНеДревесины") _
                            Where (New String() {"2", "3", "5"}).Contains(Mid(rw("КодСтроки").ToString, 1, 1)) _
                                    And rw("КодСтроки").ToString <> "200" Select New With {.cd = rw("КодСтроки").ToString, _
                                                                                           .p1 = rw("ПлощадьУстан").ToString, _
                                                                                           .p2 = rw("ПлощадьФакИспольз").ToString}
            Dim lData = dtContent.ToList

            'строка с подсчетом проверок
            Dim sDgOut As String = ""
            Dim sCurCheck As String = ""
            Dim sField As String = ""
            Dim sCodeLine222 As String = ""
            Dim value As Decimal = 0
            'максимальные значения в строках 
            Dim maxFrom As Decimal = 0
            'максимальные суммы строк
            Dim maxTo As Decimal = 0

            Dim lSomeCodes As List(Of Decimal)
            For Each s As String In {"ПлощадьУстан", "ПлощадьФакИспольз"}
                sField = s
                For Each sCode In {"2", "3", "5"}
                    sCodeLine222 = sCode
                    maxFrom = 0

                    If sField = "ПлощадьУстан" Then
                        lSomeCodes = (From it In lData Where it.cd = sCodeLine222 And it.p1.Length > 0 Select Convert.ToDecimal(it.p1)).ToList
                    Else
                        lSomeCodes = (From it In lData Where it.cd = sCodeLine222 And it.p2.Length > 0 Select Convert.ToDecimal(it.p2)).ToList
                    End If

                    ' No component values means maxFrom stays 0, so any non-negative total passes
                    ' the first check.
                    If lSomeCodes.Count > 0 Then maxFrom = lSomeCodes.Max

                    If sField = "ПлощадьУстан" Then
                        maxTo = (From it In lData Where it.cd = sCodeLine222 And it.p1.Length > 0 Select Convert.ToDecimal(it.p1)).Sum
                    Else
                        maxTo = (From it In lData Where it.cd = sCodeLine222 And it.p2.Length > 0 Select Convert.ToDecimal(it.p2)).Sum
                    End If

                    'по второй строке массива
                    If sField = "ПлощадьУстан" Then
                        lSomeCodes = (From it In lData Where it.cd = sCodeLine222 & "0" And it.p1.Length > 0 Select Convert.ToDecimal(it.p1)).ToList
                    Else
                        lSomeCodes = (From it In lData Where it.cd = sCodeLine222 & "0" And it.p2.Length > 0 Select Convert.ToDecimal(it.p2)).ToList
                    End If

                    ' A missing or empty total row is treated as 0.
                    If lSomeCodes.Count = 0 Then value = 0 Else value = lSomeCodes(0)

                    ' The sum check runs only when the max check passes, so each digit and column
                    ' yields at most one message.
                    If maxFrom > value Then
                        If sField = "ПлощадьУстан" Then
                            sCurCheck = String.Format("- в разделе 4  в графе Площадь, установленная правоуст. документом, данные в строке {0}0 меньше данных в какой-либо из строк, её составляющих", sCodeLine222)
                        Else
                            sCurCheck = String.Format("- в разделе 4  в графе Площадь фактического использования данные в строке {0}0 меньше данных в какой-либо из строк, её составляющих", sCodeLine222)
                        End If
                        ' Identical messages are not repeated; a line break is added only between
                        ' messages.
                        If sDgOut.Contains(sCurCheck) = False Then sDgOut = sDgOut & IIf(sDgOut.Length > 0, vbCrLf, "") & sCurCheck
                    Else
                        If value > maxTo Then
                            If sField = "ПлощадьУстан" Then
                                sCurCheck = String.Format("- в разделе 4 в графе Площадь, установленная правоуст. документом, сумма в подразделе меньше значения в строке {0}0", sCodeLine222)
                            Else
                                sCurCheck = String.Format("- в разделе 4 в графе Площадь фактического использования сумма в подразделе меньше значения в строке {0}0", sCodeLine222)
                            End If
                            If sDgOut.Contains(sCurCheck) = False Then sDgOut = sDgOut & IIf(sDgOut.Length > 0, vbCrLf, "") & sCurCheck
                        End If
                    End If
                Next
            Next
            Return sDgOut
        Catch ex As Exception
            ' A non-numeric cell makes Convert.ToDecimal throw, and that exception text becomes
            ' the whole result.
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Returns the index of the first row in the contracts grid whose subject, forestry, number and
    ''' date cells equal `codeSub`, `cdLes`, `cdNum` and `cdDate`. 0 is also returned when `cdDate`
    ''' is empty, nothing matches, or an exception occurs.
    ''' </summary>
    Private Function m_НайтиСтрокуВДоговорах() As Integer
        Dim iIndex As Integer = 0
        Try

            If cdDate = "" Then Return iIndex
            Dim ind = From r As DataGridViewRow In frmContracts_.dtGrid.Rows Where r.Cells("КодСубъектаРФ").Value = codeSub _
                        And r.Cells("КодЛесничества").Value = cdLes And r.Cells("НомерДоговора").Value = cdNum _
                        And r.Cells("ДатаДоговора").Value = Convert.ToDateTime(cdDate) Select r.Index
            ' The query is evaluated again to take the first matching index.
            If ind.Count > 0 Then iIndex = (From r As DataGridViewRow In frmContracts_.dtGrid.Rows Where r.Cells("КодСубъектаРФ").Value = codeSub _
                        And r.Cells("КодЛесничества").Value = cdLes And r.Cells("НомерДоговора").Value = cdNum _
                        And r.Cells("ДатаДоговора").Value = Convert.ToDateTime(cdDate) Select r.Index).First
            Return iIndex
        Catch ex As Exception
            Return iIndex
        End Try
    End Function

    Private Sub txtbox_Trim(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtbox_НомерДоговора.Validating, _
        txtbox_Местоположение.Validating, txtbox_КадастрНомер.Validating, txtbox_НомерГЛР.Validating, txtbox_НомерГосРегистр.Validating, _
        txtbox_НомерАктаПриема.Validating, txtbox_НомерДоговораСтар.Validating
        ' `sender` is used late-bound, so every handled control needs a Text property.
        sender.Text = Trim(sender.Text.ToString)
    End Sub

    ''' <summary>
    ''' When no Far-Eastern-hectare flag is set, it rebuilds the usage-right list from the chosen
    ''' basis. The third column of the basis row holds codes such as "1,3", which become the filter
    ''' "КодВидПраваПользования In ('1','3')".
    ''' </summary>
    Private Sub cmbox_ОснованиеПредоставления_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles cmbox_ОснованиеПредоставления.SelectedValueChanged

        Try
            If cmbox_ОснованиеПредоставления.Items.Count > 0 Then
                ' With the flag ticked, the usage-right list is left as it is.
                If checkbox_ДальГа.CheckState = CheckState.Checked Then
                Else
                    Dim sT As String = "Сп_ВидПраваПользования"
                    ' Filtering a copy leaves the default view of the shared directory table
                    ' untouched.
                    Dim dv As DataView = ds.Tables(sT).Copy.DefaultView


                    If Not IsNothing(cmbox_ОснованиеПредоставления.SelectedItem) Then
                        Dim sList As String = ds.Tables("Сп_ОснованиеПредоставленияУчастка").Select("КодОснованияПредоставленияУчастка='" & _
                                                                                                    cmbox_ОснованиеПредоставления.SelectedItem(0).ToString & "'")(0)(2).ToString


                        With cmbox_ВидПользования
                            ' The first two directory columns serve as the code value and the
                            ' displayed name.
                            .ValueMember = ds.Tables(sT).Columns(0).ColumnName.ToString
                            .DisplayMember = ds.Tables(sT).Columns(1).ColumnName.ToString
                        End With

                        ' Without a selected basis no filter is set, so the full directory list is
                        ' bound.
                        dv.RowFilter = "КодВидПраваПользования In ('" & sList.Replace(",", "','") & "')"
                    End If
                    cmbox_ВидПользования.DataSource = dv
                    ' Clears the selection so the user must choose a usage right valid for the new
                    ' basis.
                    cmbox_ВидПользования.SelectedIndex = -1
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка при изменении списка ВидПользования")
        End Try

    End Sub

End Class
