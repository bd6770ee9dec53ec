' Keeps summary values on the contract form consistent: a total-area characteristic is derived
' from its component rows, and edits in two hierarchical grids are rolled up into their parent
' rows. Each grid row names its parent code in its "Сумма" cell. The handlers sum every sibling
' with that parent code in the edited column and store the total on the parent row, found by code
' in the matching table of Параметры.ds. Row and column indexes are shared between grids and
' DataTables, so grid order must match table order. Writing to a parent through a grid cell raises
' the change handler again, so totals can climb level by level.
Partial Public Class frmВводПравкаДоговора
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills code 1100 by priority. A numeric 1190 value is copied; failing that, a numeric 1170
    ''' value; failing that, if 1200 or 1300 is numeric, their sum with empty cells taken as 0. If
    ''' no branch applies, 1100 is left unchanged. Example: 1190 and 1170 empty, 1200 = 12.5 and
    ''' 1300 empty give 1100 = 12.5.
    ''' </summary>
    Private Sub n_ПересчитатьОбщПлощадь()
        Dim str_In As String = ""
        ' Each index is the position of the "Характеристика" row selected by code; Select(...)(0)
        ' throws if a code is absent. The same positions are then used on dtGrid_2 rows, so the
        ' grid must list rows in table order.
        Dim index_Pl_Ucht_For_Sriv, index_Pl_Sel_Hoz, index_Ucht_For_Sriv, index_Uhod_Ucht_For_Sriv, index_Obch_Pl_Leso_Fond_ As Integer
        '1190
        index_Pl_Ucht_For_Sriv = Параметры.ds.Tables("Характеристика").Rows.IndexOf(Параметры.ds.Tables("Характеристика").Select(String.Format("КодХарактеристики='{0}'", "1190"))(0))
        '1170
        index_Pl_Sel_Hoz = Параметры.ds.Tables("Характеристика").Rows.IndexOf(Параметры.ds.Tables("Характеристика").Select(String.Format("КодХарактеристики='{0}'", "1170"))(0))
        '1200
        index_Ucht_For_Sriv = Параметры.ds.Tables("Характеристика").Rows.IndexOf(Параметры.ds.Tables("Характеристика").Select(String.Format("КодХарактеристики='{0}'", "1200"))(0))
        '1300
        index_Uhod_Ucht_For_Sriv = Параметры.ds.Tables("Характеристика").Rows.IndexOf(Параметры.ds.Tables("Характеристика").Select(String.Format("КодХарактеристики='{0}'", "1300"))(0))
        '                                                1110                                            1200                1300                            
        'Общая площадь лесничества = Площадь земель лесного фонда + Общая площадь иных дочерних участков +    Общ площадб на ОЗУ
        '1100
        index_Obch_Pl_Leso_Fond_ = Параметры.ds.Tables("Характеристика").Rows.IndexOf(Параметры.ds.Tables("Характеристика").Select(String.Format("КодХарактеристики='{0}'", "1100"))(0))
        '           1190            1170    1200    1300    1100

        If dtGrid_2.Rows(index_Pl_Ucht_For_Sriv).Cells("Значение").Value.ToString <> "" And IsNumeric(dtGrid_2.Rows(index_Pl_Ucht_For_Sriv).Cells("Значение").Value.ToString) Then
            'Расчет не нужен
            Параметры.ds.Tables("Характеристика").Rows(index_Obch_Pl_Leso_Fond_)("Значение") = CDbl(dtGrid_2.Rows(index_Pl_Ucht_For_Sriv).Cells("Значение").Value.ToString)


        ElseIf dtGrid_2.Rows(index_Pl_Sel_Hoz).Cells("Значение").Value.ToString <> "" And IsNumeric(dtGrid_2.Rows(index_Pl_Sel_Hoz).Cells("Значение").Value.ToString) Then
            'Расчет не нужен
            Параметры.ds.Tables("Характеристика").Rows(index_Obch_Pl_Leso_Fond_)("Значение") = CDbl(dtGrid_2.Rows(index_Pl_Sel_Hoz).Cells("Значение").Value.ToString)

        ElseIf IsNumeric(dtGrid_2.Rows(index_Ucht_For_Sriv).Cells("Значение").Value.ToString) Or IsNumeric(dtGrid_2.Rows(index_Uhod_Ucht_For_Sriv).Cells("Значение").Value.ToString) Then
            Параметры.ds.Tables("Характеристика").Rows(index_Obch_Pl_Leso_Fond_)("Значение") = If(dtGrid_2.Rows(index_Ucht_For_Sriv).Cells("Значение").Value.ToString <> "", CDbl(dtGrid_2.Rows(index_Ucht_For_Sriv).Cells("Значение").Value), 0) + If(dtGrid_2.Rows(index_Uhod_Ucht_For_Sriv).Cells("Значение").Value.ToString <> "", CDbl(dtGrid_2.Rows(index_Uhod_Ucht_For_Sriv).Cells("Значение").Value), 0)

        End If
    End Sub


    ''' <summary>
    ''' Rolls an edit in the activities grid up to its parent. The edited row's "Сумма" cell holds
    ''' the parent code, and every row with that same parent code contributes its value in the
    ''' edited column. The total goes to the row whose КодВидыМероприятий equals that code.
    ''' </summary>
    Private Sub dtGrid_6_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtGrid_6.CellValueChanged
        Dim SumRows, SumRows_Item As Double
        SumRows_Item = 0
        SumRows = 0

        ' Header edits come with RowIndex -1 and are ignored.
        If e.RowIndex >= 0 Then
            Dim Cod_ As String = Параметры.ds.Tables("ОбъемыМероприятий").Rows(e.RowIndex)("КодВидыМероприятий").ToString
            Dim proverki As New System.Collections.Generic.Dictionary(Of String, String) 'Проверка на строки-группы

            proverki.Add("23200", "23100")

            proverki.Add("31100", "31000")

            proverki.Add("34110,34120", "34100")
            proverki.Add("36111,36112", "36110")

            proverki.Add("36210,36220", "36200")

            proverki.Add("36310,36320", "36300")

            proverki.Add("42100", "42000")

            Dim CodsEdu As String = sender.Rows(e.RowIndex).Cells("Сумма").Value.ToString

            ' Rows with an empty parent code are top-level, so there is nothing to roll up.
            If CodsEdu <> "" Then


                '3 CODEDU
                If sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString = "0" Then
                    ' A zero is stored as empty. The assignment raises this handler again, and
                    ' that call sees a blank cell and sums normally, so the parent total is still
                    ' refreshed.
                    sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
                    Exit Sub
                End If

                SumRows = 0

                For index_ As Integer = 0 To sender.Rows.Count - 1
                    If sender.Rows(index_).Cells("Сумма").Value.ToString = CodsEdu Then
                        SumRows_Item = 0
                        ' TryParse leaves SumRows_Item at 0 for empty or non-numeric cells, so
                        ' they add nothing. Example: siblings holding 2, empty and 3.5 give 5.5.
                        Double.TryParse(Convert.ToString(sender.Rows(index_).Cells(e.ColumnIndex).Value), SumRows_Item)
                        SumRows += SumRows_Item
                    End If
                Next index_


                ' Parent 45000 is not totalled in the СуммаРасходов column. The column name is
                ' read from the DataTable by the grid's column index.
                If CodsEdu = "45000" And Параметры.ds.Tables("ОбъемыМероприятий").Columns(e.ColumnIndex).ColumnName = "СуммаРасходов" Then Exit Sub

                If Параметры.ds.Tables("ОбъемыМероприятий").Select(String.Format("КодВидыМероприятий='{0}'", CodsEdu)).Count > 0 Then

                    Dim indexDel As Integer = Параметры.ds.Tables("ОбъемыМероприятий").Rows.IndexOf(Параметры.ds.Tables("ОбъемыМероприятий").Select(String.Format("КодВидыМероприятий='{0}'", CodsEdu))(0))
                    If indexDel = -1 Then Exit Sub
                    ' If the parent has no parent of its own, the total goes straight to the
                    ' DataTable. Otherwise it is written through the grid cell, so this handler
                    ' fires for the parent and carries the sum one level higher. A zero total
                    ' becomes DBNull; other totals are rounded to 5 decimals.
                    If Параметры.ds.Tables("ОбъемыМероприятий").Rows(indexDel)("Сумма") Is DBNull.Value Then
                        Параметры.ds.Tables("ОбъемыМероприятий").Rows(indexDel)(e.ColumnIndex) = IIf(SumRows = 0, DBNull.Value, Math.Round(SumRows, 5))
                    Else
                        ' indexDel is a DataTable position used here as a grid row index.
                        sender.Rows(indexDel).Cells(e.ColumnIndex).Value = IIf(SumRows = 0, DBNull.Value, Math.Round(SumRows, 5))
                    End If


                End If
            End If
            'ОбъемыМероприятий
        End If
    End Sub

    ''' <summary>
    ''' Performs the same roll-up for the non-timber harvesting grid, keyed by
    ''' КодВидИcпользованияЛесов. Here the total is always written to the DataTable, and any
    ''' exception is shown in a message box instead of propagating.
    ''' </summary>
    Private Sub dtGrid_4_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtGrid_4.CellValueChanged
        Try


            Dim SumRows, SumRows_Item As Double
            SumRows_Item = 0
            SumRows = 0

            If e.RowIndex >= 0 Then
                Dim Cod_ As String() = New String() {"03000", "06000"}
                Dim CodsEdu As String = sender.Rows(e.RowIndex).Cells("Сумма").Value.ToString
                ' Parents 03000 and 06000 keep their own ОбъёмУстанЕжегод and ФактЗаготовлено
                ' values. This check uses the DataTable column name and runs before the empty-code
                ' and zero checks.
                If Cod_.Contains(CodsEdu) And {"ОбъёмУстанЕжегод", "ФактЗаготовлено"}.Contains(Параметры.ds.Tables("ОбъемыЗаготовкиНеДревесины").Columns(e.ColumnIndex).ColumnName) Then Exit Sub

                If CodsEdu <> "" Then


                    '3 CODEDU
                    If sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString = "0" Then
                        sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
                        Exit Sub
                    End If

                    ' Parents 03000, 04000 and 06000 are also not totalled in
                    ' ФактЗаготовленоДревесины or in any column whose grid name contains Площадь.
                    ' This check uses the grid column name and runs after the zero-to-empty step.
                    If New String() {"03000", "04000", "06000"}.Contains(CodsEdu) And ((sender.Columns(e.ColumnIndex).Name = "ФактЗаготовленоДревесины") Or sender.Columns(e.ColumnIndex).Name.ToString.Contains("Площадь")) Then Exit Sub

                    SumRows = 0

                    For index_ As Integer = 0 To sender.Rows.Count - 1
                        If sender.Rows(index_).Cells("Сумма").Value.ToString = CodsEdu Then
                            SumRows_Item = 0
                            Double.TryParse(Convert.ToString(sender.Rows(index_).Cells(e.ColumnIndex).Value), SumRows_Item)
                            SumRows += SumRows_Item
                        End If
                    Next index_



                    If Параметры.ds.Tables("ОбъемыЗаготовкиНеДревесины").Select(String.Format("КодВидИcпользованияЛесов='{0}'", CodsEdu)).Count > 0 Then

                        Dim indexDel As Integer = Параметры.ds.Tables("ОбъемыЗаготовкиНеДревесины").Rows.IndexOf(Параметры.ds.Tables("ОбъемыЗаготовкиНеДревесины").Select(String.Format("КодВидИcпользованияЛесов='{0}'", CodsEdu))(0))
                        If indexDel = -1 Then Exit Sub
                        Параметры.ds.Tables("ОбъемыЗаготовкиНеДревесины").Rows(indexDel)(e.ColumnIndex) = IIf(SumRows = 0, DBNull.Value, Math.Round(SumRows, 5))
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString(), MsgBoxStyle.Exclamation, "Ошибка на 4й вкладке CellValueChanged")
        End Try
    End Sub
End Class
