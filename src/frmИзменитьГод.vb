' Runs a clearing routine for each ticked checkbox when the clear button is pressed, then closes;
' any way of closing shows frmГлавная again.
Imports System.Windows.Forms

Public Class frmИзменитьГод
  Private Sub btn_Очистить_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Очистить.Click
    If CheckBox_АрПлата.Checked = True Then m_ОчиститьАрендПлату()
    If CheckBox_Нарушения.Checked = True Then n_ОчиститьНарушения()
    ' One routine serves three checkboxes, told apart by the argument 1, 2 or 3.
    If CheckBox_Древесина.Checked = True Then n_ОчиститьФакт(1)
    If CheckBox_Недревесина.Checked = True Then n_ОчиститьФакт(2)
    If CheckBox_Мероприятия.Checked = True Then n_ОчиститьФакт(3)
    ' Closing raises FormClosed, which brings back the main form.
    Close()
  End Sub
  Private Sub frmИзменитьГод_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    frmГлавная.Show()
  End Sub

  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    Close()
  End Sub
End Class
