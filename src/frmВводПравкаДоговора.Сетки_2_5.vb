' Sets each row's editability and colours in four contract-editing grids just before the row is
' painted, based on the row's code column and, in three of the grids, its Доступ flag. Rows
' without Доступ are locked. Codes containing "000" are shown in bold or tinted. A few specific
' codes are locked or reopened depending on the form's checkboxes or the resDalGa value. The
' handlers run on every repaint, so a later rule in a handler can replace colours set earlier, and
' an error shows one message box per failed paint.
Partial Public Class frmВводПравкаДоговора
    Inherits System.Windows.Forms.Form

#Region "Переменные"
    ''' <summary>
    ''' Bold font shared by the grid handlers. They compare it by reference with IsNot and assign it
    ''' only when a cell holds a different Font object, so a repaint that finds it already set
    ''' changes nothing.
    ''' </summary>
    Private ReadOnly ЖирныйШрифт As Font


#End Region

 
    ''' <summary>
    ''' These handlers only ever set ReadOnly to True, except for row 1170 here, which is opened
    ''' again once ДальГа is checked while ПроектОсвоен and НеЛесные are not. Any other row locked
    ''' once stays locked when the checkboxes change later.
    ''' </summary>
    Private Sub dtGrid_2_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles dtGrid_2.RowPrePaint
        ' Any exception, such as a missing column or a code value that cannot become a String, is
        ' caught and shown as a message box, which appears again each time the row is repainted.
        Try
            Dim i As Integer = e.RowIndex
            Dim doctype As Boolean = False
            Dim K As String = ""
            doctype = dtGrid_2.Rows(i).Cells("Доступ").Value
            K = dtGrid_2.Rows(i).Cells("КодХарактеристики").Value
            If Not dtGrid_2.Rows(i).Cells("Доступ").Value Then
                dtGrid_2.Rows(i).ReadOnly = True
            End If

            ' And binds tighter than Or here, so this is three separate cases for code 1170:
            ' ДальГа unchecked; ДальГа and ПроектОсвоен checked; ДальГа and НеЛесные checked. With
            ' ДальГа checked and both others unchecked, none of them applies and the row is
            ' reopened further down.
            If K = "1170" And checkbox_ДальГа.Checked = False Or
                                K = "1170" And checkbox_ДальГа.Checked = True And chbox_ПроектОсвоен.Checked = True _
                                Or K = "1170" And checkbox_ДальГа.Checked = True And CheckBox_НеЛесные.Checked = True Then
                dtGrid_2.Rows(i).ReadOnly = True
                dtGrid_2.Rows(i).DefaultCellStyle.BackColor = Color.Gainsboro
            End If

            ' Row 1190 stays editable only while НеЛесные is checked, and only if the Доступ check
            ' above did not lock it.
            If K = "1190" And CheckBox_НеЛесные.Checked = False Then
                dtGrid_2.Rows(i).ReadOnly = True
                dtGrid_2.Rows(i).DefaultCellStyle.BackColor = Color.Gainsboro
            End If

            ' For rows without Доступ this replaces any background set above: codes containing
            ' "000" turn LightSteelBlue and all others Gainsboro.
            If doctype = False Then

                dtGrid_2.Rows(i).DefaultCellStyle.BackColor = IIf(K.Contains("000"), Color.LightSteelBlue, Color.Gainsboro)
            End If

            If K.Contains("000") Then 'Или если строка характеристики.
                If dtGrid_2.Rows(i).Cells("Наименование").Style.Font IsNot ЖирныйШрифт Then
                    dtGrid_2.Rows(i).Cells("Наименование").Style.Font = ЖирныйШрифт 'Жирный шрифт
                End If
            End If
            ' This block runs after the Доступ check. With ДальГа checked and both НеЛесные and
            ' ПроектОсвоен unchecked, row 1170 becomes editable even when its Доступ is false, and
            ' its three label cells are marked Coral.
            If K = "1170" And checkbox_ДальГа.Checked = True And CheckBox_НеЛесные.Checked = False Then

                If chbox_ПроектОсвоен.Checked = False Then   'Дальняя подготовка - Объём заданий проекта освоения лесов на  подготовку лесосек  НЕНИЖЕ была опущена ниже на чекбокс Дальняя подготовка
                    dtGrid_2.Rows(i).ReadOnly = False
                    dtGrid_2.Rows(i).DefaultCellStyle.BackColor = Color.White
                    dtGrid_2.Rows(i).Cells("Наименование").Style.BackColor = Color.Coral
                    dtGrid_2.Rows(i).Cells("ЕдИзм").Style.BackColor = Color.Coral
                    dtGrid_2.Rows(i).Cells("КодСтроки").Style.BackColor = Color.Coral
                Else

                    ' With ПроектОсвоен checked, the row stays locked by the rule above, and the
                    ' label cells are greyed too, replacing any Coral left from an earlier paint.
                    dtGrid_2.Rows(i).Cells("Наименование").Style.BackColor = Color.Gainsboro
                    dtGrid_2.Rows(i).Cells("ЕдИзм").Style.BackColor = Color.Gainsboro
                    dtGrid_2.Rows(i).Cells("КодСтроки").Style.BackColor = Color.Gainsboro
                    dtGrid_2.Rows(i).DefaultCellStyle.BackColor = Color.Gainsboro

                End If
            ElseIf K = "1170" And checkbox_ДальГа.Checked = True And CheckBox_НеЛесные.Checked = True Then
                ' Greys the same cells as above, replacing any Coral from an earlier paint once
                ' НеЛесные is checked.
                dtGrid_2.Rows(i).Cells("Наименование").Style.BackColor = Color.Gainsboro
                dtGrid_2.Rows(i).Cells("ЕдИзм").Style.BackColor = Color.Gainsboro
                dtGrid_2.Rows(i).Cells("КодСтроки").Style.BackColor = Color.Gainsboro
                dtGrid_2.Rows(i).DefaultCellStyle.BackColor = Color.Gainsboro

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка при перерисовке 2й вкладки")
        End Try

    End Sub

