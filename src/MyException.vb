''' <summary>
''' Ошибка программы с текстом для пользователя (m_ВзятьСловари и др. читают .Message).
''' </summary>
Public Class MyException
    Inherits Exception

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
