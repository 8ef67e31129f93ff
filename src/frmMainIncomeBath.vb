' Shows income records on two tabs. One tab is a detail grid of M21 rows for a date range. The
' other is a per-category monthly summary grid for the first half, the second half or the whole of
' a year. The filters on each tab become parameterized OleDb queries whose results are copied or
' bound into DataGridView1 and DataGridView2. On load, InitLoad sets the current month and
' half-year before the detail query runs; clicking the second tab reloads its combo lists and runs
' the summary query. The field strTb records which tab is active, and the refresh and print
' handlers branch on it. Printing is split into pages of CONSTPAGE rows, with iPageNumber and
' iReport carried across PrintPage calls.
Imports System.Data.OleDb

Public Class frmMainIncomeBath

    ''' <summary>
    ''' Name of the active tab, "tbDetail" or "tbList". It is set on load and by TabControl1_Click,
    ''' and read by Button1_Click, btnPrint_Click and PrintReport to choose which grid, query and
    ''' layout to use.
    ''' </summary>
    Private strTb As String
    Private cn As OleDbConnection
    Private da As OleDbDataAdapter
    Private strToday As String 'システム日付
    ''' <summary>
    ''' Year and month of the range shown on the detail tab. SetDate reads them back to step one
    ''' month, so SetDate("NOW") must run before any "NEXT" or "PREV" call.
    ''' </summary>
    Private strYear As String
    Private strMonth As String
    Private bTab As Boolean ' TabControl1用フラグ
    Private CONNSTRING As String = CommonString.strCon
    ''' <summary>
    ''' Pages still to print. btnPrint_Click sets it to the page count, and PrintReport lowers it by
    ''' one per page until it reaches zero.
    ''' </summary>
    Private iPageNumber As Integer  ' Ａ４用紙３枚分の積算合計
    Private CONSTPAGE As Integer = 25 ' Ａ４用紙１枚辺りの明細行数
    ''' <summary>
    ''' Index of the next grid row to print. It is kept across PrintPage calls so each page
    ''' continues where the last one stopped, and it is reset to 0 in btnPrint_Click.
    ''' </summary>
    Private iReport As Integer  ' 明細行数
    ''' <summary>
    ''' Path of the layout file that PrintReport opens. btnPrint_Click sets it directly for the
    ''' detail tab, and SetReportFile sets it for the summary tab.
    ''' </summary>
    Private strReport As String
    ''' <summary>
    ''' Set from outside through SetKubun. The value "V" makes printing open a preview dialog
    ''' instead of printing directly.
    ''' </summary>
    Private strKubun As String

    ''' <summary>
    ''' Sets the detail tab's From/To boxes to the current month and the summary tab's year and
    ''' half-year. It forces the category checkbox on and hides the optional filter inputs. It then
    ''' reads the M3 rows whose c20 is '40', in c5 order, into a local list.
    ''' </summary>
    Private Sub InitLoad()

        SetDate("NOW")

        'NumericUpDown
        SetYear()

        ' CheckBox1_CheckedChanged ticks this box again whenever it changes, so the category
        ' column is always part of the summary.
        chkC2.Checked = True ' Always Check
        txtC2Namesub.Visible = True
        btnC2sub.Visible = True

        ' Each of these filter inputs becomes visible only while its checkbox is ticked. The
        ' CheckedChanged handlers below toggle them and empty them.
        txtC3sub.Visible = False
        cmbC12sub.Visible = False
        txtC9sub.Visible = False

        '-----------------------------
        ' Master
        ' (Filter01)
        ' (Filter)
        '-----------------------------
        Dim alItems As ArrayList = New ArrayList
        '-----------------------------
        cn = New OleDbConnection(CONNSTRING)
        cn.Open()
        '-----------------------------
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader
        Dim strSQL As String
        strSQL = "SELECT c1,c2,c3,c4,c5 FROM M3 where c20='40'"
        strSQL += " Order by c5"
        cm = New OleDbCommand(strSQL, cn)
        dr = cm.ExecuteReader
        Do Until dr.Read = False
            ' Each item is built from column c2 (index 1) and column c1 (index 0) of the row.
            alItems.Add(New ArrayListC(dr(1), dr(0)))
        Loop
        cn.Close()

    End Sub

    ''' <summary>
    ''' Draws a tab header with its text written vertically. The header bounds are filled with the
    ''' page's back color first, so the text sits on the page color. Both brushes are created on
    ''' each call and disposed at the end.
    ''' </summary>
    Private Sub TabControl1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        'Graphicsオブジェクトを取得
        Dim g As Graphics = e.Graphics

        'TabControlクラスをキャスト
        Dim tabTab As TabControl = CType(sender, TabControl)
        '描画するTabPageクラスを取得
        Dim tabPage As TabPage = tabTab.TabPages(e.Index)

        '描画する文字列の取得
        Dim txt As String = tabPage.Text
        '描画する文字列の書式を作成
        Dim sf As StringFormat = New StringFormat
        'フォーマットは縦書き
        sf.FormatFlags = StringFormatFlags.DirectionVertical

        'ブラシの作成
        Dim backBrush As Brush = New SolidBrush(tabPage.BackColor)
        '背景を描く
        g.FillRectangle(backBrush, e.Bounds)
        Dim foreBrush As Brush = New SolidBrush(tabPage.ForeColor) '文字色
        'TabPageの文字列を描く
        g.DrawString(txt, tabPage.Font, foreBrush, e.Bounds, sf)

        'リソースを解放する
        foreBrush.Dispose()
        backBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Puts the current year in txtYear and ticks exactly one half-year box: the later half for
    ''' months 7 to 12, otherwise the first half. For example, month 7 ticks the later half and
    ''' month 6 the first half.
    ''' </summary>
    Private Sub SetYear()
        'システム年月
        Dim intYear As String
        Dim intMonth As Integer
        intYear = Today.Year
        intMonth = Today.Month
        txtYear.Text = intYear

        'NumericUpDown
        If intMonth > 6 Then
            chkLaterHalf.Checked = True
            chkFistHalf.Checked = False

        Else
            chkLaterHalf.Checked = False
            chkFistHalf.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Sets the detail tab's From/To boxes to one whole calendar month. "NOW" uses the current
    ''' month; "NEXT" and "PREV" rebuild the first day from strYear and strMonth and move one month;
    ''' any other value changes nothing. The To date is the first of the following month minus one
    ''' day, so a 30-day month ends on day 30 and February ends on 28 or 29.
    ''' </summary>
    Private Sub SetDate(ByVal parmMonth As String)
        'システム日付
        If parmMonth = "NOW" Then
            Dim dt As Date = CDate(Today.Year & "/" & Today.Month & "/01")
            txtC7.Text = dt
            txtC7sub.Text = dt.AddMonths(1).AddDays(-1)
            strYear = dt.Year
            strMonth = dt.Month

        ElseIf parmMonth = "NEXT" Then
            Dim dt As Date = CDate(strYear & "/" & strMonth & "/01")
            ' DateAdd rolls the year over, so stepping forward from month 12 gives month 1 of the
            ' next year. strYear and strMonth are then taken from the result.
            dt = DateAdd(DateInterval.Month, 1, dt)
            strYear = dt.Year
            strMonth = dt.Month
            txtC7.Text = dt
            txtC7sub.Text = dt.AddMonths(1).AddDays(-1)

        ElseIf parmMonth = "PREV" Then
            Dim dt As Date = CDate(strYear & "/" & strMonth & "/01")
            ' Stepping back from month 1 likewise gives month 12 of the previous year.
            dt = DateAdd(DateInterval.Month, -1, dt)
            strYear = dt.Year
            strMonth = dt.Month
            txtC7.Text = dt
            txtC7sub.Text = dt.AddMonths(1).AddDays(-1)
        End If

    End Sub


    ''' <summary>
    ''' Refreshes whichever tab is active, after requiring both dates. On the detail tab, or while
    ''' strTb is still empty, it reloads DataGridView1 and shows the QuerySum total. On the summary
    ''' tab it reruns QueryMain and QuerySum.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToday.Click
        If txtC7.Text = "" Or txtC7sub.Text = "" Then
            MessageBox.Show("日付は必ず全て入力してください", "入力不足")
            Exit Sub
        End If

        If strTb = "" Or strTb = "tbDetail" Then
            QueryMainDtl()
            Dim iSum As Integer
            iSum = QuerySum()
            ' Format with "c" renders the integer as currency in the current culture.
            txtDtlSum.Text = Format(iSum, "c")
        ElseIf strTb = "tbList" Then
            QueryMain()
            QuerySum()
        End If
    End Sub


    Private Sub OdcMain_InfoMessage(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbInfoMessageEventArgs)

    End Sub

    ''' <summary>
    ''' InitLoad runs first so the From/To dates exist before QueryMainDtl filters on them.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitLoad() '画面表示時固有処理
        QueryMainDtl() ' First
        Me.Text = ""
        cmbC12.SelectedValue = ""
        txtC9.SelectedValue = ""
        cmbC12sub.SelectedValue = ""
        txtC9sub.SelectedValue = ""

        ' The detail tab counts as active at start, so refresh and print work on DataGridView1
        ' until the summary tab is clicked.
        strTb = "tbDetail"

    End Sub

    ''' <summary>
    ''' Fills the detail tab's account combo cmbC12 from M3 rows whose c20 is '40', in c5 order.
    ''' QuerySum and QueryMainDtl convert its selected value with CInt to filter M21.c12.
    ''' </summary>
    Private Sub QueryMainDv3()

        '-----------------------------
        ' Master
        ' (Filter01)
        ' (Filter)
        '-----------------------------
        Dim alItems As ArrayList = New ArrayList
        '-----------------------------
        cn = New OleDbConnection(CONNSTRING)
        cn.Open()
        '-----------------------------
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader
        Dim strSQL As String
        strSQL = "SELECT c1,c2,c3,c4,c5 FROM M3 where c20='40'"
        strSQL += " Order by c5"
        cm = New OleDbCommand(strSQL, cn)
        dr = cm.ExecuteReader
        Do Until dr.Read = False
            alItems.Add(New ArrayListC(dr(1), dr(0)))
        Loop

        Me.cmbC12.DataSource = alItems
        Me.cmbC12.DisplayMember = "LongName"
        Me.cmbC12.ValueMember = "ShortName"

        cn.Close()
    End Sub

    ''' <summary>
    ''' Fills the detail tab's vendor list txtC9 from M4 rows whose kubun is 'V', ordered by
    ''' disporder. Its selected value is converted with CInt to filter M21.c9.
    ''' </summary>
    Private Sub QueryMainDv4()

        '-----------------------------
        ' Master
        ' (Filter01)
        ' (Filter)
        '-----------------------------
        Dim alItems As ArrayList = New ArrayList
        '-----------------------------
        cn = New OleDbConnection(CONNSTRING)
        cn.Open()
        '-----------------------------
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader
        Dim strSQL As String
        strSQL = "SELECT id,name FROM M4 where kubun='V'"
        strSQL += " Order by disporder"
        cm = New OleDbCommand(strSQL, cn)
        dr = cm.ExecuteReader
        Do Until dr.Read = False
            alItems.Add(New ArrayListC(dr(1), dr(0)))
        Loop

        Me.txtC9.DataSource = alItems
        Me.txtC9.DisplayMember = "LongName"
        Me.txtC9.ValueMember = "ShortName"

        cn.Close()

    End Sub

    ''' <summary>
    ''' Builds and runs the summary query for DataGridView2. It returns one row per category (M3.c2,
    ''' M3.c5), split further by any ticked optional column (M21.c3, vendor, account). Each row has
    ''' one column per month of each ticked half and a Total column. Each month column sums M21.c6
    ''' for rows whose M21.c7 falls in that month, and the WHERE range limits rows to the chosen
    ''' part of txtYear's year. A UNION adds a zero-filled row labelled 合計; after binding, that row
    ''' is coloured, frozen and filled by adding up every row above it.
    ''' </summary>
    Private Sub QueryMain()

        Dim ds As New DataSet
        ' ---------------------------------------- 
        '     Clear For Cancel
        ' ---------------------------------------- 
        Dim intHCnt As Integer = 2 ' c2 c5
        ' The grid is first bound to an empty set, so it shows nothing if the query below fails.
        ds.Clear() ' use requery
        DataGridView2.DataSource = ds
        ds = New DataSet("M21")
        Dim prms As New List(Of Object)
        Try
            Dim strSQL As String
            strSQL = "SELECT M3.c2,M3.c5"
            '------------------------------------
            ' Dipy Item Cut 
            '------------------------------------
            ' SelectItems
            '------------------------------------
            If chkC3.Checked Then
                strSQL += ",M21.c3" ' 項目
            End If
            If chkC9.Checked Then
                ' Correlated subqueries turn the ids stored in M21.c9 and M21.c12 into names for
                ' display.
                strSQL += ",(SELECT NAME FROM M4 WHERE M4.ID=  M21.c9)"
            End If
            If chkC12.Checked Then
                strSQL += ",(SELECT M3.C2 FROM M3 WHERE M3.C1=M21.c12) " '振込先
            End If

            ' 1～6会
            If chkFistHalf.Checked Then
                ' MID(M21.C7,6,2) takes characters 6 and 7, which in a yyyy/MM/dd value are the
                ' month. Each S column adds M21.c6 only when that text equals its month, and adds
                ' 0 otherwise.
                strSQL += ",SUM(IIF(MID(M21.C7,6,2) = '01',M21.c6,0)) AS S1"
                strSQL += ",SUM(IIF(MID(M21.C7,6,2) = '02',M21.c6,0)) AS S2"
                strSQL += ",SUM(IIF(MID(M21.C7,6,2) = '03',M21.c6,0)) AS S3"
                strSQL += ",SUM(IIF(MID(M21.C7,6,2) = '04',M21.c6,0)) AS S4"
                strSQL += ",SUM(IIF(MID(M21.C7,6,2) = '05',M21.c6,0)) AS S5"
                strSQL += ",SUM(IIF(MID(M21.C7,6,2) = '06',M21.c6,0)) AS S6"
            End If

            ' 7～12会
            If chkLaterHalf.Checked Then
                strSQL += ",SUM(IIF(MID(M21.C7,6,2) = '07',M21.c6,0)) AS S7"
                strSQL += ",SUM(IIF(MID(M21.C7,6,2) = '08',M21.c6,0)) AS S8"
                strSQL += ",SUM(IIF(MID(M21.C7,6,2) = '09',M21.c6,0)) AS S9"
                strSQL += ",SUM(IIF(MID(M21.C7,6,2) = '10',M21.c6,0)) AS S10"
                strSQL += ",SUM(IIF(MID(M21.C7,6,2) = '11',M21.c6,0)) AS S11"
                strSQL += ",SUM(IIF(MID(M21.C7,6,2) = '12',M21.c6,0)) AS S12"
            End If
            'SUM Total 
            If chkFistHalf.Checked And chkLaterHalf.Checked Then
                ' With both halves ticked, Total is a plain sum. With one half, it sums only
                ' months up to '06' or from '07', compared as two-character text.
                strSQL += ",SUM(M21.c6) AS Total"
            ElseIf chkFistHalf.Checked Then
                strSQL += ",SUM(IIF( MID(M21.C7,6,2) <= '06' ,M21.c6,0)) AS Total" 'TotalFirstHalf
            ElseIf chkLaterHalf.Checked Then
                strSQL += ",SUM(IIF( MID(M21.C7,6,2) >= '07' ,M21.c6,0)) AS Total"
            End If

            '------------------------------------
            ' SelectClassification
            '------------------------------------     
            strSQL += " FROM M21,M3 "
            ' Only categories whose M3.c20 is '20' are included, the same condition the detail
            ' query and QuerySum use.
            strSQL += " WHERE M21.c2 = M3.c1 AND M3.c20='20' "
            '------------------------------------
            ' Where
            '------------------------------------ 
            If chkFistHalf.Checked And chkLaterHalf.Checked Then
                'All Ok
                strSQL += " AND M21.c7 >= ?"
                ' The bounds form a half-open text range. For a year Y, the whole year is Y/01/01
                ' ≤ c7 < (Y+1)/01/01, and the halves split at Y/07/01. In txtYear.Text + 1 the
                ' text is converted to a number and added before & joins the suffix, because +
                ' binds tighter than &.
                prms.Add(txtYear.Text & "/01/01")
                strSQL += " AND M21.c7 < ?"
                prms.Add(txtYear.Text + 1 & "/01/01")
            ElseIf chkFistHalf.Checked Then
                strSQL += " AND M21.c7 >= ?"
                prms.Add(txtYear.Text & "/01/01")
                strSQL += " AND M21.c7 < ?"
                prms.Add(txtYear.Text & "/07/01")
            ElseIf chkLaterHalf.Checked Then
                strSQL += " AND M21.c7 >= ?"
                prms.Add(txtYear.Text & "/07/01")
                strSQL += " AND M21.c7 < ?"
                prms.Add(txtYear.Text + 1 & "/01/01")
            End If

            ' Whether to filter is decided by the name box, but the value comes from txtC2sub.
            ' btnC2sub_Click sets both boxes, and backspace clears both.
            If txtC2Namesub.Text <> "" Then
                strSQL += " AND M21.c2 = ?"
                prms.Add(CInt(txtC2sub.Text))
            End If
            If txtC3sub.Text <> "" Then
                strSQL += " AND M21.c3 = ?"
                prms.Add(txtC3sub.Text)
            End If
            ' For vendor and account, the visible text decides whether to filter, and
            ' SelectedValue supplies the id.
            If txtC9sub.Text <> "" Then
                strSQL += " AND M21.c9 = ?"
                prms.Add(CInt(txtC9sub.SelectedValue))
            End If

            If cmbC12sub.Text <> "" Then
                strSQL += " AND M21.c12 = ?"
                prms.Add(CInt(cmbC12sub.SelectedValue))
            End If
            '------------------------------------
            ' Aggregation
            '------------------------------------
            strSQL += " GROUP BY M3.c2,M3.c5"
            '------------------------------------
            ' SelectItems
            '------------------------------------
            If chkC3.Checked Then ' c1
                ' The GROUP BY gets the same optional columns as the SELECT, so every
                ' non-aggregated column is grouped. Their order here differs from the SELECT,
                ' which does not change the grouping.
                strSQL += " ,M21.c3" ' 項目
            End If
            If chkC12.Checked Then
                strSQL += ",M21.c12"
            End If
            If chkC9.Checked Then
                strSQL += ",M21.c9"
            End If
            strSQL += " ORDER BY M3.c5"
            '------------------------------------
            ' Union For SumTotal
            '------------------------------------
            strSQL += " UNION"
            ' The second SELECT must return as many columns as the first, so each optional and
            ' month column gets a placeholder. '合計' fills the category column and 'Z' fills the
            ' sort column.
            strSQL += " SELECT '合計','Z'"
            '------------------------------------
            ' SelectItems
            '------------------------------------
            If chkC3.Checked Then
                strSQL += ",''"
            End If
            If chkC9.Checked Then
                strSQL += ",''"
            End If
            If chkC12.Checked Then
                strSQL += ",''"
            End If
            If chkFistHalf.Checked Then
                strSQL += ",0 AS S1"
                strSQL += ",0 AS S2"
                strSQL += ",0 AS S3"
                strSQL += ",0 AS S4"
                strSQL += ",0 AS S5"
                strSQL += ",0 AS S6"
            End If
            If chkLaterHalf.Checked Then
                strSQL += ",0 AS S7"
                strSQL += ",0 AS S8"
                strSQL += ",0 AS S9"
                strSQL += ",0 AS S10"
                strSQL += ",0 AS S11"
                strSQL += ",0 AS S12"
            End If
            If chkFistHalf.Checked And chkLaterHalf.Checked Then
                strSQL += ",0"
            ElseIf chkFistHalf.Checked Then
                strSQL += ",0 AS Total"
            ElseIf chkLaterHalf.Checked Then
                strSQL += ",0 AS Total"
            End If
            '------------------------------------
            ' SelectClassification
            '------------------------------------
            strSQL += " FROM M3 "
            ' Selecting constants from M3 yields one identical zero row per M3 row, and UNION
            ' collapses them into a single row. ORDER BY 2 then sorts both parts by the second
            ' column, so the 合計 row comes last as long as 'Z' sorts after every M3.c5 value.
            strSQL += " WHERE 1 = 1"
            '------------------------------------
            ' Order
            '------------------------------------
            strSQL += " ORDER BY 2"
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()

            ' OleDb matches ? placeholders by position, so parameters are added in the order their
            ' ? marks were appended above.
            da = New OleDbDataAdapter(strSQL, cn)
            For Each prm As Object In prms
                da.SelectCommand.Parameters.AddWithValue("?", prm)
            Next
            ' Columns
            da.Fill(ds, "M21")
        Catch ex As Exception
            ' On any failure the message is shown and the grid stays bound to the empty set.
            MessageBox.Show(ex.Message)
            cn.Close()
            Exit Sub
        End Try
        '-----------------------------
        ' SetColumnInfo
        '-----------------------------
        DataGridView2.DataSource = ds.Tables("M21") 'List

        'LastRowSum
        Dim intSumRowIndex As Integer
        ' Column positions follow the SELECT order: category name, sort key, then c3, vendor and
        ' account if ticked, then the months and Total. The checkbox tests below must keep that
        ' order, or headers land on the wrong columns.
        DataGridView2.ReadOnly = True
        DataGridView2.ColumnHeadersHeight = 40
        Dim intColCnt As Integer
        intColCnt = 0
        DataGridView2.Columns(intColCnt).HeaderText = "分類項目"
        DataGridView2.Columns(intColCnt).Width = 100
        intColCnt += 1
        ' Column 1 holds M3.c5, which is used only for ordering.
        DataGridView2.Columns(intColCnt).Visible = False 'c1
        If chkC3.Checked Then
            intColCnt += 1
            DataGridView2.Columns(intColCnt).HeaderText = "内訳内容"
            DataGridView2.Columns(intColCnt).Width = 130
            intHCnt += 1
        End If
        If chkC9.Checked Then
            intColCnt += 1
            DataGridView2.Columns(intColCnt).HeaderText = "取引先"
            DataGridView2.Columns(intColCnt).Width = 80

            intHCnt += 1

        End If
        If chkC12.Checked Then
            intColCnt += 1
            DataGridView2.Columns(intColCnt).HeaderText = "入金口座"
            DataGridView2.Columns(intColCnt).Width = 80

            intHCnt += 1

        End If

        If chkFistHalf.Checked Then
            intColCnt += 1
            DataGridView2.Columns(intColCnt).HeaderText = "1月合計"
            DataGridView2.Columns(intColCnt).Width = 60
            DataGridView2.Columns(intColCnt).DefaultCellStyle.Format = "c"
            intColCnt += 1
            DataGridView2.Columns(intColCnt).HeaderText = "2月合計"
            DataGridView2.Columns(intColCnt).Width = 60
            DataGridView2.Columns(intColCnt).DefaultCellStyle.Format = "c"
            intColCnt += 1
            DataGridView2.Columns(intColCnt).HeaderText = "3月合計"
            DataGridView2.Columns(intColCnt).Width = 60
            DataGridView2.Columns(intColCnt).DefaultCellStyle.Format = "c"
            intColCnt += 1
            DataGridView2.Columns(intColCnt).HeaderText = "4月合計"
            DataGridView2.Columns(intColCnt).Width = 60
            DataGridView2.Columns(intColCnt).DefaultCellStyle.Format = "c"
            intColCnt += 1
            DataGridView2.Columns(intColCnt).HeaderText = "5月合計"
            DataGridView2.Columns(intColCnt).Width = 60
            DataGridView2.Columns(intColCnt).DefaultCellStyle.Format = "c"
            intColCnt += 1
            DataGridView2.Columns(intColCnt).HeaderText = "6月合計"
            DataGridView2.Columns(intColCnt).Width = 60
            DataGridView2.Columns(intColCnt).DefaultCellStyle.Format = "c"
        End If
        If chkLaterHalf.Checked Then
            intColCnt += 1
            DataGridView2.Columns(intColCnt).HeaderText = "7月合計"
            DataGridView2.Columns(intColCnt).Width = 60
            DataGridView2.Columns(intColCnt).DefaultCellStyle.Format = "c"
            intColCnt += 1
            DataGridView2.Columns(intColCnt).HeaderText = "8月合計"
            DataGridView2.Columns(intColCnt).Width = 60
            DataGridView2.Columns(intColCnt).DefaultCellStyle.Format = "c"
            intColCnt += 1
            DataGridView2.Columns(intColCnt).HeaderText = "9月合計"
            DataGridView2.Columns(intColCnt).Width = 60
            DataGridView2.Columns(intColCnt).DefaultCellStyle.Format = "c"
            intColCnt += 1
            DataGridView2.Columns(intColCnt).HeaderText = "10月合計"
            DataGridView2.Columns(intColCnt).Width = 60
            DataGridView2.Columns(intColCnt).DefaultCellStyle.Format = "c"
            intColCnt += 1
            DataGridView2.Columns(intColCnt).HeaderText = "11月合計"
            DataGridView2.Columns(intColCnt).Width = 60
            DataGridView2.Columns(intColCnt).DefaultCellStyle.Format = "c"
            intColCnt += 1
            DataGridView2.Columns(intColCnt).HeaderText = "12月合計"
            DataGridView2.Columns(intColCnt).Width = 60
            DataGridView2.Columns(intColCnt).DefaultCellStyle.Format = "c"
        End If
        Dim strTotal As String
        strTotal = "合計"
        intColCnt += 1
        DataGridView2.Columns(intColCnt).HeaderText = strTotal
        DataGridView2.Columns(intColCnt).Width = 80
        DataGridView2.Columns(intColCnt).DefaultCellStyle.Format = "c"

        DataGridView2.RowHeadersWidth = 4 'DGW
        DataGridView2.ColumnHeadersHeight = 25

        'Data
        intSumRowIndex = DataGridView2.Rows.GetLastRow(DataGridViewElementStates.Visible) 'Get Last Index
        ' The last visible row is treated as the 合計 row from the UNION; it is coloured and frozen.
        DataGridView2.Rows(intSumRowIndex).DefaultCellStyle.BackColor = Color.BurlyWood
        DataGridView2.Rows(intSumRowIndex).Frozen = True
        ' Sorting is turned off on every column, so a header click cannot move the total row away
        ' from the bottom.
        For intA As Integer = 0 To intColCnt
            DataGridView2.Columns(intA).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        ' Rows 0 to Count-2 are added into the total row, so the last row is not added to itself.
        ' Each column from intHCnt onward accumulates with +=, starting from the 0 placed by the
        ' UNION. For example, with c3 ticked and the first half only, intHCnt is 3 and columns 3
        ' to 9 (S1–S6 and Total) are summed.
        For intA As Integer = 0 To DataGridView2.Rows.Count - 2
            '-----------------
            'MONTHS COLUMN ROW 
            '------------------
            For intB As Integer = intHCnt To DataGridView2.ColumnCount - 1
                DataGridView2.Rows(intSumRowIndex).Cells(intB).Value += DataGridView2.Rows(intA).Cells(intB).Value
            Next
        Next
        cn.Close()
    End Sub
    ''' <summary>
    ''' Returns the sum of M21.c6 under the same category condition and detail-tab filters that
    ''' QueryMainDtl uses, so it matches the detail grid. The From and To dates are both inclusive
    ''' here. A NULL sum, as when no row matches, becomes 0. The Object result is converted into an
    ''' Integer, so fractions are rounded. Any error shows a message and returns 0.
    ''' </summary>
    Public Function QuerySum() As Integer

        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader
        Dim intTotal As Integer
        Dim strSQL As String
        Dim prms As New List(Of Object)
        Try
            strSQL = "SELECT SUM(M21.c6)  FROM M21,M3 WHERE "
            strSQL += " M21.c2 = M3.c1 AND M3.c20 ='20'"

            If txtC7.Text <> "" Then
                strSQL += " AND M21.c7 >= ?"
                prms.Add(txtC7.Text)
            End If
            If txtC7sub.Text <> "" Then
                strSQL += " AND M21.c7 <= ?"
                prms.Add(txtC7sub.Text)
            End If
            ' As in QueryMainDtl, the name box decides whether to filter and txtC2 supplies the
            ' id.
            If txtC2Name.Text <> "" Then
                strSQL += " AND M21.c2 = ?"
                prms.Add(CInt(txtC2.Text))
            End If
            If txtC3.Text <> "" Then
                strSQL += " AND M21.c3 = ?"
                prms.Add(txtC3.Text)
            End If
            If txtC9.Text <> "" Then
                strSQL += " AND M21.c9 = ?"
                prms.Add(CInt(txtC9.SelectedValue))
            End If

            If cmbC12.Text <> "" Then
                strSQL += " AND M21.c12 = ?"
                prms.Add(CInt(cmbC12.SelectedValue))
            End If

            cn = New OleDbConnection(CONNSTRING)
            cn.Open()

            cm = New OleDbCommand(strSQL, cn)
            For Each prm As Object In prms
                cm.Parameters.AddWithValue("?", prm)
            Next
            dr = cm.ExecuteReader
            If dr.Read Then
                ' IIf evaluates both branches, which is harmless here because reading dr(0) twice
                ' has no side effect.
                intTotal = IIf(dr(0) Is System.DBNull.Value, 0, dr(0))
            End If

            cn.Close()
            dr.Close()

            Return intTotal

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Reloads DataGridView1 with one row per M21 record matching the detail tab's date range and
    ''' filters, ordered by date and then category sort key. The grid's own columns, with column 11
    ''' a combo column, are set up by index. The grid is then unbound and the 13 query columns are
    ''' copied into it row by row, so the SELECT order must match the grid's column order.
    ''' </summary>
    Private Sub QueryMainDtl()

        'Refresh DataGridView1

        Dim ds As New DataSet
        ds.Clear()

        ' Binding an empty set first clears the rows currently shown.
        DataGridView1.DataSource = ds
        ds = New DataSet("M21")

        Dim strSQL As String
        Dim prms As New List(Of Object)

        Try
            ' The SELECT order fixes the indexes used below: 0 is the hidden M21.c1, 8 is the
            ' hidden sort key, 10 the vendor name, 11 the account name and 12 M21.c11.
            strSQL = "SELECT M21.c1,M3.c2,M21.c3,M21.c4,M21.c5,M21.c10,M21.c6,M21.c7,M3.c5 AS m3c5,M21.c8"
            strSQL += ",(SELECT NAME FROM M4 WHERE M4.ID=  M21.c9) as M4NAME"
            strSQL += ",(SELECT M3.C2 FROM M3 WHERE M3.C1=M21.c12) as m3c2,M21.c11 FROM M21,M3 "
            strSQL += " WHERE M21.c2 = M3.c1 AND M3.c20 ='20' "
            ' Dates are passed as text and compared with >= and <=, so both ends of the range are
            ' inclusive.
            If Not txtC7.Text = "" Then
                strSQL += " AND M21.c7 >= ?"
                prms.Add(txtC7.Text)
            End If
            If txtC7sub.Text <> "" Then
                strSQL += " AND M21.c7 <= ?"
                prms.Add(txtC7sub.Text)
            End If

            If txtC2Name.Text <> "" Then
                strSQL += " AND M21.c2 = ?"
                prms.Add(CInt(txtC2.Text))
            End If
            If txtC3.Text <> "" Then
                strSQL += " AND M21.c3 = ?"
                prms.Add(txtC3.Text)
            End If
            If Not txtC9.Text = "" Then
                strSQL += " AND M21.c9 = ?"
                prms.Add(CInt(txtC9.SelectedValue))
            End If
            If Not cmbC12.Text = "" Then
                strSQL += " AND M21.c12 = ?"
                prms.Add(CInt(cmbC12.SelectedValue))
            End If
            ' Rows come out by M21.c7 first and then by the category sort key.
            strSQL += " ORDER BY M21.c7,M3.c5"

            cn = New OleDbConnection(CONNSTRING)
            cn.Open()

            da = New OleDbDataAdapter(strSQL, cn)
            For Each prm As Object In prms
                da.SelectCommand.Parameters.AddWithValue("?", prm)
            Next
            da.Fill(ds, "M21")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            Exit Sub
        End Try
        '-----------------------------
        ' SetColumnInfo
        '-----------------------------
        DataGridView1.Columns(0).Visible = False 'InprogressVisible
        DataGridView1.Columns(1).HeaderText = "分類項目"
        DataGridView1.Columns(2).HeaderText = "内訳内容"
        DataGridView1.Columns(3).HeaderText = "単価"
        DataGridView1.Columns(3).DefaultCellStyle.Format = "c"
        DataGridView1.Columns(4).HeaderText = "数"
        DataGridView1.Columns(4).Width = 25
        DataGridView1.Columns(5).HeaderText = "単位"
        DataGridView1.Columns(5).Width = 35
        DataGridView1.Columns(6).HeaderText = "合計"
        DataGridView1.Columns(6).DefaultCellStyle.Format = "c"
        DataGridView1.Columns(7).HeaderText = "入金日"
        DataGridView1.Columns(8).Visible = False 'm3.c5
        DataGridView1.Columns(9).HeaderText = "入金担当者"
        DataGridView1.Columns(10).HeaderText = "取引先"
        Dim colCombo As New DataGridViewComboBoxColumn
        DataGridView1.Columns(11).HeaderText = "入金口座"
        ' FormatColumns must run before rows are copied in, so that column 11's combo already has
        ' the account names that the copied values have to match.
        FormatColumns()
        DataGridView1.Columns(12).HeaderText = "備考"
        DataGridView1.RowHeadersWidth = 20
        DataGridView1.ColumnHeadersHeight = 30

        ' Rows cannot be cleared or added this way while a DataSource is set, so the grid is
        ' unbound first.
        DataGridView1.DataSource = Nothing
        DataGridView1.Rows.Clear()
        For intRowCnt As Integer = 0 To ds.Tables(0).Rows.Count - 1
            DataGridView1.Rows.Add()
            ' 0 To 12 covers the 13 columns of the SELECT above.
            For intColCnt As Integer = 0 To 12
                DataGridView1.Rows(intRowCnt).Cells(intColCnt).Value = ds.Tables(0).Rows(intRowCnt).Item(intColCnt)
            Next
        Next
        cn.Close()
    End Sub

    ''' <summary>
    ''' Clicking the summary tab marks it active, rebinds its account and vendor lists, clears those
    ''' selections unless bTab is set, and reruns the summary query. Clicking the detail tab only
    ''' marks it active.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.Click

        If TabControl1.SelectedIndex = 1 Then
            strTb = "tbList"

            QueryMainDv3sub()
            QueryMainDv4sub()
            If bTab = False Then ' FormLoad時のControlの初期化ではない場合
                txtC9sub.Text = ""
                cmbC12sub.SelectedValue = "" ' システム上の計算列の表示には空を表示しない
                cmbC12sub.Text = ""
                '------------------------------
            End If

            btnQuery_Click(sender, e)

        ElseIf TabControl1.SelectedIndex = 0 Then
            strTb = "tbDetail"
        End If

    End Sub

    ''' <summary>
    ''' Shows the input form, in add mode for income, inside this form as a child control near the
    ''' bottom-right corner rather than as a separate window.
    ''' </summary>
    Private Sub btnInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim blnOpen As Boolean
        If blnOpen = False Then
            Dim f As frmMainInput = New frmMainInput
            f.SetMode("Add")
            f.SetKubun("Income")
            ' TopLevel must be False before the form can be added to Me.Controls.
            f.TopLevel = False
            Me.Controls.Add(f)
            ' The form is placed 100 pixels from the right edge and 80 from the bottom, measured
            ' against this form's outer size.
            f.Location = New System.Drawing.Point(Me.Width - f.Width - 100, Me.Height - f.Height - 80) 'AddAction
            f.ControlBox = False
            f.Text = ""
            f.Show()
            f.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Opens the input form modally in edit mode for income, passing the hidden key from column 0
    ''' of the current row. It needs a current row in DataGridView1.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        '----------------------
        ' DataGridRowToDataTable
        '----------------------
        Dim f As frmMainInput = New frmMainInput
        f.SetMode("Edit")
        f.SetKubun("Income")
        '----------------------
        ' Param
        '----------------------
        Dim ds As DataSet = New DataSet("M2")
        f.SetParm(DataGridView1.CurrentRow.Cells(0).Value) ' pkey

        f.ShowDialog()

    End Sub

    ''' <summary>
    ''' Lets the user pick a category in frmMasterCatg and copies its name and id into the detail
    ''' tab's pair of boxes. The name decides whether the filter applies, and the id supplies its
    ''' value.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim targetChild As New frmMasterCatg
        targetChild.SetMode("Select") 'Add, Edit, Del
        targetChild.ShowDialog()
        txtC2Name.Text = targetChild.prmItemName
        txtC2.Text = targetChild.prmItemNo
    End Sub

    ''' <summary>
    ''' Blocks typing in the name box except backspace, which clears both the name and the id so the
    ''' category filter is removed as a whole.
    ''' </summary>
    Private Sub txtC2Name_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtC2Name.KeyPress
        If e.KeyChar <> vbBack Then
            e.Handled = True
        Else
            txtC2Name.Text = ""
            txtC2.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the summary tab's category pair.
    ''' </summary>
    Private Sub txtC2Namesub_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtC2Namesub.KeyPress
        If e.KeyChar <> vbBack Then
            e.Handled = True
        Else
            txtC2Namesub.Text = ""
            txtC2sub.Text = ""
        End If
    End Sub


    ''' <summary>
    ''' Returns the date as yyyy/MM/dd, in the year that was typed. On unparsable input it shows a
    ''' message and returns "".
    ''' </summary>
    Function convDate(ByVal prmDay As String) As String
        Try
            Dim intYear As String
            Dim intMonth As String
            Dim intDay As String
            Dim strResult As String
            intYear = CDate(prmDay).Year
            intMonth = CDate(prmDay).Month
            intDay = CDate(prmDay).Day
            ' Pads month and day to two digits; for example, month 3 becomes 03 and day 5 becomes
            ' 05.
            intMonth = IIf(Len(intMonth) < 2, "0" & intMonth, intMonth)
            intDay = IIf(Len(intDay) < 2, "0" & intDay, intDay)
            strResult = intYear & "/" & intMonth & "/" & intDay
            Return strResult
        Catch ex As Exception
            '不正な値の場合、エラーメッセージを表示します
            Dim intMonth As String
            ' The error message offers the first of the current month as a sample, built with the
            ' same padding.
            intMonth = Today.Month
            intMonth = IIf(Len(intMonth) < 2, "0" & intMonth, intMonth)
            Dim strWk As String = Today.Year & "/" & intMonth & "/01"
            MessageBox.Show("日付の入力は必ず(YYYY/MM/DD)形式で入力してください。例：" & strWk, "入力エラー")
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Each of these replaces a non-empty date box with convDate's result, so an unparsable entry
    ''' becomes empty and Button1_Click then rejects it.
    ''' </summary>
    Private Sub txtC7_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

        If txtC7.Text <> "" Then
            txtC7.Text = convDate(txtC7.Text)
        End If
    End Sub
    Private Sub txtC7sub_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        If txtC7sub.Text <> "" Then
            txtC7sub.Text = convDate(txtC7sub.Text)
        End If

    End Sub


    ''' <summary>
    ''' Ticks the category box again on every change so it cannot be cleared. Setting it back to
    ''' True raises this event once more, but that second call changes nothing.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkC2.CheckedChanged
        chkC2.Checked = True
    End Sub

    ''' <summary>
    ''' The c3 filter box is shown only while its column is ticked. Unticking also empties it, so
    ''' QueryMain never filters on a hidden value.
    ''' </summary>
    Private Sub chkC3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkC3.CheckedChanged
        If chkC3.Checked Then
            txtC3sub.Visible = True
        Else
            txtC3sub.Text = ""
            txtC3sub.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the account filter combo only while the account column is ticked and empties its text
    ''' either way, so an earlier choice does not carry into QueryMain.
    ''' </summary>
    Private Sub chkC10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkC12.CheckedChanged
        If chkC12.Checked Then
            cmbC12sub.Visible = True
            cmbC12sub.Text = ""
        Else
            cmbC12sub.Visible = False
            cmbC12sub.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the vendor filter list.
    ''' </summary>
    Private Sub chkC9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkC9.CheckedChanged
        If chkC9.Checked Then
            txtC9sub.Visible = True
            txtC9sub.Text = ""
        Else
            txtC9sub.Visible = False
            txtC9sub.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Summary-tab counterpart of Button1_Click_1, filling txtC2Namesub and txtC2sub.
    ''' </summary>
    Private Sub btnC2sub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnC2sub.Click
        Dim targetChild As New frmMasterCatg
        targetChild.SetMode("Select") 'Add, Edit, Del
        targetChild.ShowDialog()
        txtC2Namesub.Text = targetChild.prmItemName
        txtC2sub.Text = targetChild.prmItemNo

    End Sub

    Private Sub btnQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery.Click
        QueryMain()
    End Sub

    Private Sub 基本項目設定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetItem.Click
        Dim f As frmMasterCatg = New frmMasterCatg
        f.Show()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim mchild As New frmPlanInput
        mchild.SetMode("Add")
        mchild.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each month button moves the detail date range with SetDate and then refreshes through
    ''' Button1_Click. On the summary tab, that refresh reruns QueryMain instead.
    ''' </summary>
    Private Sub btnMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMonth.Click
        SetDate("NOW")
        Button1_Click(sender, e)
    End Sub

    Private Sub btnPreM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreM.Click

        SetDate("PREV")
        Button1_Click(sender, e)
    End Sub

    Private Sub btnNextM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextM.Click
        SetDate("NEXT")
        Button1_Click(sender, e)

    End Sub

    Private Sub ucMainIncome_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Writes the visible columns of one grid to a CSV file, header first, each value followed by a
    ''' comma. TabPages(n).Focus() tries to move focus and returns whether it succeeded, so that
    ''' result decides which grid is written.
    ''' </summary>
    Public Sub btnCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCsv.Click
        Dim result As String
        Dim intRowCnt As Integer
        Dim intColCnt As Integer
        Dim dlg As New System.Windows.Forms.SaveFileDialog()
        dlg.FileName = "収入.csv"
        dlg.InitialDirectory = "C:\"
        dlg.Filter = "HTMLファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
        ' FilterIndex counts from 1, so 2 selects the all-files entry.
        dlg.FilterIndex = 2
        dlg.Title = "保存先のファイルを選択してください"
        dlg.RestoreDirectory = True
        dlg.OverwritePrompt = True
        dlg.CheckPathExists = True
        If dlg.ShowDialog() = DialogResult.OK Then
            ' Encoding 932 is the Windows Japanese code page, used for the Japanese headers and
            ' text; False overwrites any existing file.
            Dim sw As New System.IO.StreamWriter(dlg.FileName, False, System.Text.Encoding.GetEncoding(932))
            Const COMMA As String = ","
            If Me.TabControl1.TabPages(0).Focus Then
                intRowCnt = 0

                While intRowCnt <= DataGridView1.Rows.Count - 1
                    result = ""
                    If intRowCnt = 0 Then
                        intColCnt = 0
                        While intColCnt <= Me.DataGridView1.ColumnCount - 1
                            If Me.DataGridView1.Columns(intColCnt).Visible = True Then
                                result &= Me.DataGridView1.Columns(intColCnt).HeaderText & COMMA
                            End If
                            intColCnt += 1
                        End While
                    End If
                    ' The line break is written before each data row: row 0 writes the header plus
                    ' a break, and each later row writes only a break. The file therefore ends
                    ' without a final line break.
                    sw.Write(result & vbCrLf)
                    result = ""
                    intColCnt = 0
                    While intColCnt <= Me.DataGridView1.ColumnCount - 1
                        If Me.DataGridView1.Columns(intColCnt).Visible = True Then
                            result &= (Me.DataGridView1.Rows(intRowCnt).Cells(intColCnt).Value & COMMA)
                        End If
                        intColCnt += 1
                    End While

                    sw.Write(result)
                    intRowCnt += 1
                End While
            ElseIf (Me.TabControl1.TabPages(1).Focus) Then
                intRowCnt = 0

                While intRowCnt <= Me.DataGridView2.Rows.Count - 1
                    result = ""
                    If intRowCnt = 0 Then
                        intColCnt = 0
                        While intColCnt <= Me.DataGridView2.ColumnCount - 1
                            If Me.DataGridView2.Columns(intColCnt).Visible = True Then
                                result &= Me.DataGridView2.Columns(intColCnt).HeaderText & COMMA
                            End If
                            intColCnt += 1
                        End While
                    End If
                    sw.Write(result & vbCrLf)
                    result = ""
                    intColCnt = 0
                    While intColCnt <= Me.DataGridView2.ColumnCount - 1
                        If Me.DataGridView2.Columns(intColCnt).Visible = True Then
                            result &= (Me.DataGridView2.Rows(intRowCnt).Cells(intColCnt).Value & COMMA)
                        End If
                        intColCnt += 1
                    End While

                    sw.Write(result)
                    intRowCnt += 1
                End While
            End If
            sw.Close()
        End If
    End Sub

    ''' <summary>
    ''' Binds the same M3 account list as QueryMainDv3 to cmbC12sub; TabControl1_Click calls it each
    ''' time the summary tab is clicked.
    ''' </summary>
    Private Sub QueryMainDv3sub()

        '-----------------------------
        ' Master
        ' (Filter01)
        ' (Filter)
        '-----------------------------
        Dim alItems As ArrayList = New ArrayList
        '-----------------------------
        cn = New OleDbConnection(CONNSTRING)
        cn.Open()
        '-----------------------------
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader
        Dim strSQL As String
        strSQL = "SELECT c1,c2,c3,c4,c5 FROM M3 where c20='40'"
        strSQL += " Order by c5"
        cm = New OleDbCommand(strSQL, cn)
        dr = cm.ExecuteReader
        Do Until dr.Read = False
            alItems.Add(New ArrayListC(dr(1), dr(0)))
        Loop

        Me.cmbC12sub.DataSource = alItems
        Me.cmbC12sub.DisplayMember = "LongName"
        Me.cmbC12sub.ValueMember = "ShortName"
        cn.Close()
    End Sub

    ''' <summary>
    ''' Binds the same M4 vendor list as QueryMainDv4 to txtC9sub for the summary tab.
    ''' </summary>
    Private Sub QueryMainDv4sub()
        '-----------------------------
        ' Master
        ' (Filter01)
        ' (Filter)
        '-----------------------------
        Dim alItems As ArrayList = New ArrayList
        '-----------------------------
        cn = New OleDbConnection(CONNSTRING)
        cn.Open()
        '-----------------------------
        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader
        Dim strSQL As String
        strSQL = "SELECT id,name FROM M4 where kubun='V'"
        strSQL += " Order by disporder"
        cm = New OleDbCommand(strSQL, cn)
        dr = cm.ExecuteReader
        Do Until dr.Read = False
            alItems.Add(New ArrayListC(dr(1), dr(0)))
        Loop

        Me.txtC9sub.DataSource = alItems
        Me.txtC9sub.DisplayMember = "LongName"
        Me.txtC9sub.ValueMember = "ShortName"
        cn.Close()
    End Sub

    ''' <summary>
    ''' Chooses the summary report layout from the ticked options. With both halves, the number of
    ''' ticked optional columns (c3, vendor, account) picks an A3 layout _1 to _3. With one half,
    ''' intColCnt is 2 plus one per optional column and picks an A4 layout. For example, first half
    ''' with c3 and vendor gives 4 and FramPayA4_2.rpr; both halves with no optional column leave
    ''' intColCnt at 1 and give FramPayA4.rpr.
    ''' </summary>
    Private Sub SetReportFile()


        Dim intColCnt As Integer
        intColCnt = 1 '' only checkBox Pattern count +1 == PrintColumns
        Dim intColCPiceCnt As Integer 'C3 prodycode C9 vender C12 account
        '----------------------------
        If chkFistHalf.Checked And chkLaterHalf.Checked Then
            '30～40　ResizeColumn 5 cases
            If chkC3.Checked Then
                intColCPiceCnt += 1
            End If
            If chkC9.Checked Then
                intColCPiceCnt += 1
            End If
            If chkC12.Checked Then
                intColCPiceCnt += 1
            End If


        ElseIf chkFistHalf.Checked Or chkLaterHalf.Checked Then
            '6 cases
            intColCnt += 1
            If chkC3.Checked Then
                intColCnt += 1
            End If
            If chkC9.Checked Then
                intColCnt += 1
            End If
            If chkC12.Checked Then
                intColCnt += 1
            End If
        End If

        If intColCPiceCnt = 1 Then
            strReport = "Report\FramPayA3_1.rpr"
        ElseIf intColCPiceCnt = 2 Then
            strReport = "Report\FramPayA3_2.rpr"
        ElseIf intColCPiceCnt = 3 Then
            strReport = "Report\FramPayA3_3.rpr"
        Else
            If intColCnt = 1 Then
                strReport = "Report\FramPayA4.rpr"
            ElseIf intColCnt = 2 Then
                strReport = "Report\FramPayA4_0.rpr"
            ElseIf intColCnt = 3 Then
                strReport = "Report\FramPayA4_1.rpr"
            ElseIf intColCnt = 4 Then
                strReport = "Report\FramPayA4_2.rpr"
            ElseIf intColCnt = 5 Then
                strReport = "Report\FramPayA4_3.rpr"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Stores the mode btnPrint_Click checks, where "V" selects preview.
    ''' </summary>
    Public Sub SetKubun(ByVal pValue As String)
        strKubun = pValue
    End Sub

    ''' <summary>
    ''' Refreshes the active tab's grid, picks the report file and page count, then previews or
    ''' prints, and PrintReport runs once per page. An empty grid prints nothing.
    ''' </summary>
    Public Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        ' Paging state is reset here because PrintReport keeps it in fields between pages.
        iPageNumber = 1
        iReport = 0
        Dim intRowCount As Integer

        If strTb = "tbDetail" Then
            Button1_Click(sender, e)
            intRowCount = DataGridView1.Rows.Count 'All Row
            strReport = "Report\FramPay.rpr"
        ElseIf strTb = "tbList" Then
            btnQuery_Click(sender, e)
            intRowCount = DataGridView2.Rows.Count 'All Row
            SetReportFile()
        End If

        If intRowCount = 0 Then
            Exit Sub
        End If
        If intRowCount > 0 Then
            ' Division by CONSTPAGE rounded up gives the page count. For example, 60 rows
            ' give (60 + 24) \ 25 = 3 pages.
            iPageNumber = (intRowCount + CONSTPAGE - 1) \ CONSTPAGE
        End If

        If strKubun = "V" Then
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        Else
            PrintDocument1.Print()
        End If

    End Sub

    ''' <summary>
    ''' Fills and draws one page per PrintPage call. It opens strReport, sets header fields from the
    ''' active tab's filters, writes the visible column headers to row 0 of Table1 and then up to
    ''' CONSTPAGE grid rows from iReport onward. iReport and iPageNumber carry over between calls,
    ''' while iCurrentPage restarts at 0, so the second page continues at row 25.
    ''' </summary>
    Public Sub PrintReport(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim strOutput As String

        Dim g As System.Drawing.Graphics
        Dim iCurrentPage As Integer
        Dim iHeaderPrint As Integer
        Try

            If iPageNumber > 0 Then
                If strTb = "tbDetail" Then
                    Dim iColumn As Integer
                    Dim iLeft As Integer
                    '============================================
                    Me.PrintControl1.OpenFile(strReport)
                    ' The print time joins the first 10 characters of Today's text with
                    ' TimeOfDay's text from position 10 on. Both depend on the culture's date and
                    ' time formats.
                    Me.PrintControl1.SetText("PrintDay", Today.ToString.Substring(0, 10) & TimeOfDay.ToString.Substring(10))
                    Me.PrintControl1.SetText("Title", Me.TabControl1.TabPages(0).Text)
                    Me.PrintControl1.SetText("From", "支払日：" & txtC7.Text & "～" & txtC7sub.Text)
                    Me.PrintControl1.SetText("Bunrui", "分類項目：" & txtC2Name.Text)
                    Me.PrintControl1.SetText("ProductName", "内訳内容：" & txtC3.Text)
                    Me.PrintControl1.SetText("Account", "入金口座：" & cmbC12.Text)
                    Me.PrintControl1.SetText("Vender", "取引先：" & txtC9.Text)

                    While iReport <= DataGridView1.Rows.Count - 1
                        strOutput = ""
                        If iHeaderPrint = 0 Then

                            iColumn = 0
                            While iColumn <= Me.DataGridView1.ColumnCount - 1

                                If Me.DataGridView1.Columns(iColumn).Visible = True Then
                                    strOutput = Me.DataGridView1.Columns(iColumn).HeaderText

                                    ' Only visible columns are printed, and iLeft counts them, so
                                    ' hidden grid columns leave no gaps in the table.
                                    Me.PrintControl1.SetTableCellText("Table1", 0, iLeft, strOutput)
                                    iLeft += 1
                                End If
                                iColumn += 1
                            End While
                            iHeaderPrint = -1 'True
                        End If
                        strOutput = ""
                        'ResetItem After
                        iLeft = 0
                        iColumn = 0


                        While iColumn <= Me.DataGridView1.ColumnCount - 1

                            If Me.DataGridView1.Columns(iColumn).Visible = True Then

                                strOutput = Me.DataGridView1.Rows(iReport).Cells(iColumn).Value.ToString

                                'format c
                                If iColumn > 0 And IsNumeric(strOutput) Then

                                    ' Numeric text in any column after the first is reprinted as
                                    ' currency; CLng rounds it to a whole number first.
                                    strOutput = Format(CLng(strOutput), "C")
                                End If

                                ' Row 0 holds the headers, so data goes to table row iCurrentPage
                                ' + 1.
                                Me.PrintControl1.SetTableCellText("Table1", iCurrentPage + 1, iLeft, strOutput)

                                iLeft += 1
                            End If
                            iColumn += 1
                        End While
                        iReport += 1
                        iCurrentPage += 1
                        ' The loop stops after CONSTPAGE rows. With 60 rows, the three calls print
                        ' rows 0–24, 25–49 and 50–59, and iPageNumber goes from 3 to 2, 1 and 0.
                        If iCurrentPage = CONSTPAGE Then
                            Exit While
                        End If

                    End While
                    '============================================
                    iPageNumber -= 1
                    iHeaderPrint = 0
                    '============================================
                ElseIf strTb = "tbList" Then
                    Dim iColumn As Integer
                    Dim iLeft As Integer
                    '============================================
                    Me.PrintControl1.OpenFile(strReport)
                    Me.PrintControl1.SetText("PrintDay", Today.ToString.Substring(0, 10) & TimeOfDay.ToString.Substring(10))
                    Me.PrintControl1.SetText("Title", Me.TabControl1.TabPages(1).Text)
                    Me.PrintControl1.SetText("Year", Me.txtYear.Value.ToString & "年")
                    ' A ticked half is marked with a filled square, an unticked one with an empty
                    ' square.
                    Me.PrintControl1.SetText("FistHalf", IIf(chkFistHalf.Checked, "1～6月■", "1～6月□"))
                    Me.PrintControl1.SetText("LaterHalf", IIf(chkLaterHalf.Checked, "7～12月■", "7～12月□"))
                    Me.PrintControl1.SetText("Bunrui", "分類項目：" & txtC2Namesub.Text)
                    Me.PrintControl1.SetText("ProductName", "内訳内容：" & txtC3sub.Text)
                    Me.PrintControl1.SetText("Account", "入金口座：" & cmbC12sub.Text)
                    Me.PrintControl1.SetText("Vender", "取引先：" & txtC9sub.Text)

                    While iReport <= DataGridView2.Rows.Count - 1
                        strOutput = ""
                        iLeft = 0
                        If iHeaderPrint = 0 Then
                            iColumn = 0
                            While iColumn <= Me.DataGridView2.ColumnCount - 1

                                If Me.DataGridView2.Columns(iColumn).Visible = True Then
                                    strOutput = Me.DataGridView2.Columns(iColumn).HeaderText

                                    Me.PrintControl1.SetTableCellText("Table1", 0, iLeft, strOutput)
                                    iLeft += 1
                                End If
                                iColumn += 1
                            End While
                            iHeaderPrint = -1 'True
                        End If
                        strOutput = ""
                        iLeft = 0

                        iColumn = 0


                        While iColumn <= Me.DataGridView2.ColumnCount - 1

                            If Me.DataGridView2.Columns(iColumn).Visible = True Then

                                strOutput = Me.DataGridView2.Rows(iReport).Cells(iColumn).Value.ToString

                                'format c
                                If iColumn > 0 And IsNumeric(strOutput) Then

                                    strOutput = Format(CLng(strOutput), "C")
                                End If

                                Me.PrintControl1.SetTableCellText("Table1", iCurrentPage + 1, iLeft, strOutput)

                                iLeft += 1
                            End If
                            iColumn += 1
                        End While
                        iReport += 1
                        iCurrentPage += 1
                        If iCurrentPage = CONSTPAGE Then
                            Exit While
                        End If

                    End While
                    '============================================
                    iPageNumber -= 1
                    iHeaderPrint = 0
                    '============================================
                End If

                ' HasMorePages True makes the print framework call PrintPage again for the next
                ' page.
                If iPageNumber > 0 Then
                    e.HasMorePages = True
                Else
                    e.HasMorePages = False
                    iPageNumber = 0
                End If
            End If
            '====================================================
            ' declare a new graphic variable g
            g = e.Graphics
            'call the printcontrol 1 object and pass the graphics variable g
            PrintControl1.PrintPage(g)
        Catch ex As Exception
            ' An error raised before HasMorePages is set leaves it False, so printing ends after
            ' this page.
            MessageBox.Show(ex.Message)
        End Try
        '====================================================
    End Sub

    ''' <summary>
    ''' Together with chkFistHalf_CheckedChanged, keeps at least one half-year ticked: unticking the
    ''' last one ticks the other.
    ''' </summary>
    Private Sub chkLaterHalf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLaterHalf.CheckedChanged
        If chkLaterHalf.Checked = False And chkFistHalf.Checked = False Then
            chkFistHalf.Checked = True
        End If
    End Sub

    Private Sub chkFistHalf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFistHalf.CheckedChanged
        If chkLaterHalf.Checked = False And chkFistHalf.Checked = False Then
            chkLaterHalf.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Loads the M3 account list (c20 '40', in c5 order) into a two-column DataTable and makes it
    ''' the item list of DataGridView1's column 11, which must be a DataGridViewComboBoxColumn for
    ''' the assignment to work. Only DisplayMember is set, so the column matches cell values against
    ''' the name text that QueryMainDtl copies in. It opens its own connection, leaving the shared
    ''' cn as it is.
    ''' </summary>
    Private Sub FormatColumns()
        '-----------------------------
        ' Master
        ' (Filter01)
        ' (Filter)
        '-----------------------------
        Dim alItems As ArrayList = New ArrayList
        '-----------------------------
        Dim cm As OleDbCommand
        Dim cb As DataGridViewComboBoxColumn
        Dim dr As OleDbDataReader
        Dim dt As DataTable = New DataTable
        Dim dw As DataRow

        dt.Columns.Add(New DataColumn("id", Type.GetType("System.Int32"))) 'Int
        dt.Columns.Add(New DataColumn("value", Type.GetType("System.String"))) 'Str
        '-----------------------------
        Dim cnFmt As OleDbConnection = New OleDbConnection(CONNSTRING)
        cnFmt.Open()
        '-----------------------------
        Dim strSQL As String
        strSQL = "SELECT c1,c2 FROM M3 where c20='40'"
        strSQL += " Order by c5"
        cm = New OleDbCommand(strSQL, cnFmt)
        dr = cm.ExecuteReader
        Do Until dr.Read = False
            alItems.Add(New ArrayListC(dr(1), dr(0)))
            dw = dt.NewRow
            dw.Item(0) = dr.Item(0)
            dw.Item(1) = dr.Item(1)
            dt.Rows.Add(dw)
        Loop
        cnFmt.Close()
        cb = DataGridView1.Columns(11)
        cb.DataSource = dt
        cb.DisplayMember = "value"
    End Sub

    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit

    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick

    End Sub
End Class
