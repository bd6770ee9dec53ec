Public Class ПробаТест
    <Fact>
    Public Sub Формы()
        For Each t In {GetType(frmИзменитьГод), GetType(frmСтатистика), GetType(frmЛесопользователи), GetType(frmДоговорыПрекращенные)}
            Dim f = CType(Activator.CreateInstance(t), Form)
            Assert.NotNull(f)
            f.Dispose()
        Next
    End Sub
End Class
