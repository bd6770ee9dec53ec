''' <summary>
''' Shows, for one region and optionally one forest district, a read-only grid of agreement counts
''' and area totals per right type, topped by a region-wide summary row. On load, m_ВзятьДанные
''' opens an OleDb connection, runs queryData with the region and district codes as positional
''' parameters, and fills a table named Статистика in ds. The grid and the navigator are then bound
''' to that table through one BindingSource, and Load highlights the first row. The filter values
''' are read from Параметры once, when the form object is constructed. Closing the form drops the
''' table and shows frmГлавная again.
''' </summary>
Public Class frmСтатистика

    Private Sub btn_Close_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' This field and the query text are both fixed when the form object is constructed. Changing
    ''' Параметры later does not affect a form that already exists, so new filters need a new
    ''' instance.
    ''' </summary>
    Private codeSubQuery As String = Параметры.codeSub
    ''' <summary>
    ''' This copy and the IIf inside queryData read the same Параметры.codeLes at construction, so
    ''' the number of '?' placeholders (2 or 4) matches the parameters added in m_ВзятьДанные. A
    ''' Nothing code compares in VB as "", so Nothing &lt;&gt; "*" is True in both places, and the
    ''' district parameter is then sent as "".
    ''' </summary>
    Private codeLesQuery As String = Параметры.codeLes

    ''' <summary>
    ''' Builds one row per forest district of the region, or only the district in Параметры.codeLes
    ''' when it is not "*". The UNION adds one summary row named 'ПО СУБЪЕКТУ' with code '00'. Each
    ''' pair of subqueries gives the count and the area sum of the region's agreements for one
    ''' right type code, '1' to '5'. A
    ''' district with no agreements of a type gets Null there, not 0. Areas are rounded to 5
    ''' decimals, so 12.3456789 shows as 12.34568.
    ''' </summary>
    Private queryData As String = "SELECT SL.НаименованиеЛесничества, SL.КодЛесничества, " &
                                    "(SELECT Count(D.НомерДоговора) AS [Count-НомерДоговора] " &
                                     "FROM Договоры AS D " &
                                     "GROUP BY D.КодСубъектаРФ, D.КодЛесничества, D.КодВидПраваПользования " &
                                    "HAVING D.КодВидПраваПользования='1' AND SL.КодЛесничества= D.КодЛесничества AND SL.КодСубъектаРФ= D.КодСубъектаРФ) AS cntАренда, " &
                                    "(SELECT Round(Sum(D.SqrAll),5) AS SqrАренда " &
                                    "FROM Договоры AS D " &
                                    "GROUP BY D.КодСубъектаРФ, D.КодЛесничества, D.КодВидПраваПользования " &
                                    "HAVING D.КодВидПраваПользования='1' AND SL.КодЛесничества= D.КодЛесничества AND SL.КодСубъектаРФ= D.КодСубъектаРФ) AS sqrlАренда, " &
                                     "(SELECT Count(D.НомерДоговора) AS [Count-НомерДоговора] FROM Договоры AS D " &
                                     "GROUP BY D.КодСубъектаРФ, D.КодЛесничества, D.КодВидПраваПользования " &
                                    "HAVING D.КодВидПраваПользования='2' AND SL.КодЛесничества= D.КодЛесничества AND SL.КодСубъектаРФ= D.КодСубъектаРФ) AS cntПБП, " &
                                     "(SELECT Round(Sum(D.SqrAll),5) AS SqrАренда " &
                                       "FROM Договоры AS D " &
                                     "GROUP BY D.КодСубъектаРФ, D.КодЛесничества, D.КодВидПраваПользования " &
                                     "HAVING D.КодВидПраваПользования='2' AND SL.КодЛесничества= D.КодЛесничества AND SL.КодСубъектаРФ= D.КодСубъектаРФ) AS sqrlПБП, " &
                                     "(SELECT Count(D.НомерДоговора) AS [Count-НомерДоговора] FROM Договоры AS D " &
                                     "GROUP BY D.КодСубъектаРФ, D.КодЛесничества, D.КодВидПраваПользования " &
                                     "HAVING D.КодВидПраваПользования='3' AND SL.КодЛесничества= D.КодЛесничества AND SL.КодСубъектаРФ= D.КодСубъектаРФ) AS cntБП, " &
                                     "(SELECT Round(Sum(D.SqrAll),5) AS SqrАренда " &
                                     "FROM Договоры AS D " &
                                     "GROUP BY D.КодСубъектаРФ, D.КодЛесничества, D.КодВидПраваПользования " &
                                     "HAVING D.КодВидПраваПользования='3' AND SL.КодЛесничества= D.КодЛесничества AND SL.КодСубъектаРФ= D.КодСубъектаРФ) AS sqrlБП, " &
                                     "(SELECT Count(D.НомерДоговора) AS [Count-НомерДоговора] FROM Договоры AS D " &
                                     "GROUP BY D.КодСубъектаРФ, D.КодЛесничества, D.КодВидПраваПользования " &
                                     "HAVING D.КодВидПраваПользования='4' AND SL.КодЛесничества= D.КодЛесничества AND SL.КодСубъектаРФ= D.КодСубъектаРФ) AS cntС, " &
                                     "(SELECT Round(Sum(D.SqrAll),5) AS SqrАренда " &
                                     "FROM Договоры AS D " &
                                     "GROUP BY D.КодСубъектаРФ, D.КодЛесничества, D.КодВидПраваПользования " &
                                     "HAVING D.КодВидПраваПользования='4' AND SL.КодЛесничества= D.КодЛесничества AND SL.КодСубъектаРФ= D.КодСубъектаРФ) AS sqrlС, " &
                                     "(SELECT Count(D.НомерДоговора) AS [Count-НомерДоговора] FROM Договоры AS D " &
                                     "GROUP BY D.КодСубъектаРФ, D.КодЛесничества, D.КодВидПраваПользования " &
                                     "HAVING D.КодВидПраваПользования='5' AND SL.КодЛесничества= D.КодЛесничества AND SL.КодСубъектаРФ= D.КодСубъектаРФ) AS cntПС, " &
                                     "(SELECT Round(Sum(D.SqrAll),5) AS SqrАренда " &
                                     "FROM Договоры AS D " &
                                     "GROUP BY D.КодСубъектаРФ, D.КодЛесничества, D.КодВидПраваПользования " &
                                     "HAVING D.КодВидПраваПользования='5' AND SL.КодЛесничества= D.КодЛесничества AND SL.КодСубъектаРФ= D.КодСубъектаРФ) AS sqrlПС " &
                                   "FROM Словарь_Лесничеств AS SL " &
                                   "WHERE (((SL.КодСубъектаРФ)=?)" &
                                   IIf(Параметры.codeLes <> "*", " AND ((SL.КодЛесничества)=?)", "") &
                                     ") " &
                                    "UNION " &
                                   "SELECT 'ПО СУБЪЕКТУ' AS НаименованиеЛесничества, '00' AS КодЛесничества, " &
                                   "(SELECT Count(D.НомерДоговора) AS [Count-НомерДоговора] " &
                                   "FROM Договоры AS D " &
                                   "GROUP BY D.КодСубъектаРФ, D.КодВидПраваПользования " &
                                   "HAVING D.КодВидПраваПользования='1' AND D.КодСубъектаРФ= SL.КодСубъектаРФ) AS cntАренда, " &
                                    " (SELECT Round(Sum(D.SqrAll),5) AS SqrАренда " &
                                   "FROM Договоры AS D " &
                                   "GROUP BY D.КодСубъектаРФ, D.КодВидПраваПользования " &
                                   "HAVING D.КодВидПраваПользования='1' AND D.КодСубъектаРФ= SL.КодСубъектаРФ) AS sqrlАренда, " &
                                   "(SELECT Count(D.НомерДоговора) AS [Count-НомерДоговора] " &
                                   "FROM Договоры AS D " &
                                   "GROUP BY D.КодСубъектаРФ, D.КодВидПраваПользования " &
                                   "HAVING D.КодВидПраваПользования='2' AND D.КодСубъектаРФ= SL.КодСубъектаРФ) AS cntПБП, " &
                                   "(SELECT Round(Sum(D.SqrAll),5) AS SqrАренда " &
                                   "FROM Договоры AS D " &
                                   "GROUP BY D.КодСубъектаРФ, D.КодВидПраваПользования " &
                                   "HAVING D.КодВидПраваПользования='2' AND D.КодСубъектаРФ= SL.КодСубъектаРФ) AS sqrlПБП, " &
                                   "(SELECT Count(D.НомерДоговора) AS [Count-НомерДоговора] " &
                                   "FROM Договоры AS D " &
                                   "GROUP BY D.КодСубъектаРФ, D.КодВидПраваПользования " &
                                   "HAVING D.КодВидПраваПользования='3' AND D.КодСубъектаРФ= SL.КодСубъектаРФ) AS cntБП, " &
                                   "(SELECT Round(Sum(D.SqrAll),5) AS SqrАренда " &
                                   "FROM Договоры AS D " &
                                   "GROUP BY D.КодСубъектаРФ, D.КодВидПраваПользования " &
                                   "HAVING D.КодВидПраваПользования='3' AND D.КодСубъектаРФ= SL.КодСубъектаРФ) AS sqrlБП, " &
                                   "(SELECT Count(D.НомерДоговора) AS [Count-НомерДоговора] " &
                                   "FROM Договоры AS D " &
                                   "GROUP BY D.КодСубъектаРФ, D.КодВидПраваПользования " &
                                   "HAVING D.КодВидПраваПользования='4' AND D.КодСубъектаРФ= SL.КодСубъектаРФ) AS cntС, " &
                                    " (SELECT Round(Sum(D.SqrAll),5) AS SqrАренда " &
                                   "FROM Договоры AS D " &
                                   "GROUP BY D.КодСубъектаРФ, D.КодВидПраваПользования " &
                                   "HAVING D.КодВидПраваПользования='4' AND D.КодСубъектаРФ= SL.КодСубъектаРФ) AS sqrlС, " &
                                   "(SELECT Count(D.НомерДоговора) AS [Count-НомерДоговора] " &
                                   "FROM Договоры AS D " &
                                   "GROUP BY D.КодСубъектаРФ, D.КодВидПраваПользования " &
                                   "HAVING D.КодВидПраваПользования='5' AND D.КодСубъектаРФ= SL.КодСубъектаРФ) AS cntПС, " &
                                   "(SELECT Round(Sum(D.SqrAll),5) AS SqrАренда " &
                                   "FROM Договоры AS D " &
                                   "GROUP BY D.КодСубъектаРФ, D.КодВидПраваПользования " &
                                   "HAVING D.КодВидПраваПользования='5' AND D.КодСубъектаРФ= SL.КодСубъектаРФ) AS sqrlПС " &
                                   "FROM Словарь_Лесничеств AS SL " &
                                   "WHERE (((SL.КодСубъектаРФ)=?)" &
                                   IIf(Параметры.codeLes <> "*", " AND ((SL.КодЛесничества)=?)", "") &
                                   ") " &
                                   "GROUP BY 'По субъекту', SL.КодСубъектаРФ " &
                                   "ORDER BY SL.КодЛесничества;"
    ''' <summary>
    ''' Replaced on every call to m_ВзятьДанные. Code outside the form that keeps an older reference
    ''' would hold a source that is no longer bound to the grid.
    ''' </summary>
    Public bsGrid As BindingSource
    ''' <summary>
    ''' Serves as the table name, for both filling and removal, and as the window caption.
    ''' </summary>
    Private nameTable As String = "Статистика"

    Private Sub frmДоговоры_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Dropping the table on close leaves nothing stale behind. m_ВзятьДанные also removes it
        ' before each fill, so the two removals do not conflict.
        If ds.Tables.Contains(nameTable) Then ds.Tables.Remove(nameTable)
        ' Shows the default instance of frmГлавная.
        frmГлавная.Show()
    End Sub

    Private Sub frmДоговоры_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The grid must be filled and bound before the row styling below can find any rows.
        m_ВзятьДанные()
        ' With ORDER BY on the district code, the '00' summary row comes first, provided the
        ' district codes sort after '00'. That row is then shown in bold. A failed load, or a
        ' region with no districts, leaves no rows.
        If Me.dtGrid.Rows.Count > 0 Then
            ' The bold font is built from the grid's own font, so only the style changes and the
            ' family and size stay the same.
            Me.dtGrid.Rows(0).DefaultCellStyle.Font = New Font(dtGrid.Font, FontStyle.Bold)
            Me.dtGrid.Rows(0).DefaultCellStyle.BackColor = Color.LightSteelBlue
        End If
        ' The caption takes the table name, so renaming nameTable also renames the window.
        Me.Text = nameTable
    End Sub

    ''' <summary>
    ''' Public and repeatable. Each call removes the table, queries again, builds a new
    ''' BindingSource and reapplies the column settings.
    ''' </summary>
    Public Sub m_ВзятьДанные()
        ' strConnBD is used as a format string, with strBD placed into its placeholder.
        Using cn As New OleDb.OleDbConnection(String.Format(strConnBD, strBD))
            Try
                cn.Open()
                If ds.Tables.Contains(nameTable) Then ds.Tables.Remove(nameTable)
                ' The summary row's subqueries match on the region code only, not on the district.
                ' So even when one district is selected, the 'ПО СУБЪЕКТУ' row counts and sums the
                ' whole region's agreements.
                Using da As New OleDb.OleDbDataAdapter(queryData, cn)
                    ' OleDb binds parameters by position, and the names are ignored. The order
                    ' must follow the '?' marks in the text: region, district, region, district.
                    ' With codeLes "*", only the two region values are added. With codeLes "05",
                    ' four values are added in the order region, 05, region, 05.
                    da.SelectCommand.Parameters.AddWithValue("@sub1", If(codeSubQuery, ""))
                    If codeLesQuery <> "*" Then da.SelectCommand.Parameters.AddWithValue("@les1", If(codeLesQuery, ""))
                    da.SelectCommand.Parameters.AddWithValue("@sub2", If(codeSubQuery, ""))
                    If codeLesQuery <> "*" Then da.SelectCommand.Parameters.AddWithValue("@les2", If(codeLesQuery, ""))
                    ' Because the old table was removed first, Fill creates the table anew and
                    ' does not add rows to a previous load's rows.
                    da.Fill(ds, nameTable)
                End Using
                ' The rows are already held in memory after Fill, so the connection can close
                ' before binding. The Using block also disposes it if an error is thrown before
                ' this line.
                cn.Close()
                With dtGrid
                    ' The navigator and the grid share one BindingSource, so the navigator's
                    ' position and the grid's current row move together.
                    bsGrid = New BindingSource(ds, nameTable)
                    bdNavigator.BindingSource = bsGrid
                    .DataSource = bsGrid
                    ' Called after DataSource is set, so the grid's columns already exist when it
                    ' runs.
                    m_ИменаКолонок(dtGrid)
                    For i As Integer = 0 To dtGrid.Columns.Count - 1
                        .Columns(i).ReadOnly = True
                        ' Header clicks cannot reorder the rows, which keeps the summary row at
                        ' index 0, where Load applies its styling.
                        .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                        ' Only the name column keeps its default alignment; every other column is
                        ' centred.
                        If .Columns(i).Name <> "НаименованиеЛесничества" Then .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Next
                End With
            Catch ex As Exception
                ' Errors from opening the connection, running the query or binding all end here.
                ' The method then returns normally, and Load styles row 0 only if the grid has
                ' rows.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
            End Try
        End Using
    End Sub

    Private Sub btn_Close_Click_1(sender As Object, e As EventArgs) Handles btn_Close.Click
        ' Close raises FormClosed, so the table removal and the return to frmГлавная happen on
        ' this path too.
        Me.Close()
    End Sub

End Class