#Region "rowprepaint"
    Private Sub dtGrid_3_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles dtGrid_3.RowPrePaint
        Try
            Dim i As Integer = e.RowIndex
            Dim doctype As Boolean = False
            Dim K As String = ""
            doctype = dtGrid_3.Rows(i).Cells("Доступ").Value

            K = dtGrid_3.Rows(i).Cells("КодВидИcпользованияЛесов").Value
            ' A code containing "000" takes priority over Доступ: such rows are always blue, bold
            ' and locked. Other rows change only when Доступ is false, and rows with Доступ keep
            ' whatever style they already have.
            If K.Contains("000") Then
                dtGrid_3.Rows(i).DefaultCellStyle.BackColor = Color.LightSteelBlue
                If dtGrid_3.Rows(i).DefaultCellStyle.Font IsNot ЖирныйШрифт Then dtGrid_3.Rows(i).DefaultCellStyle.Font = ЖирныйШрифт
                dtGrid_3.Rows(i).ReadOnly = True
            ElseIf doctype = False Then
                dtGrid_3.Rows(i).DefaultCellStyle.BackColor = Color.Gainsboro
                dtGrid_3.Rows(i).ReadOnly = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка при перерисовке 3й вкладки")
        End Try

    End Sub
    Private Sub dtGrid_4_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles dtGrid_4.RowPrePaint

        Try
            Dim IND_ROW As Integer = e.RowIndex
            Dim NAZ As String = ""


            ' sender is used late-bound as the grid. A row whose code Value is Nothing fails at
            ' ToString and ends in the Catch.
            NAZ = sender.Rows(IND_ROW).Cells("КодВидИcпользованияЛесов").Value.ToString

            If Not sender.Rows(IND_ROW).Cells("Доступ").Value Then
                sender.Rows(IND_ROW).ReadOnly = True
                sender.Rows(IND_ROW).DefaultCellStyle.BackColor = Color.Gainsboro


            Else

                ' The code check does not depend on the column, so for rows 03000, 04000 and 06000
                ' both listed cells are greyed and locked.
                For Each ИмяСтолбца As String In {"ОбъёмУстанЕжегод", "ФактЗаготовлено"}
                    If {"03000", "06000", "04000"}.Contains(NAZ) Then

                        sender.Rows(IND_ROW).Cells(ИмяСтолбца).Style.BackColor = Color.Gainsboro
                        sender.Rows(IND_ROW).Cells(ИмяСтолбца).ReadOnly = True

                    End If
                Next

                ' Codes are compared as strings, which for equal-length digit codes orders them
                ' like numbers. For example, "06250" and "19000" lock both columns here, while
                ' "05100" does not.
                If NAZ >= "06100" Or NAZ = "05000" Then

                    sender.Rows(IND_ROW).Cells("ОбъёмУстанЕжегод").Style.BackColor = Color.Gainsboro
                    sender.Rows(IND_ROW).Cells("ОбъёмУстанЕжегод").ReadOnly = True


                    sender.Rows(IND_ROW).Cells("ФактЗаготовлено").Style.BackColor = Color.Gainsboro
                    sender.Rows(IND_ROW).Cells("ФактЗаготовлено").ReadOnly = True

                End If

                ' Only the wood-harvest column is locked for these ranges. For example, "04250"
                ' locks just this cell, while "06250" also matches the rule above and ends with
                ' all three cells locked.
                If (NAZ >= "03100" And NAZ <= "03800") Or (NAZ >= "04100" And NAZ <= "04900") Or (NAZ >= "06100" And NAZ <= "06800") Then

                    sender.Rows(IND_ROW).Cells("ФактЗаготовленоДревесины").Style.BackColor = Color.Gainsboro
                    sender.Rows(IND_ROW).Cells("ФактЗаготовленоДревесины").ReadOnly = True

                End If

            End If

            ' Runs regardless of Доступ, so row 19000 is greyed and locked whenever resDalGa is
            ' False.
            If resDalGa = False And NAZ = "19000" Then
                sender.Rows(IND_ROW).DefaultCellStyle.BackColor = Color.Gainsboro
                sender.Rows(IND_ROW).ReadOnly = True
            End If


            If NAZ.Contains("000") Then 'Или если строка характеристики. ИЛИ код строки из sms
                If dtGrid_4.Rows(IND_ROW).Cells("Наименование").Style.Font IsNot ЖирныйШрифт Then dtGrid_4.Rows(IND_ROW).Cells("Наименование").Style.Font = ЖирныйШрифт 'Жирный шрифт
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка при перерисовке 4й вкладки")
        End Try
    End Sub

    Private Sub dtGrid_5_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles dtGrid_5.RowPrePaint

        Try
            Dim ind_row As Integer = e.RowIndex
            Dim NAZ As String = ""

            NAZ = sender.Rows(ind_row).Cells("КодПериодаАП").Value.ToString

            ' Rows with period code "05" are locked and greyed; all other rows are left as they
            ' are.
            If NAZ = "05" Then
                sender.Rows(ind_row).ReadOnly = True
                sender.Rows(ind_row).DefaultCellStyle.BackColor = Color.Gainsboro

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка при перерисовке 4й вкладки")
        End Try

    End Sub
#End Region

End Class
