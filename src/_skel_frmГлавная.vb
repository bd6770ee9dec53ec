' TEMPORARY compile skeleton: replaced by the real frmГлавная
Public Class frmГлавная
    Inherits Form
    Friend WithEvents cmbox_Субъект, cmbox_Лесничество, cmbox_ПериодR, cmbox_ГодR As ComboBox
    Friend WithEvents panel_0_Год, panel_0_Период, panel_1_Ведение, panel_2_ОбменДанными, Panel_3_Сервис As Panel
    Friend WithEvents btn_Договоры, btn_Лесопользователи As Button
End Class
