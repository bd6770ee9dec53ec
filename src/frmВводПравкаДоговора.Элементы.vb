Imports ADODB
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmВводПравкаДоговора
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Friend WithEvents dtGrid_2 As DataGridView
    ''' <summary>
    ''' Each data tab here follows one pattern: a TabPage, nested TableLayoutPanels, a DataGridView
    ''' named dtGrid_N, a pair btn_N_ОчиститьДанные and btn_N_СохранитьДанные with the same N, and a
    ''' numbered Button and Label. When adding a tab, keep that shared N, because the names are the
    ''' only link between a grid and its buttons that this declaration shows.
    ''' </summary>
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents dtGrid_4 As DataGridView
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    ''' <summary>
    ''' Because these are WithEvents fields, Handles clauses can wire up their events by field name.
    ''' Renaming or removing one breaks every Handles clause that names it, so change the field and
    ''' its handlers together.
    ''' </summary>
    Friend WithEvents btn_4_ОчиститьДанные As Button
    Friend WithEvents btn_4_СохранитьДанные As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Label23 As Label
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents dtGrid_5 As DataGridView
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents btn_5_ОчиститьДанные As Button
    Friend WithEvents btn_5_СохранитьДанные As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents Label24 As Label
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel14 As TableLayoutPanel
    ''' <summary>
    ''' No grid is declared next to the btn_6 pair. dtGrid_6, whose suffix matches it, is declared
    ''' further down, and where a field is declared does not affect behaviour.
    ''' </summary>
    Friend WithEvents btn_6_ОчиститьДанные As Button
    Friend WithEvents btn_6_СохранитьДанные As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Label26 As Label
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents TableLayoutPanel15 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel16 As TableLayoutPanel
    Friend WithEvents dtGrid_7 As DataGridView
    Friend WithEvents TableLayoutPanel17 As TableLayoutPanel
    Friend WithEvents btn_7_ОчиститьДанные As Button
    Friend WithEvents btn_7_СохранитьДанные As Button
    Friend WithEvents Button15 As Button
    Friend WithEvents Label27 As Label
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents TableLayoutPanel18 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel19 As TableLayoutPanel
    Friend WithEvents dtGrid_8 As DataGridView
    Friend WithEvents TableLayoutPanel20 As TableLayoutPanel
    Friend WithEvents btn_8_ОчиститьДанные As Button
    Friend WithEvents btn_8_СохранитьДанные As Button
    Friend WithEvents Button18 As Button
    Friend WithEvents Label28 As Label
    Friend WithEvents dtGrid_6 As DataGridView
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents dtGrid_3 As DataGridView
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents btn_3_ОчиститьДанные As Button
    Friend WithEvents btn_3_СохранитьДанные As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Label25 As Label
    ''' <summary>
    ''' This panel hosts the numbered lbl_ and chbox_ pairs declared below. Its name carries suffix
    ''' 1, and the general-information panel carries suffix 0.
    ''' </summary>
    Friend WithEvents TableLayoutPanel_1_ВидИспользования As TableLayoutPanel
    ''' <summary>
    ''' The label and check box fields use matching numeric suffixes, from 01000 to 20000. Their
    ''' order here is not sorted and has no effect on behaviour.
    ''' </summary>
    Friend WithEvents lbl_01000 As Label
    Friend WithEvents lbl_02000 As Label
    Friend WithEvents lbl_03000 As Label
    Friend WithEvents lbl_04000 As Label
    Friend WithEvents lbl_05000 As Label
    Friend WithEvents lbl_06000 As Label
    Friend WithEvents lbl_07000 As Label
    Friend WithEvents lbl_08000 As Label
    Friend WithEvents lbl_09000 As Label
    Friend WithEvents lbl_10000 As Label
    Friend WithEvents lbl_12000 As Label
    Friend WithEvents lbl_14000 As Label
    Friend WithEvents lbl_15000 As Label
    Friend WithEvents lbl_16000 As Label
    Friend WithEvents lbl_17000 As Label
    Friend WithEvents lbl_18000 As Label
    Friend WithEvents lbl_13000 As Label
    Friend WithEvents lbl_11000 As Label
    ''' <summary>
    ''' A WithEvents field is backed by a property. Assigning a new CheckBox to one of these fields
    ''' detaches any Handles-based handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents chbox_01000 As CheckBox
    Friend WithEvents chbox_02000 As CheckBox
    Friend WithEvents chbox_03000 As CheckBox
    Friend WithEvents chbox_05000 As CheckBox
    Friend WithEvents chbox_07000 As CheckBox
    Friend WithEvents chbox_06000 As CheckBox
    Friend WithEvents chbox_04000 As CheckBox
    Friend WithEvents chbox_08000 As CheckBox
    Friend WithEvents chbox_09000 As CheckBox
    Friend WithEvents chbox_10000 As CheckBox
    Friend WithEvents chbox_11000 As CheckBox
    Friend WithEvents chbox_12000 As CheckBox
    Friend WithEvents chbox_13000 As CheckBox
    Friend WithEvents chbox_14000 As CheckBox
    Friend WithEvents chbox_15000 As CheckBox
    Friend WithEvents chbox_16000 As CheckBox
    Friend WithEvents chbox_17000 As CheckBox
    Friend WithEvents chbox_18000 As CheckBox
    Friend WithEvents tbllayoutpanel_0_ОбщиеСведения As TableLayoutPanel
    Friend WithEvents Label4 As Label
    ''' <summary>
    ''' Each btn_Очист_ name contains the name of the field it refers to, for example
    ''' datepicker_ДатаПоложЗакл. Keep the two in step if either is renamed, since only the names
    ''' show the pairing.
    ''' </summary>
    Friend WithEvents btn_Очист_ДатаГосРег As Button
    Friend WithEvents btn_Очист_ДатаАктПриема As Button
    Friend WithEvents btn_Очист_datepicker_СрокОсвоен As Button
    Friend WithEvents btn_Очист_datepicker_ДатаПоложЗакл As Button
    ''' <summary>
    ''' btn_Контроль and btn_Контроль_Все share a base name. Only the _Все suffix tells them apart,
    ''' so take care that each Handles clause names the right button.
    ''' </summary>
    Friend WithEvents btn_Контроль As Button
    Friend WithEvents btn_Контроль_Все As Button
    Friend WithEvents pnl_ДальГа As Panel
    ''' <summary>
    ''' lbl_19000 and chbox_19000 use the same numeric pairing as the block above but are declared
    ''' apart from it. lbl_20000 and chbox_20000 are declared later still. Position in this list
    ''' does not change behaviour.
    ''' </summary>
    Friend WithEvents lbl_19000 As Label
    Friend WithEvents chbox_19000 As CheckBox
    Friend WithEvents checkbox_Возобновлен As CheckBox
    Friend WithEvents Label49 As Label
    Friend WithEvents Label50 As Label
    Friend WithEvents checkbox_ЗаключенНовСрок As CheckBox
    ''' <summary>
    ''' tblPanel_Old groups the Стар fields: a number TextBox, a DateTimePicker, a ComboBox, their
    ''' own clear button, and btn_AddOldContract.
    ''' </summary>
    Friend WithEvents tblPanel_Old As TableLayoutPanel
    Friend WithEvents txtbox_НомерДоговораСтар As TextBox
    Friend WithEvents Label51 As Label
    Friend WithEvents Label52 As Label
    Friend WithEvents datepicker_ДатаДоговораСтар As DateTimePicker
    Friend WithEvents cmbox_ОснованиеПредСтар As ComboBox
    Friend WithEvents btn_Очист_ДатаДоговораСтар As Button
    Friend WithEvents Label53 As Label
    Friend WithEvents btn_AddOldContract As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TableLayoutPanel_линейные As TableLayoutPanel
    Friend WithEvents Label29 As Label
    Friend WithEvents CheckBox_линейные As CheckBox
    Friend WithEvents lbl_20000 As Label
    Friend WithEvents chbox_20000 As CheckBox
    Friend WithEvents Label30 As Label
    Friend WithEvents txtbox_НаименованиеЭТП As TextBox
    ''' <summary>
    ''' Visual Basic identifiers are case-insensitive. pnl_ДальГа, tblPanel_Дальга and
    ''' checkbox_ДальГа stay distinct only because their prefixes differ. A new field that differs
    ''' from an existing one only by letter case would fail to compile.
    ''' </summary>
    Friend WithEvents tblPanel_Дальга As TableLayoutPanel
    Friend WithEvents checkbox_ДальГа As CheckBox
    Friend WithEvents Label48 As Label
    ''' <summary>
    ''' As with TableLayoutPanel_линейные above, this panel holds a label and a CheckBox whose names
    ''' share the panel's suffix.
    ''' </summary>
    Friend WithEvents TableLayoutPanel_НеЛесные As TableLayoutPanel
    Friend WithEvents lbl_нелесные As Label
    Friend WithEvents CheckBox_НеЛесные As CheckBox
    Friend WithEvents Label31 As Label

    ''' <summary>
    ''' At class level, Dim makes this field Private. It holds Nothing until it is assigned, so it
    ''' is not the same as a string that was set.
    ''' </summary>
    Dim nameMode As String

    ''' <summary>
    ''' These four Private strings hold Nothing until code assigns them. Code that reads them must
    ''' not assume they have been filled in.
    ''' </summary>
    Dim cdLes_ As String
    ''' <summary>
    ''' With Visual Basic's = operator, a Nothing string compares equal to "". Is Nothing tells them
    ''' apart. A check on any of these fields must use the comparison that matches the case it means
    ''' to detect.
    ''' </summary>
    Dim cdNum_ As String
    Dim cdDate_ As String
    Dim cdId_LP_ As String

End Class
