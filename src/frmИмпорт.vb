''' <summary>
''' Import of contracts from other 6-ОИП bases found in the folder Загрузка. U_Импорт.Импорт
''' drives ProgressBar1 (files) and ProgressBar2 (steps of the current file).
''' </summary>
Public Class frmИмпорт
    '----------------------------------------------------------------------------------------------
    ' Загрузка формы
    '----------------------------------------------------------------------------------------------
    Private Sub frmИмпорт_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        m_ПоказатьФайлы()
    End Sub
    '----------------------------------------------------------------------------------------------
    ' Папка Загрузка и файлы, которые Импорт возьмёт из неё (*.dat, *.mdb)
    '----------------------------------------------------------------------------------------------
    Private Sub m_ПоказатьФайлы()
        Dim path As String = Application.StartupPath & "\Загрузка"
        lbl_NamePath.Text = path
        lstbox_Files.Items.Clear()
        Try
            For Each file As String In IO.Directory.EnumerateFiles(path)
                If file.EndsWith(".dat") Or file.EndsWith(".mdb") Then lstbox_Files.Items.Add(IO.Path.GetFileName(file))
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Ошибка")
        End Try
    End Sub
    '----------------------------------------------------------------------------------------------
    ' Кнопка "Импорт"
    '----------------------------------------------------------------------------------------------
    Private Sub btn_Импорт_Click(sender As System.Object, e As System.EventArgs) Handles btn_Импорт.Click
        ' Импорт only sets Maximum, so the bars are reset before each run.
        ProgressBar1.Value = 0
        ProgressBar2.Value = 0
        btn_Импорт.Enabled = False
        Try
            ' "Заменить" wins over "Обновить" inside Импорт; the radio buttons allow only one.
            U_Импорт.Импорт(Me, Параметры.codeSub, Параметры.codeLes, rb_Заменить.Checked, rb_Обновить.Checked)
            ' The register of forest users changed; the cached list is read again.
            m_Functions.m_ОбновитьТаблицуЛесопользователей()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Ошибка")
        Finally
            btn_Импорт.Enabled = True
        End Try
    End Sub
    '----------------------------------------------------------------------------------------------
    ' Кнопка "Выход"
    '----------------------------------------------------------------------------------------------
    Private Sub btn_Close_Click(sender As System.Object, e As System.EventArgs) Handles btn_Close.Click
        Me.Close()
    End Sub
    '----------------------------------------------------------------------------------------------
    ' Закрытие формы из любого источника
    '----------------------------------------------------------------------------------------------
    Private Sub frmИмпорт_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        frmГлавная.Show()
    End Sub
End Class
