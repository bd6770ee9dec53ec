' TEMPORARY compile skeleton: replaced by the real frmВводПравкаДоговора parts
Partial Class frmВводПравкаДоговора
    Public Property mode As String
    Public Property cdLes As String
    Public Property cdNum As String
    Public Property cdDate As String
    Public Property cdId_LP As String
    Public Property frmContractsEnd As frmДоговорыПрекращенные
    Public Property frmContracts As frmДоговоры
End Class
