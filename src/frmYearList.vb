' Shows one year's income and spending as per-month sums in three grids lined up column for
' column, and prints, graphs or exports them. btnQuery_Click rebuilds them in a fixed order: the
' summary grid DataGridView1 gets three zeroed rows, QueryMainPay fills DataGridView4 and adds
' each column into summary row 1, and QueryMainIncome fills DataGridView2, adds into row 0 and
' writes row 2 as their difference. The half-year and detail check boxes decide which columns
' every SQL string selects, so all three grids carry the same column count; the width and scroll
' handlers keep them aligned. Each query opens its own connection in the shared cn field and
' closes it when done. Printing walks the same grids page by page, keeping its position in form
' fields between PrintPage calls.
Imports Musashi.RprtNET
Imports System.Data.OleDb


Public Class frmYearList
    Dim strTb As String
    ''' <summary>
    ''' First day of the chosen month as yyyy/MM/01 text, built by SetDate.
    ''' </summary>
    Dim strToday As String
    ''' <summary>
    ''' Year and month as unpadded text; SetYear starts them at today, and the month buttons move
    ''' them by rebuilding a date from "year/month/01".
    ''' </summary>
    Dim strYear As String
    Dim strMonth As String
    Dim cn As OleDb.OleDbConnection
    Dim da As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Mode for SetDate: empty or "1" means the current month, "2" the previous one;
    ''' DataGridViewDate_CellContentClick sets "2".
    ''' </summary>
    Dim strThisMonth As String
    Dim strPrevMonth As String
    Dim strNextMonth As String
    ''' <summary>
    ''' Read by DataGridView4_CellMouseDoubleClick; while it is False a double-click also calls
    ''' ShowDetail(True).
    ''' </summary>
    Dim bDetail As Boolean
    ''' <summary>
    ''' Connection string for every OleDb connection opened in this form, read once from
    ''' CommonString.strCon when the form is built.
    ''' </summary>
    Dim CONNSTRING As String = CommonString.strCon
    ''' <summary>
    ''' Tested on load and on returning to the first tab; while it is False the vendor and account
    ''' filters are cleared before the query runs.
    ''' </summary>
    Dim bTab As Boolean
    '印刷用
    Dim iPageNumber As Integer
    ''' <summary>
    ''' Lines per printed page: btnPrint_Click divides by it to count pages, and PrintReport breaks
    ''' a page when iRowCount reaches it.
    ''' </summary>
    Dim CONSTPAGE As Integer = 25
    ''' <summary>
    ''' Index of the next grid row to print; it goes back to 0 whenever a grid is finished, so the
    ''' next grid begins with its header.
    ''' </summary>
    Dim iReport As Integer
    ''' <summary>
    ''' Becomes 1 once the summary grid is printed, so later pages skip it; the two flags below do
    ''' the same for the income and pay grids.
    ''' </summary>
    Dim iListHeader As Integer = 0    'ヘッダー
    Dim iListHeaderIncome As Integer = 0    'ヘッダー
    Dim iListHeaderPay As Integer = 0    'ヘッダー
    ''' <summary>
    ''' Layout file chosen by SetReportFile and opened again by PrintReport on every page.
    ''' </summary>
    Dim strReport As String
    ''' <summary>
    ''' Print mode set through SetKubun: "V" shows a preview, anything else prints straight away.
    ''' </summary>
    Dim strKubun As String
    ''' <summary>
    ''' False while btnQuery_Click rebuilds the grids, so the ColumnWidthChanged handlers don't copy
    ''' widths that the setup code assigns.
    ''' </summary>
    Dim bColmnSize As Boolean
    ''' <summary>
    ''' Report table row for the next line; it carries on from grid to grid and is set to -1 or -2
    ''' when a page fills, so the next page starts at row 0 after its increment.
    ''' </summary>
    Dim iRowCount As Integer

    ''' <summary>
    ''' Suggestion list for txtC3sub, filled on load from the first column of the table returned by
    ''' ComDataProc.GetKeyWorld.
    ''' </summary>
    Dim autoCompList As AutoCompleteStringCollection

    ''' <summary>
    ''' Resets the dates and the year, then leaves only the category filter showing.
    ''' </summary>
    Private Sub InitLoad()
        '今日の日付をキーにして 1日-月末を取得結果は日付　yyyy/mm/dd
        SetDate()
        ' SetYear ticks both halves, so the first query covers January to December of the current
        ' year.
        SetYear()
        SetupDataGridView()
        PopulateDataGridView()
        chkC2.Checked = True
        txtC2Namesub.Visible = True
        btnC2sub.Visible = True
        ' The inner-text, account and vendor filters start hidden; the chkC3, chkC12 and chkC9
        ' handlers show them when their boxes are ticked.
        txtC3sub.Visible = False
        cmbC12sub.Visible = False
        txtC9sub.Visible = False
    End Sub


    ''' <summary>
    ''' Owner-draws a tab header: it fills the tab bounds with the page back colour and writes the
    ''' page text in the page fore colour inside the same bounds.
    ''' </summary>
    Private Sub TabControl1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        ' コントロールを親から取得
        Dim p_TabControl As TabControl = CType(sender, TabControl)
        ' ネームスペースの指定を省略
        Dim tp As TabPage = p_TabControl.TabPages(e.Index)
        ' タブ名を取得
        Dim tabName As String = tp.Text

        'StringFormatオブジェクトの作成
        Dim sf As New StringFormat()
        ' DirectionVertical turns the caption so it runs top to bottom, which fits tabs that are
        ' taller than wide.
        sf.FormatFlags = StringFormatFlags.DirectionVertical

        ' 背景を描画
        Dim bBrush As New SolidBrush(tp.BackColor)
        e.Graphics.FillRectangle(bBrush, e.Bounds)

        ' 文字を描画
        Dim sBrush As New SolidBrush(tp.ForeColor)
        e.Graphics.DrawString(tabName, tp.Font, sBrush, e.Bounds, sf)

        ' 後始末
        sBrush.Dispose()
        bBrush.Dispose()
    End Sub
    ''' <summary>
    ''' Both halves are ticked after the year is set; their handlers only act when both are off, so
    ''' this order raises no correction.
    ''' </summary>
    Private Sub SetYear()
        strYear = CStr(Today.Year)
        strMonth = CStr(Today.Month)
        txtYear.Value = strYear
        chkLaterHalf.Checked = True
        chkFistHalf.Checked = True
    End Sub

    ''' <summary>
    ''' Builds strToday as the first day of a month and a local month-end string in
    ''' intTodayDayString, choosing the month from strThisMonth.
    ''' </summary>
    Private Sub SetDate()
        Dim intEndDay As Integer
        Dim intEndMonth As Integer
        Dim intEndYear As Integer
        Dim intTodayDayString As String
        Dim intTodayMonthString As String
        Dim mydate As Date

        ' Empty and "1" share this branch, so the first call, made before strThisMonth is ever
        ' set, uses the current month.
        If strThisMonth = "1" Or strThisMonth = "" Then
            mydate = Today
            intTodayMonthString = mydate.Month
            ' Pads a one-digit month with a zero, so month 3 becomes "03" and strToday reads
            ' yyyy/03/01.
            intTodayMonthString = CStr(IIf(Len(intTodayMonthString) < 2, "0" & intTodayMonthString, intTodayMonthString))
            Me.strToday = CStr(Today.Year) & "/" & intTodayMonthString & "/" & CStr("01")
            '翌月を求める
            intEndMonth = Today.Month + 1
            intEndYear = Today.Year
            ' December rolls over: month 12 + 1 = 13 becomes 1 and the year goes up by one, so the
            ' next-month date stays valid.
            If intEndMonth > 12 Then
                intEndMonth = 1
                intEndYear += 1
            End If

            ' The first of the next month minus one day gives this month's last day without a
            ' days-per-month table; for February in a leap year it yields 29.
            intTodayDayString = CStr(intEndYear) & "/" & CStr(intEndMonth) & "/01"
            'その一日前　＝　月末
            intTodayDayString = CStr(DateAdd(DateInterval.Day, -1, CDate(intTodayDayString)))

            ' Month and day are read back from the computed month end so the month can be
            ' zero-padded like the start date.
            intEndMonth = CDate(intTodayDayString).Month
            intEndDay = CDate(intTodayDayString).Day
            intTodayMonthString = CStr(IIf(Len(intEndMonth.ToString) < 2, "0" & intEndMonth.ToString, intEndMonth))

            intTodayDayString = CStr(intEndYear) & "/" & intTodayMonthString & "/" & CStr(intEndDay)


        ElseIf strThisMonth = "2" Then
            ' Previous month: January minus one is 0, which wraps to 12 of the year before.
            intEndMonth = Today.Month - 1
            intEndYear = Today.Year
            If intEndMonth = 0 Then
                intEndMonth = 12
                intEndYear -= 1
            End If

            intTodayMonthString = CStr(IIf(Len(intEndMonth.ToString) < 2, "0" & intEndMonth, intEndMonth))
            strToday = CStr(intEndYear) & "/" & intTodayMonthString & "/01"

            ' The last day of the previous month is found as the day before the first of the
            ' current month.
            intTodayDayString = CStr(Today.Year) & "/" & Today.Month & "/01"
            'その一日前　＝　月末
            intTodayDayString = CStr(DateAdd(DateInterval.Day, -1, CDate(intTodayDayString)))
            intEndMonth = CDate(intTodayDayString).Month
            intEndDay = CDate(intTodayDayString).Day
            intTodayMonthString = CStr(IIf(Len(intEndMonth.ToString) < 2, "0" & intEndMonth.ToString, intEndMonth))
            intTodayDayString = CStr(intEndYear) & "/" & intTodayMonthString & "/" & CStr(intEndDay)
        End If

    End Sub

    Private Sub OdcMain_InfoMessage(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbInfoMessageEventArgs)

    End Sub

    ''' <summary>
    ''' On load the vendor and account lists are filled before btnQuery_Click, because the queries
    ''' read txtC9sub and cmbC12sub; the keyword auto-complete is built last.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitLoad()
        strTb = "tbList"
        ' Fills cmbC12sub from the rows whose M3.c20 is "40"; QueryMainDv4sub then fills txtC9sub.
        QueryMainDv3sub()
        QueryMainDv4sub()
        ' Clearing text and selected value keeps the first query from being narrowed by whatever
        ' item the newly bound lists select on their own.
        If bTab = False Then
            txtC9sub.Text = ""
            cmbC12sub.SelectedValue = ""
            cmbC12sub.Text = ""
        End If
        btnQuery_Click(sender, e)

        'Keyワードオートコンプリート
        autoCompList = New AutoCompleteStringCollection()
        ' SuggestAppend with CustomSource makes the text box complete from autoCompList, which the
        ' loop below fills.
        txtC3sub.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        txtC3sub.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtC3sub.AutoCompleteCustomSource = autoCompList
        ' Any exception while loading keywords is caught and ignored, so the form still opens and
        ' the box simply offers no suggestions.
        Try
            Dim dts As New DataSet()
            Dim dtp As ComDataProc = New ComDataProc
            '登録データ取得
            dts = dtp.GetKeyWorld
            Dim cnt As Integer
            'マスターファイルから自動完成リストを形成する
            If Not dts Is Nothing Then
                While cnt < dts.Tables(0).Rows.Count
                    autoCompList.Add(dts.Tables(0).Rows(cnt).Item(0).ToString)
                    cnt = cnt + 1
                End While
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Binds the summary grid to a query of constant zeros whose columns match the pay and income
    ''' queries in number and position; rows 0 to 2 are filled later by QueryMainPay and
    ''' QueryMainIncome, so this must run before them.
    ''' </summary>
    Private Sub QueryMainBlance()
        '収入ー支払い＝
        Dim ds As New DataSet
        Dim colcnt As Integer
        Dim rowcnt As Integer = 2
        ds.Clear()
        DataGridView1.DataSource = ds
        ds = New DataSet("M2")
        Dim sqlCmd As String
        Try

            ' The three leading constants sit where the other queries put name, key and order;
            ' each ticked detail box adds one empty column for the same reason.
            sqlCmd = " SELECT top 3, '収支決算','収支決算','0'"
            If chkC3.Checked Then sqlCmd = sqlCmd & ",''"
            If chkC9.Checked Then sqlCmd = sqlCmd & ",''"
            If chkC12.Checked Then sqlCmd = sqlCmd & ",''"
            If chkFistHalf.Checked Then
                sqlCmd = sqlCmd & ",0 AS S1"
                sqlCmd = sqlCmd & ",0 AS S2"
                sqlCmd = sqlCmd & ",0 AS S3"
                sqlCmd = sqlCmd & ",0 AS S4"
                sqlCmd = sqlCmd & ",0 AS S5"
                sqlCmd = sqlCmd & ",0 AS S6"
            End If

            If chkLaterHalf.Checked Then
                sqlCmd = sqlCmd & ",0 AS S7"
                sqlCmd = sqlCmd & ",0 AS S8"
                sqlCmd = sqlCmd & ",0 AS S9"
                sqlCmd = sqlCmd & ",0 AS S10"
                sqlCmd = sqlCmd & ",0 AS S11"
                sqlCmd = sqlCmd & ",0 AS S12"
            End If

            ' Every month and total cell starts at 0 so the pay and income loops can add into it
            ' with +=.
            If chkFistHalf.Checked And chkLaterHalf.Checked Then
                sqlCmd = sqlCmd & ",0"
            ElseIf chkFistHalf.Checked Then
                sqlCmd = sqlCmd & ",0 AS Total"
            ElseIf chkLaterHalf.Checked Then
                sqlCmd = sqlCmd & ",0 AS Total"
            End If
            ' Later code addresses rows 0, 1 and 2 directly, so this query must return at least
            ' three rows.
            sqlCmd = sqlCmd & " FROM DAMI " & " WHERE ID >= 1"
            sqlCmd = sqlCmd & " ORDER BY 3"
            ' The connection is kept in the shared cn field and stays open until the grid is set
            ' up; it is closed at the end.
            cn = New OleDb.OleDbConnection(CONNSTRING)
            cn.Open()
            da = New OleDb.OleDbDataAdapter(sqlCmd, cn)
            da.Fill(ds, "M2")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            Return
        End Try

        ' colcnt follows the column index as each header is set, ending at the total column.
        DataGridView1.DataSource = ds.Tables("M2")
        DataGridView1.ReadOnly = True
        DataGridView1.ColumnHeadersHeight = 40
        colcnt = 0
        '分類項目
        DataGridView1.Columns(colcnt).HeaderText = "収支決算-項目"
        DataGridView1.Columns(colcnt).Width = 100
        colcnt += 1
        '分類項目key
        DataGridView1.Columns(colcnt).HeaderText = "分類項目キー"
        DataGridView1.Columns(colcnt).Visible = False
        colcnt += 1
        ' Column 2 holds the order value in the other grids and is hidden in all three.
        DataGridView1.Columns(colcnt).Visible = False

        If chkC3.Checked Then
            '内訳内容
            colcnt += 1
            DataGridView1.Columns(colcnt).HeaderText = "内訳内容"
            DataGridView1.Columns(colcnt).Width = 130
            rowcnt += 1
        End If
        If chkC9.Checked Then
            '8:取引先
            colcnt += 1
            DataGridView1.Columns(colcnt).HeaderText = "取引先"
            DataGridView1.Columns(colcnt).Width = 80
            rowcnt += 1
        End If
        If chkC12.Checked Then
            '12:取引口座
            colcnt += 1
            DataGridView1.Columns(colcnt).HeaderText = "取引口座"
            DataGridView1.Columns(colcnt).Width = 80
            rowcnt += 1
        End If

        If chkFistHalf.Checked Then
            colcnt += 1
            DataGridView1.Columns(colcnt).HeaderText = "1月合計"
            DataGridView1.Columns(colcnt).Width = 60
            ' Format "c" shows the value as currency in the current culture.
            DataGridView1.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView1.Columns(colcnt).HeaderText = "2月合計"
            DataGridView1.Columns(colcnt).Width = 60
            DataGridView1.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView1.Columns(colcnt).HeaderText = "3月合計"
            DataGridView1.Columns(colcnt).Width = 60
            DataGridView1.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView1.Columns(colcnt).HeaderText = "4月合計"
            DataGridView1.Columns(colcnt).Width = 60
            DataGridView1.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView1.Columns(colcnt).HeaderText = "5月合計"
            DataGridView1.Columns(colcnt).Width = 60
            DataGridView1.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView1.Columns(colcnt).HeaderText = "6月合計"
            DataGridView1.Columns(colcnt).Width = 60
            DataGridView1.Columns(colcnt).DefaultCellStyle.Format = "c"

        End If
        If chkLaterHalf.Checked Then
            colcnt += 1
            DataGridView1.Columns(colcnt).HeaderText = "7月合計"
            DataGridView1.Columns(colcnt).Width = 60
            DataGridView1.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView1.Columns(colcnt).HeaderText = "8月合計"
            DataGridView1.Columns(colcnt).Width = 60
            DataGridView1.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView1.Columns(colcnt).HeaderText = "9月合計"
            DataGridView1.Columns(colcnt).Width = 60
            DataGridView1.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView1.Columns(colcnt).HeaderText = "10月合計"
            DataGridView1.Columns(colcnt).Width = 60
            DataGridView1.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView1.Columns(colcnt).HeaderText = "11月合計"
            DataGridView1.Columns(colcnt).Width = 60
            DataGridView1.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView1.Columns(colcnt).HeaderText = "12月合計"
            DataGridView1.Columns(colcnt).Width = 60
            DataGridView1.Columns(colcnt).DefaultCellStyle.Format = "c"
        End If

        Dim total As String = "総合計"
        colcnt += 1
        DataGridView1.Columns(colcnt).HeaderText = total
        DataGridView1.Columns(colcnt).Width = 80
        DataGridView1.Columns(colcnt).DefaultCellStyle.Format = "c"
        ' A nearly zero row-header width leaves the first column almost flush with the left edge,
        ' as in the other two grids.
        DataGridView1.RowHeadersWidth = 4
        DataGridView1.ColumnHeadersHeight = 25

        Dim lst As Integer = DataGridView1.Rows.GetLastRow(DataGridViewElementStates.Visible)
        ' Each summary row gets its own colour; DataGridView1_CellContentClick sets the same
        ' colours again.
        DataGridView1.Rows(0).DefaultCellStyle.BackColor = Color.Moccasin
        DataGridView1.Rows(1).DefaultCellStyle.BackColor = Color.LavenderBlush
        DataGridView1.Rows(2).DefaultCellStyle.BackColor = Color.BurlyWood

        ' Only this grid shows a scroll bar; DataGridView1_Scroll copies its offset to the other
        ' two grids.
        DataGridView1.ScrollBars = ScrollBars.Horizontal
        DataGridView1.Rows(0).Frozen = True
        ' colcnt now points at the total column, so the loop turns sorting off on every column and
        ' keeps rows 0 to 2 in the places the pay and income loops address.
        For cnt As Integer = 0 To colcnt
            DataGridView1.Columns(cnt).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        DataGridView1.ColumnHeadersVisible = True
        cn.Close()

    End Sub

    ''' <summary>
    ''' Fills the pay grid with sums of M2.c6 per category and month for the chosen year and halves,
    ''' grouped by category plus any ticked detail columns, then adds every row into summary row 1.
    ''' </summary>
    Private Sub QueryMainPay()

        Dim ds As New DataSet
        Dim colcnt As Integer
        'データグリッドビューでは行列の指定は0から数える
        Dim rowcnt As Integer = 2
        ds.Clear()
        DataGridView4.DataSource = ds
        ds = New DataSet("M2")
        Dim sqlCmd As String
        Try
            ' Index 0 is the shown name and indexes 1 and 2 are hidden below; ORDER BY uses M3.c5.
            sqlCmd = "SELECT M3.c2,M2.c2,M3.c5"
            If chkC3.Checked Then sqlCmd = sqlCmd & ",M2.c3"
            ' Sub-selects turn the c9 and c12 ids into names; GROUP BY adds M2.c9 and M2.c12 so
            ' each id gets its own row.
            If chkC9.Checked Then sqlCmd = sqlCmd & ",(SELECT NAME FROM M4 WHERE M4.ID=  M2.c9)"
            If chkC12.Checked Then sqlCmd = sqlCmd & ",(SELECT M3.C2 FROM M3 WHERE M3.C1=M2.c12) "
            If chkFistHalf.Checked Then
                ' Characters 6 and 7 of c7 are the month in yyyy/MM/dd text, so a c7 of yyyy/03/15
                ' adds its c6 to S3 and 0 to every other month.
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M2.C7,6,2) = '01',M2.c6,0)) AS S1"
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M2.C7,6,2) = '02',M2.c6,0)) AS S2"
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M2.C7,6,2) = '03',M2.c6,0)) AS S3"
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M2.C7,6,2) = '04',M2.c6,0)) AS S4"
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M2.C7,6,2) = '05',M2.c6,0)) AS S5"
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M2.C7,6,2) = '06',M2.c6,0)) AS S6"
            End If
            If chkLaterHalf.Checked Then
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M2.C7,6,2) = '07',M2.c6,0)) AS S7"
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M2.C7,6,2) = '08',M2.c6,0)) AS S8"
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M2.C7,6,2) = '09',M2.c6,0)) AS S9"
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M2.C7,6,2) = '10',M2.c6,0)) AS S10"
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M2.C7,6,2) = '11',M2.c6,0)) AS S11"
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M2.C7,6,2) = '12',M2.c6,0)) AS S12"
            End If
            ' With both halves the WHERE range already covers the whole year, so the total is a
            ' plain sum; with one half the IIF keeps only months up to "06" or from "07", a text
            ' comparison that works because months are zero-padded.
            If chkFistHalf.Checked And chkLaterHalf.Checked Then
                sqlCmd = sqlCmd & ",SUM(M2.c6) AS Total"
            ElseIf chkFistHalf.Checked Then
                sqlCmd = sqlCmd & ",SUM(IIF( MID(M2.C7,6,2) <= '06' ,M2.c6,0)) AS Total"
            ElseIf chkLaterHalf.Checked Then
                sqlCmd = sqlCmd & ",SUM(IIF( MID(M2.C7,6,2) >= '07' ,M2.c6,0)) AS Total"
            End If
            sqlCmd = sqlCmd & " FROM M2,M3 "
            ' Only rows whose category has M3.c20 equal to "1" are read here.
            sqlCmd = sqlCmd & " WHERE M2.c2 = M3.c1 and M3.c20 = '1' "
            ' chkKotei adds a condition on M3.c7, with True joined into the text as its string
            ' form.
            If chkKotei.Checked Then sqlCmd = sqlCmd & " and M3.c7 = " & True
            ' The range is a text comparison on c7, so it relies on zero-padded yyyy/MM/dd values;
            ' txtYear.Text + 1 is numeric addition under late binding, so year Y gives an end of
            ' (Y+1)/01/01, not included.
            If chkFistHalf.Checked And chkLaterHalf.Checked Then
                sqlCmd = sqlCmd & " AND M2.c7 >= '" & txtYear.Text & "/01/01'"
                sqlCmd = sqlCmd & " AND M2.c7 < '" & txtYear.Text + 1 & "/01/01'"
            ElseIf chkFistHalf.Checked Then
                sqlCmd = sqlCmd & " AND M2.c7 >= '" & txtYear.Text & "/01/01'"
                sqlCmd = sqlCmd & " AND M2.c7 < '" & txtYear.Text & "/07/01'"
            ElseIf chkLaterHalf.Checked Then
                sqlCmd = sqlCmd & " AND M2.c7 >= '" & txtYear.Text & "/07/01'"
                sqlCmd = sqlCmd & " AND M2.c7 < '" & txtYear.Text + 1 & "/01/01'"
            End If

            ' Each filter applies only when its box has text; the category filter tests the shown
            ' name but compares the id in txtC2sub, which btnC2sub_Click sets together with the
            ' name.
            If txtC2Namesub.Text <> "" Then sqlCmd = sqlCmd & " AND M2.c2 = " & txtC2sub.Text
            ' The inner-text filter uses a positional OleDb placeholder "?", filled below by
            ' AddWithValue once the adapter exists.
            If txtC3sub.Text <> "" Then sqlCmd = sqlCmd & " AND M2.c3 = ?"
            If txtC9sub.Text <> "" Then sqlCmd = sqlCmd & " AND M2.c9 = " & txtC9sub.SelectedValue
            If cmbC12sub.Text <> "" Then sqlCmd = sqlCmd & " AND M2.c12 = " & cmbC12sub.SelectedValue

            ' GROUP BY lists every selected column that isn't summed, with the detail columns
            ' following the same ticked boxes as the SELECT.
            sqlCmd = sqlCmd & " GROUP BY  M2.c2,M3.c2,M3.c5"
            If chkC3.Checked Then sqlCmd = sqlCmd & " ,M2.c3"
            If chkC12.Checked Then sqlCmd = sqlCmd & ",M2.c12"
            If chkC9.Checked Then sqlCmd = sqlCmd & ",M2.c9"
            sqlCmd = sqlCmd & " ORDER BY M3.c5"
            cn = New OleDb.OleDbConnection(CONNSTRING)
            cn.Open()
            da = New OleDb.OleDbDataAdapter(sqlCmd, cn)
            ' The parameter is added only when the "?" was appended above, so placeholders and
            ' values stay equal in number.
            If txtC3sub.Text <> "" Then da.SelectCommand.Parameters.AddWithValue("@c3", txtC3sub.Text)
            da.Fill(ds, "M2")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            Return
        End Try

        DataGridView4.DataSource = ds.Tables("M2")
        DataGridView4.ReadOnly = True

        DataGridView4.ColumnHeadersHeight = 40
        colcnt = 0
        DataGridView4.Columns(colcnt).HeaderText = "支払-分類項目"
        DataGridView4.Columns(colcnt).Width = 100
        colcnt += 1
        DataGridView4.Columns(colcnt).HeaderText = "分類項目キー"
        DataGridView4.Columns(colcnt).Visible = False
        colcnt += 1
        ' The order column stays hidden; it only drives ORDER BY.
        DataGridView4.Columns(colcnt).Visible = False
        If chkC3.Checked Then
            colcnt += 1
            DataGridView4.Columns(colcnt).HeaderText = "内訳内容"
            DataGridView4.Columns(colcnt).Width = 130
            rowcnt += 1
        End If
        If chkC9.Checked Then
            colcnt += 1
            DataGridView4.Columns(colcnt).HeaderText = "購入先"
            DataGridView4.Columns(colcnt).Width = 80
            rowcnt += 1
        End If
        If chkC12.Checked Then
            colcnt += 1
            DataGridView4.Columns(colcnt).HeaderText = "支払口座"
            DataGridView4.Columns(colcnt).Width = 80
            rowcnt += 1
        End If

        If chkFistHalf.Checked Then
            colcnt += 1
            DataGridView4.Columns(colcnt).HeaderText = "1月合計"
            DataGridView4.Columns(colcnt).Width = 60
            DataGridView4.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView4.Columns(colcnt).HeaderText = "2月合計"
            DataGridView4.Columns(colcnt).Width = 60
            DataGridView4.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView4.Columns(colcnt).HeaderText = "3月合計"
            DataGridView4.Columns(colcnt).Width = 60
            DataGridView4.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView4.Columns(colcnt).HeaderText = "4月合計"
            DataGridView4.Columns(colcnt).Width = 60
            DataGridView4.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView4.Columns(colcnt).HeaderText = "5月合計"
            DataGridView4.Columns(colcnt).Width = 60
            DataGridView4.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView4.Columns(colcnt).HeaderText = "6月合計"
            DataGridView4.Columns(colcnt).Width = 60
            DataGridView4.Columns(colcnt).DefaultCellStyle.Format = "c"
        End If
        If chkLaterHalf.Checked Then
            colcnt += 1
            DataGridView4.Columns(colcnt).HeaderText = "7月合計"
            DataGridView4.Columns(colcnt).Width = 60
            DataGridView4.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView4.Columns(colcnt).HeaderText = "8月合計"
            DataGridView4.Columns(colcnt).Width = 60
            DataGridView4.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView4.Columns(colcnt).HeaderText = "9月合計"
            DataGridView4.Columns(colcnt).Width = 60
            DataGridView4.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView4.Columns(colcnt).HeaderText = "10月合計"
            DataGridView4.Columns(colcnt).Width = 60
            DataGridView4.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView4.Columns(colcnt).HeaderText = "11月合計"
            DataGridView4.Columns(colcnt).Width = 60
            DataGridView4.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView4.Columns(colcnt).HeaderText = "12月合計"
            DataGridView4.Columns(colcnt).Width = 60
            DataGridView4.Columns(colcnt).DefaultCellStyle.Format = "c"
        End If

        Dim total As String = "総合計"
        colcnt += 1
        DataGridView4.Columns(colcnt).HeaderText = total
        DataGridView4.Columns(colcnt).Width = 80
        DataGridView4.Columns(colcnt).DefaultCellStyle.Format = "c"
        DataGridView4.RowHeadersWidth = 4
        DataGridView4.ColumnHeadersHeight = 25
        ' Sorting is turned off on every column, from 0 to the total at colcnt.
        For cnt As Integer = 0 To colcnt
            DataGridView4.Columns(cnt).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        Dim lst As Integer = DataGridView4.Rows.GetLastRow(DataGridViewElementStates.Visible)
        ' Adds each pay row into summary row 1 column by column, from the first month column
        ' rowcnt + 1 through the total. With no detail boxes rowcnt is 2, so columns 3 onward are
        ' summed; rows of 100 and 250 in column 3 add 350.
        For cnt As Integer = 0 To DataGridView4.Rows.Count - 1
            For cnt2 As Integer = rowcnt + 1 To DataGridView4.ColumnCount - 1
                DataGridView1.Rows(1).Cells(cnt2).Value += DataGridView4.Rows(cnt).Cells(cnt2).Value
            Next
        Next

        DataGridView4.ColumnHeadersVisible = True
        cn.Close()

    End Sub
    ''' <summary>
    ''' Same shape as QueryMainPay but reads M21 into the income grid; it adds into summary row 0,
    ''' writes row 2 as row 0 minus row 1 and labels the three rows, so it must run after
    ''' QueryMainPay. It also sizes the top pane of SplitContainerBtm2 to the row count.
    ''' </summary>
    Private Sub QueryMainIncome()
        '収入ー支払い＝

        Dim ds As New DataSet
        Dim colcnt As Integer
        Dim rowcnt As Integer = 2
        ds.Clear()
        DataGridView2.DataSource = ds
        ds = New DataSet("M21")

        Dim sqlCmd As String
        Try
            ' Column order matches QueryMainPay exactly, so the same indexes work in all three
            ' grids.
            sqlCmd = "SELECT M3.c2,M21.c2,M3.c5"
            If chkC3.Checked Then sqlCmd = sqlCmd & ",M21.c3"
            If chkC9.Checked Then sqlCmd = sqlCmd & ",(SELECT NAME FROM M4 WHERE M4.ID=  M21.c9)"
            If chkC12.Checked Then sqlCmd = sqlCmd & ",(SELECT M3.C2 FROM M3 WHERE M3.C1=M21.c12) "
            If chkFistHalf.Checked Then
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M21.C7,6,2) = '01',M21.c6,0)) AS S1"
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M21.C7,6,2) = '02',M21.c6,0)) AS S2"
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M21.C7,6,2) = '03',M21.c6,0)) AS S3"
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M21.C7,6,2) = '04',M21.c6,0)) AS S4"
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M21.C7,6,2) = '05',M21.c6,0)) AS S5"
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M21.C7,6,2) = '06',M21.c6,0)) AS S6"
            End If
            If chkLaterHalf.Checked Then
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M21.C7,6,2) = '07',M21.c6,0)) AS S7"
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M21.C7,6,2) = '08',M21.c6,0)) AS S8"
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M21.C7,6,2) = '09',M21.c6,0)) AS S9"
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M21.C7,6,2) = '10',M21.c6,0)) AS S10"
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M21.C7,6,2) = '11',M21.c6,0)) AS S11"
                sqlCmd = sqlCmd & ",SUM(IIF(MID(M21.C7,6,2) = '12',M21.c6,0)) AS S12"
            End If
            If chkFistHalf.Checked And chkLaterHalf.Checked Then
                sqlCmd = sqlCmd & ",SUM(M21.c6) AS Total"
            ElseIf chkFistHalf.Checked Then
                sqlCmd = sqlCmd & ",SUM(IIF( MID(M21.C7,6,2) <= '06' ,M21.c6,0)) AS Total"
            ElseIf chkLaterHalf.Checked Then
                sqlCmd = sqlCmd & ",SUM(IIF( MID(M21.C7,6,2) >= '07' ,M21.c6,0)) AS Total"
            End If
            sqlCmd = sqlCmd & " FROM M21,M3 "
            ' Only categories whose M3.c20 is "20" are read here, where the pay query takes "1".
            sqlCmd = sqlCmd & " WHERE M21.c2 = M3.c1 AND M3.c20='20' "
            If chkKotei.Checked Then sqlCmd = sqlCmd & " and M3.c7 = " & True
            ' Same year and half-year range rules as the pay query, applied to M21.c7.
            If chkFistHalf.Checked And chkLaterHalf.Checked Then
                sqlCmd = sqlCmd & " AND M21.c7 >= '" & txtYear.Text & "/01/01'"
                sqlCmd = sqlCmd & " AND M21.c7 < '" & txtYear.Text + 1 & "/01/01'"
            ElseIf chkFistHalf.Checked Then
                sqlCmd = sqlCmd & " AND M21.c7 >= '" & txtYear.Text & "/01/01'"
                sqlCmd = sqlCmd & " AND M21.c7 < '" & txtYear.Text & "/07/01'"
            ElseIf chkLaterHalf.Checked Then
                sqlCmd = sqlCmd & " AND M21.c7 >= '" & txtYear.Text & "/07/01'"
                sqlCmd = sqlCmd & " AND M21.c7 < '" & txtYear.Text + 1 & "/01/01'"
            End If

            If txtC2Namesub.Text <> "" Then sqlCmd = sqlCmd & " AND M21.c2 = " & txtC2sub.Text
            If txtC3sub.Text <> "" Then sqlCmd = sqlCmd & " AND M21.c3 = ?"
            If txtC9sub.Text <> "" Then sqlCmd = sqlCmd & " AND M21.c9 = " & txtC9sub.SelectedValue
            If cmbC12sub.Text <> "" Then sqlCmd = sqlCmd & " AND M21.c12 = " & cmbC12sub.SelectedValue

            ' The grouping holds the same columns as the pay query, in a different order, which
            ' doesn't change the groups.
            sqlCmd = sqlCmd & " GROUP BY M3.c2,M21.c2,M3.c5"
            If chkC3.Checked Then sqlCmd = sqlCmd & " ,M21.c3"
            If chkC12.Checked Then sqlCmd = sqlCmd & ",M21.c12"
            If chkC9.Checked Then sqlCmd = sqlCmd & ",M21.c9"

            sqlCmd = sqlCmd & " ORDER BY M3.c5"
            cn = New OleDb.OleDbConnection(CONNSTRING)
            cn.Open()
            da = New OleDb.OleDbDataAdapter(sqlCmd, cn)
            ' Added only when the "?" filter was appended, as in QueryMainPay.
            If txtC3sub.Text <> "" Then da.SelectCommand.Parameters.AddWithValue("@c3", txtC3sub.Text)
            da.Fill(ds, "M21")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            Return
        End Try

        DataGridView2.DataSource = ds.Tables("M21")
        DataGridView2.ReadOnly = True
        DataGridView2.ColumnHeadersHeight = 40
        colcnt = 0
        '分類項目
        DataGridView2.Columns(colcnt).HeaderText = "収入-分類項目"
        DataGridView2.Columns(colcnt).Width = 100
        colcnt += 1
        '分類項目key
        DataGridView2.Columns(colcnt).HeaderText = "分類項目キー"
        DataGridView2.Columns(colcnt).Visible = False
        colcnt += 1
        DataGridView2.Columns(colcnt).Visible = False

        ' rowcnt counts the leading columns exactly as in QueryMainPay, so the summing loop below
        ' starts at the first month column.
        If chkC3.Checked Then
            '内訳内容
            colcnt += 1
            DataGridView2.Columns(colcnt).HeaderText = "内訳内容"
            DataGridView2.Columns(colcnt).Width = 130
            rowcnt += 1
        End If
        If chkC9.Checked Then
            '8:取引先
            colcnt += 1
            DataGridView2.Columns(colcnt).HeaderText = "取引先"
            DataGridView2.Columns(colcnt).Width = 80
            rowcnt += 1
        End If
        If chkC12.Checked Then
            '12:取引口座
            colcnt += 1
            DataGridView2.Columns(colcnt).HeaderText = "入金口座"
            DataGridView2.Columns(colcnt).Width = 80
            rowcnt += 1
        End If

        If chkFistHalf.Checked Then
            colcnt += 1
            DataGridView2.Columns(colcnt).HeaderText = "1月合計"
            DataGridView2.Columns(colcnt).Width = 60
            DataGridView2.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView2.Columns(colcnt).HeaderText = "2月合計"
            DataGridView2.Columns(colcnt).Width = 60
            DataGridView2.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView2.Columns(colcnt).HeaderText = "3月合計"
            DataGridView2.Columns(colcnt).Width = 60
            DataGridView2.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView2.Columns(colcnt).HeaderText = "4月合計"
            DataGridView2.Columns(colcnt).Width = 60
            DataGridView2.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView2.Columns(colcnt).HeaderText = "5月合計"
            DataGridView2.Columns(colcnt).Width = 60
            DataGridView2.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView2.Columns(colcnt).HeaderText = "6月合計"
            DataGridView2.Columns(colcnt).Width = 60
            DataGridView2.Columns(colcnt).DefaultCellStyle.Format = "c"
        End If
        If chkLaterHalf.Checked Then
            colcnt += 1
            DataGridView2.Columns(colcnt).HeaderText = "7月合計"
            DataGridView2.Columns(colcnt).Width = 60
            DataGridView2.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView2.Columns(colcnt).HeaderText = "8月合計"
            DataGridView2.Columns(colcnt).Width = 60
            DataGridView2.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView2.Columns(colcnt).HeaderText = "9月合計"
            DataGridView2.Columns(colcnt).Width = 60
            DataGridView2.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView2.Columns(colcnt).HeaderText = "10月合計"
            DataGridView2.Columns(colcnt).Width = 60
            DataGridView2.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView2.Columns(colcnt).HeaderText = "11月合計"
            DataGridView2.Columns(colcnt).Width = 60
            DataGridView2.Columns(colcnt).DefaultCellStyle.Format = "c"
            colcnt += 1
            DataGridView2.Columns(colcnt).HeaderText = "12月合計"
            DataGridView2.Columns(colcnt).Width = 60
            DataGridView2.Columns(colcnt).DefaultCellStyle.Format = "c"
        End If


        Dim total As String = "総合計"
        colcnt += 1
        DataGridView2.Columns(colcnt).HeaderText = total
        DataGridView2.Columns(colcnt).Width = 80
        DataGridView2.Columns(colcnt).DefaultCellStyle.Format = "c"
        DataGridView2.RowHeadersWidth = 4
        DataGridView2.ColumnHeadersHeight = 25

        Dim lst As Integer = DataGridView2.Rows.GetLastRow(DataGridViewElementStates.Visible)
        For cnt As Integer = 0 To colcnt
            DataGridView2.Columns(cnt).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        DataGridView2.ColumnHeadersVisible = True
        ' Adds every income row into summary row 0 over the same column range as the pay loop.
        For cnt As Integer = 0 To DataGridView2.Rows.Count - 1
            For cnt2 As Integer = rowcnt + 1 To DataGridView2.ColumnCount - 1
                DataGridView1.Rows(0).Cells(cnt2).Value += DataGridView2.Rows(cnt).Cells(cnt2).Value
            Next
        Next

        ' Row 2 holds income minus pay for each column: 500 in row 0 and 350 in row 1 give 150.
        ' The bound comes from the pay grid, which has the same column count.
        For cnt As Integer = rowcnt + 1 To DataGridView4.ColumnCount - 1
            DataGridView1.Rows(2).Cells(cnt).Value = DataGridView1.Rows(0).Cells(cnt).Value - DataGridView1.Rows(1).Cells(cnt).Value
        Next
        ' Column 0 lies before the summed range, so these labels are written over the constant
        ' text after the sums.
        DataGridView1.Rows(0).Cells(0).Value = "収入合計"
        DataGridView1.Rows(1).Cells(0).Value = "支出合計"
        DataGridView1.Rows(2).Cells(0).Value = "収支決算(残高)"

        cn.Close()
        ' Header height 25 times (rows + 2), capped at 10 units: 3 rows give 125 pixels, 7 rows
        ' 225, and 8 or more rows 250.
        Dim lszz As Integer = DataGridView2.ColumnHeadersHeight * IIf(DataGridView2.Rows.Count < 8, DataGridView2.Rows.Count + 2, 10)
        SplitContainerBtm2.SplitterDistance = lszz

    End Sub

    ''' <summary>
    ''' Returns one string per distinct M2.c7 for categories with M3.c20 "1": characters 9 and 10 of
    ''' c7 (the day in yyyy/MM/dd), padded to two, then the summed c6 with null as 0. A day of 05
    ''' with 1200 gives "051200". On error it shows the message and returns Nothing.
    ''' </summary>
    Public Function QuerySumPerDay() As ArrayList
        Dim ary As New ArrayList
        Dim sqlCmd As String
        Try
            '支出の合計を求める
            sqlCmd = "SELECT M2.c7,SUM(M2.c6) " & " FROM M2,M3 WHERE "
            sqlCmd = sqlCmd & " M2.c2 = M3.c1 AND M3.c20 ='1'"
            sqlCmd = sqlCmd & "GROUP BY M2.c7 "
            cn = New OleDb.OleDbConnection(CONNSTRING)
            cn.Open()
            Dim cm As New OleDbCommand(sqlCmd, cn)
            Dim dr As OleDb.OleDbDataReader = cm.ExecuteReader
            While dr.Read
                ' Day and amount are joined with no separator, so a reader must take the first two
                ' characters as the day.
                ary.Add(Mid(CStr(dr(0)), 9, 2).PadLeft(2, "0") & IIf(dr(1) Is DBNull.Value, 0, dr(1)))
            End While
            cn.Close()
            dr.Close()
            QuerySumPerDay = ary
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            QuerySumPerDay = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the sum of M2.c6 over every category with M3.c20 "1", with no date limit; a null sum
    ''' from no rows gives 0, and an error shows the message and returns 0.
    ''' </summary>
    Public Function QuerySum() As Integer
        Dim sqlCmd As String
        Dim retInt As Integer
        Try
            '支払の合計を求める
            sqlCmd = "SELECT SUM(M2.c6) " & " FROM M2,M3 WHERE "
            sqlCmd = sqlCmd & " M2.c2 = M3.c1 AND M3.c20 ='1'"
            cn = New OleDb.OleDbConnection(CONNSTRING)
            cn.Open()
            Dim cm As New OleDbCommand(sqlCmd, cn)
            Dim dr As OleDb.OleDbDataReader = cm.ExecuteReader
            If dr.Read Then
                ' A DBNull sum becomes 0 before the value is converted to Integer.
                retInt = IIf(dr(0) Is DBNull.Value, 0, dr(0))
            End If
            cn.Close()
            dr.Close()
            QuerySum = retInt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            QuerySum = 0
            Exit Function
        End Try
    End Function
    Private Sub SetupDataGridView()

    End Sub
    Private Sub PopulateDataGridView()

    End Sub
    Private Sub QueryMainDtl()

    End Sub

    ''' <summary>
    ''' Replaces the pay grid with the single M2 rows of one category in a date range. parmAryLst
    ''' holds, in order, the category key or "総合計" for all categories, the start date and the
    ''' excluded end date, both as yyyy/MM/dd text, as DataGridView4_CellMouseDoubleClick builds it.
    ''' </summary>
    Private Sub QueryMainDtlbyMonth(ByVal parmAryLst As ArrayList)
        Dim ds As New DataSet
        ds.Clear()
        DataGridView4.DataSource = ds
        DataGridView4.ReadOnly = True
        ds = New DataSet("M2")
        Dim sqlCmd As String
        Try
            sqlCmd = "SELECT M2.c1,M3.c2,M2.c3,M2.c4,M2.c5,M2.c10,M2.c6,M2.c7,M3.c5 AS m3c5,M2.c8"
            sqlCmd = sqlCmd & ",(SELECT NAME FROM M4 WHERE M4.ID=  M2.c9)" '取引先
            sqlCmd = sqlCmd & ",(SELECT M3.C2 FROM M3 WHERE M3.C1=M2.c12)"
            sqlCmd = sqlCmd & ",M2.c11 FROM M2,M3 "
            sqlCmd = sqlCmd & " WHERE M2.c2 = M3.c1 AND M3.c20 ='1' "
            ' "総合計" skips the category condition, so every category in the range is listed.
            If Not CStr(parmAryLst(0)) = "総合計" Then
                sqlCmd = sqlCmd & " AND M2.c2 = " & parmAryLst(0)
            End If
            ' Start is included and end excluded, so first-of-month to first-of-next-month covers
            ' exactly one month.
            sqlCmd = sqlCmd & " AND M2.c7 >= '" & parmAryLst(1) & "'"
            sqlCmd = sqlCmd & " AND M2.c7 < '" & parmAryLst(2) & "'"
            sqlCmd = sqlCmd & " ORDER BY M2.c7,M3.c5"
            cn = New OleDb.OleDbConnection(CONNSTRING)
            cn.Open()
            da = New OleDb.OleDbDataAdapter(sqlCmd, cn)
            da.Fill(ds, "M2")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            Return
        End Try
        ' Columns are set by position in the SELECT order: 0 is M2.c1 and 8 is m3c5, both hidden,
        ' and 12 is M2.c11; changing the SELECT list means changing these indexes.
        DataGridView4.DataSource = ds.Tables("M2")
        DataGridView4.Columns(0).Visible = False
        DataGridView4.Columns(1).HeaderText = "分類項目"
        DataGridView4.Columns(2).HeaderText = "内訳内容"
        DataGridView4.Columns(3).HeaderText = "単価"
        DataGridView4.Columns(3).DefaultCellStyle.Format = "c"
        DataGridView4.Columns(4).HeaderText = "数"
        DataGridView4.Columns(4).Width = 25
        DataGridView4.Columns(5).HeaderText = "単位"
        DataGridView4.Columns(5).Width = 35
        DataGridView4.Columns(6).HeaderText = "総合計"
        DataGridView4.Columns(6).DefaultCellStyle.Format = "c"
        DataGridView4.Columns(7).HeaderText = "購入日"
        DataGridView4.Columns(8).Visible = False
        DataGridView4.Columns(9).HeaderText = "利用者"
        DataGridView4.Columns(10).HeaderText = "購入先"
        DataGridView4.Columns(11).HeaderText = "支払口座"
        DataGridView4.Columns(12).HeaderText = "備考"

        DataGridView4.ColumnHeadersHeight = 30
        DataGridView4.RowHeadersVisible = False
        ' The SELECT yields columns 0 to 12, and sorting is turned off on all of them.
        For cnt As Integer = 0 To 12
            DataGridView4.Columns(cnt).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        cn.Close()
    End Sub

    ''' <summary>
    ''' Runs on SelectedIndexChanged; selecting the first tab reloads the vendor and account lists,
    ''' clears those filters while bTab is False and reruns the query, the same steps as on load.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 0 Then
            strTb = "tbList"
            QueryMainDv3sub()
            QueryMainDv4sub()
            If bTab = False Then
                txtC9sub.Text = ""
                cmbC12sub.SelectedValue = ""
                cmbC12sub.Text = ""
            End If
            btnQuery_Click(sender, e)
        ElseIf TabControl1.SelectedIndex = 0 Then
            strTb = "tbDetail"

        ElseIf TabControl1.SelectedIndex = 3 Then

        End If
    End Sub
    ''' <summary>
    ''' Shows a new frmMainInput as a child control rather than a window: TopLevel False lets it
    ''' join Controls, it is placed 100 pixels in from the right and 80 up from the bottom, and
    ''' BringToFront lifts it above the grids.
    ''' </summary>
    Private Sub btnInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim bcode As Boolean
        If bcode = False Then

            Dim frm As New frmMainInput
            frm.TopLevel = False
            Me.Controls.Add(frm)
            frm.Location = New Point(Me.Width - frm.Width - 100, _
                                     Me.Height - frm.Height - 80)
            frm.ControlBox = False
            frm.Text = ""
            frm.Show()
            frm.BringToFront()

        End If
    End Sub
    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub
    ''' <summary>
    ''' Same embedding as btnInput_Click, with the input form put in "Edit" mode before it is shown.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim bcode As Boolean
        If bcode = False Then

            Dim frm As New frmMainInput
            frm.SetMode("Edit")
            Dim myds As New DataSet("M2")
            frm.TopLevel = False
            Me.Controls.Add(frm)
            frm.Location = New Point(Me.Width - frm.Width - 100, _
                                     Me.Height - frm.Height - 80)
            frm.ControlBox = False
            frm.Text = ""
            frm.Show()
            frm.BringToFront()

        End If


    End Sub

    ''' <summary>
    ''' Opens the category form modally in "Select" mode; no value is read back afterwards.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim frm As New frmMasterCatg
        frm.SetMode("Select")
        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Swallows every key except Backspace, so the text can only change from code.
    ''' </summary>
    Private Sub txtC2Name_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Back) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Backspace clears both the shown category name and the id in txtC2sub, which removes the
    ''' category filter; other keys are swallowed, so a name can only come from btnC2sub_Click.
    ''' </summary>
    Private Sub txtC2Namesub_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtC2Namesub.KeyPress
        If e.KeyChar = ChrW(Keys.Back) Then
            txtC2Namesub.Text = ""
            txtC2sub.Text = ""
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Both radio handlers rebuild the dates from strThisMonth.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetDate()
    End Sub

    Private Sub rbnPreMonth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetDate()
    End Sub

    ''' <summary>
    ''' Turns any text CDate accepts into zero-padded yyyy/MM/dd, e.g. month 3 and day 7 become
    ''' /03/07. Text CDate rejects shows a message whose example is the first of the current month,
    ''' and the function returns an empty string.
    ''' </summary>
    Function convDate(ByVal prmDay As String) As String
        Dim intTodayMonthString As String
        Dim yymmdd As String
        Dim yyyy As String
        Dim dd As String
        Try
            yyyy = CStr(CDate(prmDay).Year)
            intTodayMonthString = CStr(CDate(prmDay).Month)
            dd = CStr(CDate(prmDay).Day)

            intTodayMonthString = CStr(IIf(Len(intTodayMonthString) < 2, "0" & intTodayMonthString, intTodayMonthString))
            dd = CStr(IIf(Len(dd) < 2, "0" & dd, dd))
            yymmdd = yyyy & "/" & intTodayMonthString & "/" & dd
            Return yymmdd
        Catch ex As Exception
            intTodayMonthString = CStr(Today.Month)
            intTodayMonthString = CStr(IIf(Len(intTodayMonthString) < 2, "0" & intTodayMonthString, intTodayMonthString))

            Dim yymm As String = CStr(Today.Year) & "/" & intTodayMonthString & "/01"
            MessageBox.Show("日付の入力は必ず(YYYY/MM/DD)形式で入力してください。例：" & yymm, _
                            "入力エラー")
        End Try
        ' Reached only after the Catch, since the Try returns on success.
        Return ("")
    End Function

    Private Sub txtC7_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtC7sub_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Unticking hides the inner-text box and empties it, so a hidden value can't keep narrowing
    ''' the query; the queries skip the filter when the text is empty.
    ''' </summary>
    Private Sub chkC3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkC3.CheckedChanged
        If chkC3.Checked Then
            txtC3sub.Visible = True

        Else
            txtC3sub.Text = ""
            txtC3sub.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same show, or hide-and-clear, rule for the account list of chkC12.
    ''' </summary>
    Private Sub chkC10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkC12.CheckedChanged
        If chkC12.Checked Then
            cmbC12sub.Visible = True
        Else
            cmbC12sub.Visible = False
            cmbC12sub.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the vendor list of chkC9.
    ''' </summary>
    Private Sub chkC9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkC9.CheckedChanged
        If chkC9.Checked Then
            txtC9sub.Visible = True
        Else
            txtC9sub.Visible = False
            txtC9sub.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Opens the category form modally in "Select" mode for both kinds; the chosen name and number
    ''' are read after ShowDialog returns and go into the shown box and the id box the queries use.
    ''' </summary>
    Private Sub btnC2sub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnC2sub.Click

        Dim frm As New frmMasterCatg
        frm.SetMode("Select")
        frm.SetKubun("Both")
        frm.ShowDialog()
        txtC2Namesub.Text = frm.prmItemName
        txtC2sub.Text = frm.prmItemNo

    End Sub

    ''' <summary>
    ''' Order matters: QueryMainBlance binds zeroed summary rows, QueryMainPay adds into row 1, and
    ''' QueryMainIncome adds into row 0 and computes row 2. bColmnSize stays False meanwhile so the
    ''' width handlers don't copy the widths set during setup.
    ''' </summary>
    Private Sub btnQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery.Click
        bColmnSize = False
        QueryMainBlance()
        QueryMainPay()
        QueryMainIncome()
        bColmnSize = True
    End Sub

    ''' <summary>
    ''' Opens the category form without waiting, unlike the selection buttons.
    ''' </summary>
    Private Sub 基本項目設定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmgrc As New frmMasterCatg
        frmgrc.Show()
    End Sub

    ''' <summary>
    ''' Opens the plan input form modally in "Add" mode.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm As New frmPlanInput
        frm.SetMode("Add")
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Double-clicking a month cell lists that month's rows for the row's category. The header
    ''' loses "月合計" and is padded, so "3月合計" gives "03"; key, detail and total columns fail the
    ''' check and the handler exits.
    ''' </summary>
    Private Sub DataGridView4_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView4.CellMouseDoubleClick

        Dim ary As New ArrayList
        Dim currentClmn As String = DataGridView4.Columns(DataGridView4.CurrentCell.ColumnIndex).HeaderText.Replace("月合計", "").PadLeft(2, "0")
        ' Both sides are two-character text, so "01" to "09" and "10" to "12" pass; anything
        ' non-numeric, such as "総合計", also exits.
        If currentClmn > "12" Or currentClmn < "01" Or Not IsNumeric(currentClmn) Then
            Exit Sub
        End If

        Dim DS As DataTable = CType(DataGridView4.DataSource, DataTable)
        ' Column 1 of the bound table is the category key selected as M2.c2.
        ary.Add(DS.Rows(DataGridView4.CurrentRow.Index)(1))  '項目コード
        ' The range runs from the first of the month to the first of the next; DateAdd moves
        ' December to January of the following year.
        Dim today As Date = CDate(txtYear.Text & "/" & currentClmn & "/01")
        Dim nextMonth As Date = DateAdd(DateInterval.Month, 1, today)

        ary.Add(Format(today, "yyyy/MM/dd"))
        ary.Add(Format(nextMonth, "yyyy/MM/dd"))

        QueryMainDtlbyMonth(ary)
        If bDetail = False Then ShowDetail(True)
    End Sub

    Private Sub btnDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Shows or hides the pay grid and resizes the income grid: 256 pixels high with the 228-pixel
    ''' pay grid placed 132 pixels below the income grid's height, or back to 332 pixels when
    ''' hidden.
    ''' </summary>
    Private Sub ShowDetail(ByVal bShow As Boolean)
        DataGridView4.Visible = bShow
        If DataGridView4.Visible Then
            DataGridView2.Size = New Point(DataGridView2.Size.Width, 256)
            DataGridView4.Size = New Point(DataGridView2.Size.Width, 228)
            DataGridView4.Location = New Point(DataGridView2.Location.X, DataGridView2.Size.Height + 132)
        Else
            DataGridView2.Size = New Point(DataGridView2.Size.Width, 332)
            DataGridView4.Visible = False
        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub tbDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Returns strYear and strMonth to the current month, then redraws.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim mydate As Date = CDate(Today.Year & "/" & Today.Month & "/01")
        Me.strYear = CStr(mydate.Year)
        Me.strMonth = CStr(mydate.Month)
        Me.RewPaintDv()
    End Sub

    ''' <summary>
    ''' One month forward; DateAdd turns month 12 into 1 of the next year.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim mydate As Date = CDate(strYear & "/" & strMonth & "/01")
        mydate = DateAdd(DateInterval.Month, +1, mydate)
        Me.strYear = CStr(mydate.Year)
        Me.strMonth = CStr(mydate.Month)
        Me.RewPaintDv()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.strYear = CStr(Today.Year)
        Me.strMonth = CStr(Today.Month)
    End Sub


    ''' <summary>
    ''' Switches SetDate's mode to the previous month before reloading the details and the total.
    ''' </summary>
    Private Sub DataGridViewDate_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Me.strThisMonth = "2"
        QueryMainDtl()
        Dim intRet As Integer = QuerySum()
    End Sub

    ''' <summary>
    ''' One month back; DateAdd turns month 1 into 12 of the year before.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim mydate As Date = CDate(strYear & "/" & strMonth & "/01")
        mydate = DateAdd(DateInterval.Month, -1, mydate)
        Me.strYear = CStr(mydate.Year)
        Me.strMonth = CStr(mydate.Month)
        Me.RewPaintDv()
    End Sub
    ''' <summary>
    ''' Redraws after a month change by running grid setup, filling, detail query and QuerySum in
    ''' that order.
    ''' </summary>
    Private Sub RewPaintDv()
        SetupDataGridView()
        PopulateDataGridView()
        QueryMainDtl()
        Dim intRet As Integer = QuerySum()
    End Sub
    ''' <summary>
    ''' Writes grid contents to a chosen file as comma-separated text in code page 932 (Shift-JIS),
    ''' each value followed by a comma.
    ''' </summary>
    Public Sub btnCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim sf As New SaveFileDialog()

        sf.FileName = "支出.csv"

        sf.InitialDirectory = _
            "C:\"
        sf.Filter = _
            "HTMLファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
        ' FilterIndex is 1-based, so 2 picks the second filter, all files.
        sf.FilterIndex = 2

        sf.Title = "保存先のファイルを選択してください"

        ' RestoreDirectory puts the working directory back after the dialog closes.
        sf.RestoreDirectory = True

        sf.OverwritePrompt = True

        sf.CheckPathExists = True

        If sf.ShowDialog() = DialogResult.OK Then
            ' False for append means an existing file is overwritten, after the dialog's overwrite
            ' prompt.
            Dim sr As New System.IO.StreamWriter( _
                sf.FileName, False, System.Text.Encoding.GetEncoding(932))
            Dim rowcnt As Integer
            Dim colcnt As Integer
            Dim txt As String
            ' Focus both tries to move focus and returns whether it worked, so the branch taken
            ' depends on which page accepts focus; only the second page's branch writes anything.
            If TabControl1.TabPages(0).Focus Then
            ElseIf TabControl1.TabPages(1).Focus Then

                For rowcnt = 0 To DataGridView2.Rows.Count - 1
                    txt = ""
                    ' Each data row is written with no line end; the vbCrLf written at the top of
                    ' the next pass ends it, and on the first pass that same write carries the
                    ' header line of visible titles.
                    If rowcnt = 0 Then
                        For colcnt = 0 To DataGridView2.ColumnCount - 1
                            If DataGridView2.Columns(colcnt).Visible Then
                                txt = txt & DataGridView2.Columns(colcnt).HeaderText & ","
                            End If
                        Next
                    End If
                    sr.Write(txt & vbCrLf)
                    txt = ""
                    ' Only visible columns are written, so the hidden key and order columns stay
                    ' out of the file.
                    For colcnt = 0 To DataGridView2.ColumnCount - 1
                        If DataGridView2.Columns(colcnt).Visible Then
                            txt = txt & DataGridView2.Rows(rowcnt).Cells(colcnt).Value & ","
                        End If
                    Next
                    sr.Write(txt)
                Next
                ' The pay grid follows the income grid in the same file and format, starting with
                ' its own header line.
                For rowcnt = 0 To DataGridView4.Rows.Count - 1
                    txt = ""
                    If rowcnt = 0 Then
                        For colcnt = 0 To DataGridView4.ColumnCount - 1
                            If DataGridView4.Columns(colcnt).Visible Then
                                txt = txt & DataGridView4.Columns(colcnt).HeaderText & ","
                            End If
                        Next
                    End If
                    sr.Write(txt & vbCrLf)
                    txt = ""
                    For colcnt = 0 To DataGridView4.ColumnCount - 1
                        If DataGridView4.Columns(colcnt).Visible Then
                            txt = txt & DataGridView4.Rows(rowcnt).Cells(colcnt).Value & ","
                        End If
                    Next
                    sr.Write(txt)
                Next
            End If
            sr.Close()
        End If

    End Sub

    ''' <summary>
    ''' InitializeComponent must run before any control on the form is used.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Reads the rows whose M3.c20 is "40", ordered by c5, into a local list of ArrayListC items
    ''' built from c2 as text and c1 as an integer.
    ''' </summary>
    Private Sub QueryMainDv3()

        Dim lst As New ArrayList
        cn = New OleDb.OleDbConnection(CONNSTRING)
        cn.Open()

        Dim sqlCmd As String = "SELECT c1,c2,c3,c4,c5 FROM M3 where c20='40'"
        sqlCmd = sqlCmd & " Order by c5"
        'アイテムと bindingMember から Binding オブジェクト生成
        '支払口座
        Dim cm As New OleDbCommand(sqlCmd, cn)
        Dim dr As OleDb.OleDbDataReader = cm.ExecuteReader
        While dr.Read
            lst.Add(New ArrayListC(CStr(dr(1)), CInt(dr(0))))
        End While
        cn.Close()
    End Sub
    ''' <summary>
    ''' Reads the M4 rows with kubun "V", ordered by disporder, into a local list of ArrayListC
    ''' items built from name and id.
    ''' </summary>
    Private Sub QueryMainDv4()
        Dim lst As New ArrayList
        cn = New OleDb.OleDbConnection(CONNSTRING)
        cn.Open()
        Dim sqlCmd As String = "SELECT id,name FROM M4 where kubun='V'"
        sqlCmd = sqlCmd & " Order by disporder"
        'アイテムと bindingMember から Binding オブジェクト生成
        '取引先名
        Dim cm As New OleDbCommand(sqlCmd, cn)
        Dim dr As OleDb.OleDbDataReader = cm.ExecuteReader
        While dr.Read
            lst.Add(New ArrayListC(CStr(dr(1)), CInt(dr(0))))
        End While
        cn.Close()
    End Sub
    ''' <summary>
    ''' Fills cmbC12sub with the rows whose M3.c20 is "40", ordered by c5; the queries read its
    ''' SelectedValue for the c12 filter.
    ''' </summary>
    Private Sub QueryMainDv3sub()

        Dim lst As New ArrayList
        cn = New OleDb.OleDbConnection(CONNSTRING)
        cn.Open()
        Dim sqlCmd As String = "SELECT c1,c2,c3,c4,c5 FROM M3 where c20='40'"
        sqlCmd = sqlCmd & " Order by c5"
        'アイテムと bindingMember から Binding オブジェクト生成
        '支払口座
        Dim cm As New OleDbCommand(sqlCmd, cn)
        Dim dr As OleDb.OleDbDataReader = cm.ExecuteReader
        While dr.Read
            lst.Add(New ArrayListC(CStr(dr(1)), CInt(dr(0))))
        End While
        ' The list is complete before it becomes the DataSource; DisplayMember and ValueMember
        ' name properties of ArrayListC.
        cmbC12sub.DataSource = lst
        cmbC12sub.DisplayMember = "LongName"     'プロパティ名
        cmbC12sub.ValueMember = "ShortName"      'プロパティ名
        cn.Close()
    End Sub
    ''' <summary>
    ''' Fills txtC9sub with the M4 rows whose kubun is "V", ordered by disporder; the queries read
    ''' its SelectedValue for the c9 filter.
    ''' </summary>
    Private Sub QueryMainDv4sub()
        Dim lst As New ArrayList
        cn = New OleDb.OleDbConnection(CONNSTRING)
        cn.Open()
        Dim sqlCmd As String = "SELECT id,name FROM M4 where kubun='V'"
        sqlCmd = sqlCmd & " Order by disporder"
        'アイテムと bindingMember から Binding オブジェクト生成
        '取引先名
        Dim cm As New OleDbCommand(sqlCmd, cn)
        Dim dr As OleDb.OleDbDataReader = cm.ExecuteReader
        While dr.Read
            lst.Add(New ArrayListC(CStr(dr(1)), CInt(dr(0))))
        End While
        txtC9sub.DataSource = lst
        txtC9sub.DisplayMember = "LongName"     'プロパティ名
        txtC9sub.ValueMember = "ShortName"      'プロパティ名
        cn.Close()
    End Sub

    ''' <summary>
    ''' Only the value "V" is tested, in btnPrint_Click.
    ''' </summary>
    Public Sub SetKubun(ByVal pValue As String)
        strKubun = pValue
    End Sub


    ''' <summary>
    ''' Resets every print counter and flag, reruns the query so the grids are current, picks the
    ''' layout file and counts pages; PrintReport then does the per-page work in either preview or
    ''' print mode.
    ''' </summary>
    Public Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        iPageNumber = 1
        iReport = 0
        iListHeader = 0   'ヘッダー
        iListHeaderIncome = 0    'ヘッダー
        iListHeaderPay = 0    'ヘッダー
        iRowCount = 0

        btnQuery_Click(sender, e)
        Dim DataCount As Integer = DataGridView2.Rows.Count + 2  '収入件数
        DataCount += DataGridView1.Rows.Count + 1
        DataCount += DataGridView4.Rows.Count + 2
        SetReportFile()
        If DataCount = 0 Then Return
        If DataCount > 0 Then
            ' The page count is fixed before printing: one page per started block of CONSTPAGE
            ' lines, counting each grid's header line and the blank line before the income and pay
            ' grids. With 10 income, 3 summary and 20 pay rows, DataCount is 38, giving
            ' 37 \ 25 + 1 = 2 pages.
            iPageNumber = (DataCount - 1) \ CONSTPAGE + 1
        End If
        If strKubun = "V" Then
            '印刷プレビュー
            Me.PrintPreviewDialog1.Document = Me.PrintDocument1
            Me.PrintPreviewDialog1.ShowDialog()
        Else    '印刷
            PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController ' a preview leaves its own on the document
            PrintDocument1.Print()
        End If
    End Sub

    ''' <summary>
    ''' Picks a layout by how many columns the grid shows. With both halves, chkCount is the number
    ''' of ticked detail boxes, and 1 to 3 select an A3 layout; with no boxes chkCounthalf stays 1,
    ''' giving FramPayA4.rpr. With one half, chkCounthalf is 2 plus the ticked boxes: first half
    ''' with chkC3 and chkC9 gives 4, FramPayA4_2.rpr.
    ''' </summary>
    Private Sub SetReportFile()
        Dim chkCount As Integer
        Dim chkCounthalf As Integer = 1
        If chkFistHalf.Checked And chkLaterHalf.Checked Then
            If chkC3.Checked Then chkCount += 1
            If chkC9.Checked Then chkCount += 1
            If chkC12.Checked Then chkCount += 1
        ElseIf chkFistHalf.Checked Or chkLaterHalf.Checked Then
            chkCounthalf += 1
            If chkC3.Checked Then chkCounthalf += 1
            If chkC9.Checked Then chkCounthalf += 1
            If chkC12.Checked Then chkCounthalf += 1
        End If

        If chkCount = 1 Then
            strReport = "Report\FramPayA3_1.rpr"
        ElseIf chkCount = 2 Then
            strReport = "Report\FramPayA3_2.rpr"
        ElseIf chkCount = 3 Then
            strReport = "Report\FramPayA3_3.rpr"
        ElseIf chkCounthalf = 1 Then
            strReport = "Report\FramPayA4.rpr"
        ElseIf chkCounthalf = 2 Then
            strReport = "Report\FramPayA4_0.rpr"
        ElseIf chkCounthalf = 3 Then
            strReport = "Report\FramPayA4_1.rpr"
        ElseIf chkCounthalf = 4 Then
            strReport = "Report\FramPayA4_2.rpr"
        ElseIf chkCounthalf = 5 Then
            strReport = "Report\FramPayA4_3.rpr"
        End If
    End Sub

    ''' <summary>
    ''' Handles each PrintPage: opens the layout, fills the header fields, then carries on with the
    ''' summary, income and pay grids from where the last page stopped, using the list flags,
    ''' iReport and iRowCount kept in fields. HasMorePages stays True until iPageNumber, set by
    ''' btnPrint_Click, counts down to 0.
    ''' </summary>
    Public Sub PrintReport(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try
            Dim iCnt As Integer
            Dim strDetail As String

            ' Once the page count reaches 0 the body is skipped and only the end-of-document
            ' setting and the page print run.
            If Me.iPageNumber > 0 Then
                PrintControl1.OpenFile(strReport)
                '帳票オープン
                PrintControl1.SetText("PrintDay", Today.ToString.Substring(0, 10) & TimeOfDay.ToString.Substring(10))
                PrintControl1.SetText("Title", TabControl1.TabPages(0).Text)
                PrintControl1.SetText("Year", txtYear.Value.ToString & "年")
                PrintControl1.SetText("FistHalf", IIf(chkFistHalf.Checked, "1～6月■", "1～6月□"))
                PrintControl1.SetText("LaterHalf", IIf(chkLaterHalf.Checked, "7～12月■", "7～12月□"))
                If chkKotei.Checked Then
                    PrintControl1.SetText("Bunrui", "固定分類項目：" & txtC2Namesub.Text)
                Else
                    PrintControl1.SetText("Bunrui", "分類項目：" & txtC2Namesub.Text)
                End If

                PrintControl1.SetText("ProductName", "内訳内容：" & txtC3sub.Text)
                PrintControl1.SetText("Account", "取引口座：" & cmbC12sub.Text)
                PrintControl1.SetText("Vender", "取引先：" & txtC9sub.Text)
                '#2.食費一覧の部分
                If iListHeader = 0 Then   'ヘッダーでなければ
                    ' The summary grid goes on the first page: table row 0 holds its titles and
                    ' its data rows go to iRowCount + 1.
                    Do While iReport <= DataGridView1.Rows.Count - 1
                        strDetail = ""
                        iCnt = 0
                        If iReport = 0 Then    'ヘッダー行なら
                            For cmnCnt As Integer = 0 To DataGridView1.ColumnCount - 1
                                If DataGridView1.Columns(cmnCnt).Visible Then
                                    strDetail = DataGridView1.Columns(cmnCnt).HeaderText
                                    PrintControl1.SetTableCellText("Table1", 0, iCnt, strDetail)
                                    iCnt += 1
                                End If
                            Next
                        End If
                        strDetail = ""
                        iCnt = 0

                        'ヘッダーでなければ × のあとの数字は行番号
                        For cmnCnt As Integer = 0 To DataGridView1.ColumnCount - 1
                            If DataGridView1.Columns(cmnCnt).Visible Then
                                strDetail = (DataGridView1.Rows(Me.iReport).Cells(cmnCnt).Value.ToString)
                                ' Numeric values after the first column print as currency, rounded
                                ' to whole units by CLng; column 0 keeps its text.
                                If cmnCnt > 0 And IsNumeric(strDetail) Then strDetail = Format(CLng(strDetail), "C")
                                PrintControl1.SetTableCellText("Table1", Me.iRowCount + 1, iCnt, strDetail)
                                iCnt += 1
                            End If
                        Next

                        Me.iReport += 1
                        Me.iRowCount += 1
                    Loop
                    ' Marking the grid done and resetting iReport lets the income grid start with
                    ' its own header.
                    Me.iListHeader = 1
                    Me.iReport = 0
                End If

                '#2.食費一覧の部分
                If iListHeaderIncome = 0 Then    'ヘッダーでなければ
                    Do While iReport <= DataGridView2.Rows.Count - 1
                        strDetail = ""
                        iCnt = 0
                        If iReport = 0 Then    'ヘッダー行なら
                            ' Each header takes two table lines, one left blank and one for the
                            ' titles.
                            Me.iRowCount += 2
                            For cmnCnt As Integer = 0 To DataGridView2.ColumnCount - 1
                                If DataGridView2.Columns(cmnCnt).Visible Then
                                    strDetail = DataGridView2.Columns(cmnCnt).HeaderText
                                    PrintControl1.SetTableCellText("Table1", Me.iRowCount, iCnt, strDetail)
                                    iCnt += 1
                                End If
                            Next
                        End If
                        strDetail = ""
                        iCnt = 0
                        Me.iRowCount += 1
                        ' When the page is full, iRowCount becomes -1 and control jumps to
                        ' PageEnd; iReport keeps its place, so the next page resumes at the same
                        ' row and the increment brings iRowCount back to 0.
                        If Me.iRowCount >= CONSTPAGE Then
                            Me.iRowCount = -1
                            GoTo PageEnd
                        End If

                        'ヘッダーでなければ × のあとの数字は行番号
                        For cmnCnt As Integer = 0 To DataGridView2.ColumnCount - 1
                            If DataGridView2.Columns(cmnCnt).Visible Then
                                strDetail = DataGridView2.Rows(Me.iReport).Cells(cmnCnt).Value.ToString
                                If cmnCnt > 0 And IsNumeric(strDetail) Then strDetail = Format(CLng(strDetail), "C")
                                PrintControl1.SetTableCellText("Table1", Me.iRowCount, iCnt, strDetail)
                                iCnt += 1
                            End If
                        Next
                        Me.iReport += 1
                        ' After the last income row, iReport returns to 0 so the pay grid begins
                        ' with its header.
                        If Me.iReport = DataGridView2.Rows.Count Then
                            Me.iReport = 0
                            Me.iListHeaderIncome = 1
                            Exit Do
                        End If
                    Loop
                End If
                If iListHeaderPay = 0 Then    'ヘッダーでなければ
                    Do While iReport <= DataGridView4.Rows.Count - 1
                        strDetail = ""
                        iCnt = 0
                        If iReport = 0 Then    'ヘッダー行なら
                            Me.iRowCount += 2
                            ' If the pay header doesn't fit, iRowCount becomes -2 and iReport
                            ' stays 0, so the next page prints the header again: +2 brings it to
                            ' row 0.
                            If Me.iRowCount >= CONSTPAGE Then
                                Me.iRowCount = -2
                                Exit Do
                            End If
                            For cmnCnt As Integer = 0 To DataGridView4.ColumnCount - 1
                                If DataGridView4.Columns(cmnCnt).Visible Then
                                    strDetail = DataGridView4.Columns(cmnCnt).HeaderText
                                    PrintControl1.SetTableCellText("Table1", Me.iRowCount, iCnt, strDetail)
                                    iCnt += 1
                                End If
                            Next
                        End If
                        strDetail = ""
                        iCnt = 0
                        Me.iRowCount += 1
                        ' Same page break as for income; leaving the loop also leads straight to
                        ' PageEnd.
                        If Me.iRowCount >= CONSTPAGE Then
                            Me.iRowCount = -1
                            Exit Do
                        End If

                        'ヘッダーでなければ × のあとの数字は行番号

                        For cmnCnt As Integer = 0 To DataGridView4.ColumnCount - 1
                            If DataGridView4.Columns(cmnCnt).Visible Then
                                strDetail = DataGridView4.Rows(Me.iReport).Cells(cmnCnt).Value.ToString
                                If cmnCnt > 0 And IsNumeric(strDetail) Then strDetail = Format(CLng(strDetail), "C")
                                PrintControl1.SetTableCellText("Table1", Me.iRowCount, iCnt, strDetail)
                                iCnt += 1
                            End If
                        Next
                        Me.iReport += 1
                        ' iReport isn't reset here, so the loop condition ends the loop after the
                        ' last pay row.
                        If Me.iReport = DataGridView4.Rows.Count Then
                            Me.iListHeaderPay = 1
                        End If
                    Loop
                End If
PageEnd:
                ' One page is done; when the count reaches 0, HasMorePages becomes False below.
                Me.iPageNumber -= 1
                iCnt = 0
            End If
            If Me.iPageNumber > 0 Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                Me.iPageNumber = 0
            End If
            ' The filled layout is drawn onto the page's Graphics by PrintControl1.PrintPage.
            Dim g As Graphics
            g = e.Graphics
            '帳票印刷
            PrintControl1.PrintPage(g)
        Catch ex As Exception
            ' Any error is shown, and this page ends without drawing.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Unticking the second half while the first is already off ticks it again, so one half stays
    ''' selected, which the queries' If-ElseIf chains on the halves rely on.
    ''' </summary>
    Private Sub chkLaterHalf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLaterHalf.CheckedChanged
        '前期・後期が両方外れていたらいずれかを押す
        If chkLaterHalf.Checked = False And chkFistHalf.Checked = False Then
            chkLaterHalf.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Same rule from the first half's side.
    ''' </summary>
    Private Sub chkFistHalf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFistHalf.CheckedChanged
        '前期・後期が両方外れていたらいずれかを押す
        If chkLaterHalf.Checked = False And chkFistHalf.Checked = False Then
            chkFistHalf.Checked = True
        End If

    End Sub

   
    ''' <summary>
    ''' A new width for a column of the income grid is copied to the same index in the pay and
    ''' summary grids, keeping all three aligned; it is off while bColmnSize is False or when either
    ''' other grid has no columns, and the And of 0/1 integers acts as a logical And.
    ''' </summary>
    Private Sub DataGridView2_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView2.ColumnWidthChanged
        Dim flgColumnWidthChanged As Integer
        If bColmnSize = False OrElse e.Column.Index < 0 Then
            flgColumnWidthChanged = 0
        Else
            flgColumnWidthChanged = 1
        End If
        If (flgColumnWidthChanged And (If(DataGridView4.Columns.Count > 0, 1, 0))) And (If(DataGridView1.Columns.Count > 0, 1, 0)) Then
            DataGridView4.Columns(e.Column.Index).Width = DataGridView2.Columns(e.Column.Index).Width
            DataGridView1.Columns(e.Column.Index).Width = DataGridView2.Columns(e.Column.Index).Width
        End If
    End Sub


    ''' <summary>
    ''' Same width copy from the summary grid to the pay and income grids.
    ''' </summary>
    Private Sub DataGridView1_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView1.ColumnWidthChanged
        Dim flgColumnWidthChanged As Integer
        If bColmnSize = False OrElse e.Column.Index < 0 Then
            flgColumnWidthChanged = 0
        Else
            flgColumnWidthChanged = 1
        End If

        If (flgColumnWidthChanged And (If(DataGridView4.Columns.Count > 0, 1, 0))) And (If(DataGridView2.Columns.Count > 0, 1, 0)) Then
            DataGridView4.Columns(e.Column.Index).Width = DataGridView1.Columns(e.Column.Index).Width
            DataGridView2.Columns(e.Column.Index).Width = DataGridView1.Columns(e.Column.Index).Width
        End If
    End Sub
    ''' <summary>
    ''' Same width copy from the pay grid to the summary and income grids.
    ''' </summary>
    Private Sub DataGridView4_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView4.ColumnWidthChanged
        Dim flgColumnWidthChanged As Integer
        If bColmnSize = False OrElse e.Column.Index < 0 Then
            flgColumnWidthChanged = 0
        Else
            flgColumnWidthChanged = 1
        End If
        If (flgColumnWidthChanged And (If(DataGridView1.Columns.Count > 0, 1, 0))) And (If(DataGridView2.Columns.Count > 0, 1, 0)) Then
            DataGridView1.Columns(e.Column.Index).Width = DataGridView4.Columns(e.Column.Index).Width
            DataGridView2.Columns(e.Column.Index).Width = DataGridView4.Columns(e.Column.Index).Width
        End If
    End Sub

    ''' <summary>
    ''' Only the summary grid has a scroll bar, so its horizontal offset is copied to the other two
    ''' grids.
    ''' </summary>
    Private Sub DataGridView1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DataGridView1.Scroll
        DataGridView2.HorizontalScrollingOffset = DataGridView1.HorizontalScrollingOffset
        DataGridView4.HorizontalScrollingOffset = DataGridView1.HorizontalScrollingOffset
    End Sub

    ''' <summary>
    ''' Sets the three summary row colours again, the same ones QueryMainBlance sets.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        DataGridView1.Rows(0).DefaultCellStyle.BackColor = Color.Moccasin
        DataGridView1.Rows(1).DefaultCellStyle.BackColor = Color.LavenderBlush
        DataGridView1.Rows(2).DefaultCellStyle.BackColor = Color.BurlyWood
    End Sub

    ''' <summary>
    ''' Opens the graph form with the summary figures: for each month column, found by header text,
    ''' row 0 goes to the matching P_ month property, row 1 to p_ary and row 2 to p_aryBl, in column
    ''' order.
    ''' </summary>
    Private Sub Button2_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'グラフ表示
        Dim LastRowIndex As Integer = DataGridView1.Rows.GetLastRow(DataGridViewElementStates.Visible)
        ' A last visible row index below 1 means the summary grid has fewer than two rows, so
        ' nothing is graphed.
        If LastRowIndex < 1 Then Return
        Dim frm As New frmGraphicAnly
        Dim iCount As Integer
        Dim iHead As String
        Dim aryLst As New ArrayList
        Dim bryLst As New ArrayList
        ' iCount stays 0, so rows 0, 1 and 2 are the rows read for every month.
        For colCnt As Integer = 0 To DataGridView1.Columns.Count - 1
            iHead = DataGridView1.Columns(colCnt).HeaderText
            If iHead = "1月合計" Then
                frm.P_Jan = DataGridView1.Rows(iCount).Cells(colCnt).Value
                bryLst.Add(DataGridView1.Rows(iCount + 1).Cells(colCnt).Value)
                aryLst.Add(DataGridView1.Rows(iCount + 2).Cells(colCnt).Value)
            ElseIf iHead = "2月合計" Then
                frm.P_Feb = DataGridView1.Rows(iCount).Cells(colCnt).Value
                bryLst.Add(DataGridView1.Rows(iCount + 1).Cells(colCnt).Value)
                aryLst.Add(DataGridView1.Rows(iCount + 2).Cells(colCnt).Value)
            ElseIf iHead = "3月合計" Then
                frm.P_Mar = DataGridView1.Rows(iCount).Cells(colCnt).Value
                bryLst.Add(DataGridView1.Rows(iCount + 1).Cells(colCnt).Value)
                aryLst.Add(DataGridView1.Rows(iCount + 2).Cells(colCnt).Value)
            ElseIf iHead = "4月合計" Then
                frm.P_Apr = DataGridView1.Rows(iCount).Cells(colCnt).Value
                bryLst.Add(DataGridView1.Rows(iCount + 1).Cells(colCnt).Value)
                aryLst.Add(DataGridView1.Rows(iCount + 2).Cells(colCnt).Value)
            ElseIf iHead = "5月合計" Then
                frm.P_May = DataGridView1.Rows(iCount).Cells(colCnt).Value
                bryLst.Add(DataGridView1.Rows(iCount + 1).Cells(colCnt).Value)
                aryLst.Add(DataGridView1.Rows(iCount + 2).Cells(colCnt).Value)
            ElseIf iHead = "6月合計" Then
                frm.P_Jun = DataGridView1.Rows(iCount).Cells(colCnt).Value
                bryLst.Add(DataGridView1.Rows(iCount + 1).Cells(colCnt).Value)
                aryLst.Add(DataGridView1.Rows(iCount + 2).Cells(colCnt).Value)
            ElseIf iHead = "7月合計" Then
                frm.P_Jul = DataGridView1.Rows(iCount).Cells(colCnt).Value
                bryLst.Add(DataGridView1.Rows(iCount + 1).Cells(colCnt).Value)
                aryLst.Add(DataGridView1.Rows(iCount + 2).Cells(colCnt).Value)
            ElseIf iHead = "8月合計" Then
                frm.P_Aug = DataGridView1.Rows(iCount).Cells(colCnt).Value
                bryLst.Add(DataGridView1.Rows(iCount + 1).Cells(colCnt).Value)
                aryLst.Add(DataGridView1.Rows(iCount + 2).Cells(colCnt).Value)
            ElseIf iHead = "9月合計" Then
                frm.P_Sep = DataGridView1.Rows(iCount).Cells(colCnt).Value
                bryLst.Add(DataGridView1.Rows(iCount + 1).Cells(colCnt).Value)
                aryLst.Add(DataGridView1.Rows(iCount + 2).Cells(colCnt).Value)
            ElseIf iHead = "10月合計" Then
                frm.P_Oct = DataGridView1.Rows(iCount).Cells(colCnt).Value
                bryLst.Add(DataGridView1.Rows(iCount + 1).Cells(colCnt).Value)
                aryLst.Add(DataGridView1.Rows(iCount + 2).Cells(colCnt).Value)
            ElseIf iHead = "11月合計" Then
                frm.P_Nov = DataGridView1.Rows(iCount).Cells(colCnt).Value
                bryLst.Add(DataGridView1.Rows(iCount + 1).Cells(colCnt).Value)
                aryLst.Add(DataGridView1.Rows(iCount + 2).Cells(colCnt).Value)
            ElseIf iHead = "12月合計" Then
                frm.P_Dec = DataGridView1.Rows(iCount).Cells(colCnt).Value
                bryLst.Add(DataGridView1.Rows(iCount + 1).Cells(colCnt).Value)
                aryLst.Add(DataGridView1.Rows(iCount + 2).Cells(colCnt).Value)
            End If
        Next

        frm.p_ary = bryLst
        frm.p_aryBl = aryLst
        ' P_Month tells the graph which halves are shown: 0 for both, 1 for the first, 2 for the
        ' second.
        If chkFistHalf.Checked And chkLaterHalf.Checked Then
            frm.P_Month = 0
        ElseIf chkFistHalf.Checked Then
            frm.P_Month = 1
        ElseIf chkLaterHalf.Checked Then
            frm.P_Month = 2
        End If
        ' The first tab's text becomes the graph's label, as it is the printed title.
        frm.p_label = TabControl1.TabPages(0).Text
        frm.ShowDialog()
    End Sub

End Class
