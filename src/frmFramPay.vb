Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' 支出管理画面。支出項目詳細（M2 の明細）と支出項目月次一覧（分類項目×月の集計）の二つのタブを持つ。
''' 収入管理画面 frmMainIncome と同じ作りで、対象は M2 と支出の分類項目（M3.c20 = '1'）。
''' </summary>
Public Class frmFramPay
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This field is read from the shared module while the form is being constructed, so
    ''' CommonString.strCon must be set before New runs.
    ''' </summary>
    Private CONNSTRING As String = CommonString.strCon
    ''' <summary>
    ''' Rows per printed page. btnPrint_Click divides the grid's row count by this, and
    ''' PrintGridRows writes at most this many rows per page.
    ''' </summary>
    Private CONSTPAGE As Integer = 25

    ''' <summary>
    ''' Holds "tbDetail" or "tbList". It decides which query the search and month buttons run, and
    ''' which grid, layout and header texts printing uses.
    ''' </summary>
    Dim strTb As String
    ''' <summary>
    ''' Each query method replaces cn and da with new objects, so only the most recently opened
    ''' connection is referenced.
    ''' </summary>
    Dim cn As OleDbConnection
    Dim da As OleDbDataAdapter
    ''' <summary>
    ''' strYear and strMonth hold the month shown on the detail tab. SetDate "PREV" and "NEXT" step
    ''' from them, so "NOW" must have set them first.
    ''' </summary>
    Dim strYear As String
    Dim strMonth As String
    ''' <summary>
    ''' TabControl1_Click reads this flag; while it is False, opening the list tab clears the
    ''' purchase-place and account filters.
    ''' </summary>
    Dim bTab As Boolean
    ''' <summary>
    ''' iPageNumber counts pages still to print. iReport, declared next, is the index of the next
    ''' grid row to print. btnPrint_Click resets both before a print job.
    ''' </summary>
    Dim iPageNumber As Integer
    Dim iReport As Integer
    ''' <summary>
    ''' Path of the report layout file that PrintReport opens. btnPrint_Click sets it directly for
    ''' the detail tab and through SetReportFile for the list tab.
    ''' </summary>
    Dim strReport As String
    ''' <summary>
    ''' Set through SetKubun: "V" shows a preview, and any other value prints directly.
    ''' </summary>
    Dim strKubun As String
    ''' <summary>
    ''' One collection serves both txtC3 and txtC3sub, so both boxes offer the same suggestions.
    ''' </summary>
    Dim autoCompList As AutoCompleteStringCollection

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "初期化"
    ''' <summary>
    ''' The detail tab starts on this month's range, and the list tab starts on this year and the
    ''' current half. Only the category filter is shown on the list tab; the other list filters
    ''' appear when their checkbox is ticked.
    ''' </summary>
    Private Sub InitLoad()
        SetDate("NOW")
        SetYear()
        chkC2.Checked = True
        txtC2Namesub.Visible = True
        btnC2sub.Visible = True
        txtC3sub.Visible = False
        cmbC12sub.Visible = False
        txtC9sub.Visible = False
    End Sub

    ''' <summary>
    ''' For example, a month of 9 is greater than 6, so the second half is ticked and the first half
    ''' cleared. A month of 6 ticks only the first half.
    ''' </summary>
    Private Sub SetYear()
        Dim strYear As String
        Dim intMonth As Integer
        strYear = Today.Year()
        intMonth = Today.Month()

        txtYear.Value = strYear
        '7月以降は下期、6月までは上期
        If intMonth > 6 Then
            chkLaterHalf.Checked = True
            chkFistHalf.Checked = False
        Else
            chkLaterHalf.Checked = False
            chkFistHalf.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' parmMonth "NOW" shows this month, and "NEXT" or "PREV" move one month from strYear/strMonth.
    ''' Any other value changes nothing. The end date is the first day plus one month minus one day,
    ''' so February in a leap year ends on the 29th.
    ''' </summary>
    Private Sub SetDate(ByVal parmMonth As String)
        Dim wkDate As Date
        Dim wkDate1 As Date
        Dim wkDate2 As Date

        If parmMonth = "NOW" Then
            '今月の1日～末日
            wkDate = CDate(Today.Year & "/" & Today.Month & "/01")
            txtC7.Text = wkDate
            txtC7sub.Text = wkDate.AddMonths(1).AddDays(-1)
            strYear = wkDate.Year
            strMonth = wkDate.Month
        ElseIf parmMonth = "NEXT" Then
            '翌月
            wkDate1 = CDate(strYear & "/" & strMonth & "/01")
            ' DateAdd crosses year boundaries: December plus one month becomes January, and
            ' strYear follows.
            wkDate1 = DateAdd(DateInterval.Month, 1, wkDate1)
            strYear = wkDate1.Year
            strMonth = wkDate1.Month
            txtC7.Text = wkDate1
            txtC7sub.Text = wkDate1.AddMonths(1).AddDays(-1)
        ElseIf parmMonth = "PREV" Then
            '前月
            wkDate2 = CDate(strYear & "/" & strMonth & "/01")
            wkDate2 = DateAdd(DateInterval.Month, -1, wkDate2)
            strYear = wkDate2.Year
            strMonth = wkDate2.Month
            txtC7.Text = wkDate2
            txtC7sub.Text = wkDate2.AddMonths(1).AddDays(-1)
        End If
    End Sub

    ''' <summary>
    ''' Order matters here. InitLoad fills the date boxes before QueryMainDtl and QuerySum read them
    ''' as filters, and the combos get their data sources only after the first detail query has run.
    ''' </summary>
    Private Sub frmFramPay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-- 初期化
        Call InitLoad()
        '-- データを取得 
        Call QueryMainDtl()
        ' QuerySum returns 0 when no rows match or the query fails, so the total box then shows
        ' zero currency.
        Dim pSum As Integer = QuerySum()
        txtDtlSum.Text = Format(pSum, "c")
        Call QueryMainDv3()
        Call QueryMainDv4()

        '-- ウインドウタイトルを設定
        Me.Text = ""

        ' Setting a bound ComboBox's SelectedValue to a value that no item has leaves no item
        ' selected, so these boxes start blank.
        cmbC12.SelectedValue = ""
        txtC9.SelectedValue = ""

        cmbC12sub.SelectedValue = ""
        txtC9sub.SelectedValue = ""

        ' The detail tab is the one shown at start, so the search and print paths start on the
        ' detail query.
        strTb = "tbDetail"

        '内訳内容の入力候補
        autoCompList = New AutoCompleteStringCollection()
        With txtC3
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.CustomSource
            .AutoCompleteCustomSource = autoCompList
        End With
        With txtC3sub
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.CustomSource
            .AutoCompleteCustomSource = autoCompList
        End With

        ' Suggestions come from the first column of the first table that ComDataProc.GetKeyWorld
        ' returns. Any exception leaves the list empty without a message, and i starts at 0.
        Dim ds As DataSet
        Dim cd As ComDataProc
        Dim i As Integer
        Try
            ds = New DataSet
            cd = New ComDataProc
            ds = cd.GetKeyWorld()

            ' The Nothing check guards the loop against a missing DataSet before Tables(0) is
            ' read.
            While Not ds Is Nothing AndAlso i < ds.Tables(0).Rows.Count
                autoCompList.Add(ds.Tables(0).Rows(i).Item(0).ToString())
                i = i + 1
            End While
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "口座・購入先コンボ（詳細）"
    ''' <summary>
    ''' Fills the detail tab's account combo from M3 rows with c20='40', ordered by c5. Each item is
    ''' built from c2 and c1, with DisplayMember LongName and ValueMember ShortName, and the filters
    ''' pass its SelectedValue as the M2.c12 parameter.
    ''' </summary>
    Private Sub QueryMainDv3()
        Dim arr As ArrayList
        arr = New ArrayList()

        cn = New OleDb.OleDbConnection(CONNSTRING)
        cn.Open()
        Dim sql As String = "SELECT c1,c2,c3,c4,c5 FROM M3 where c20='40'"
        sql += " Order by c5"
        Dim cmd As New System.Data.OleDb.OleDbCommand(sql, cn)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()

        While dr.Read
            arr.Add(New ArrayListC(dr(1), dr(0)))
        End While

        cmbC12.DataSource = arr
        cmbC12.DisplayMember = "LongName"
        cmbC12.ValueMember = "ShortName"

        cn.Close()
    End Sub

    ''' <summary>
    ''' Fills the purchase-place combo from M4 rows with kubun 'V', in disporder order. The filters
    ''' pass its SelectedValue as the M2.c9 parameter.
    ''' </summary>
    Private Sub QueryMainDv4()
        Dim arr As ArrayList
        arr = New ArrayList()

        cn = New OleDb.OleDbConnection(CONNSTRING)
        cn.Open()
        Dim sql As String = "SELECT id,name FROM M4 where kubun='V'"
        sql += " Order by disporder"
        Dim cmd As New System.Data.OleDb.OleDbCommand(sql, cn)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()

        While dr.Read
            arr.Add(New ArrayListC(dr(1), dr(0)))
        End While

        txtC9.DataSource = arr
        txtC9.DisplayMember = "LongName"
        txtC9.ValueMember = "ShortName"

        cn.Close()
    End Sub
#End Region

#Region "口座・購入先コンボ（一覧）"
    ''' <summary>
    ''' Same data as QueryMainDv3, but for the list tab's combo. It is rebuilt on every list-tab
    ''' click, and CStr/CInt convert each value before the item is built.
    ''' </summary>
    Private Sub QueryMainDv3sub()
        Dim ary As New ArrayList
        cn = New OleDbConnection(CONNSTRING)
        cn.Open()

        Dim cm As OleDbCommand
        Dim acc1 As OleDbDataReader
        Dim sql As String
        sql = "SELECT c1,c2,c3,c4,c5 FROM M3 where c20='40'"
        sql = sql & " Order by c5"

        cm = New OleDbCommand(sql, cn)
        acc1 = cm.ExecuteReader

        While acc1.Read
            ary.Add(New ArrayListC(CStr(acc1(1)), CInt(acc1(0))))
        End While

        cmbC12sub.DataSource = ary
        cmbC12sub.DisplayMember = "LongName"
        cmbC12sub.ValueMember = "ShortName"

        cn.Close()

    End Sub

    ''' <summary>
    ''' The list-tab counterpart of QueryMainDv4, rebuilt on every list-tab click.
    ''' </summary>
    Private Sub QueryMainDv4sub()
        Dim ary As New ArrayList
        cn = New OleDbConnection(CONNSTRING)
        cn.Open()

        Dim cm As OleDbCommand
        Dim acc1 As OleDbDataReader
        Dim sql As String
        sql = "SELECT id,name FROM M4 where kubun='V'"
        sql = sql & " Order by disporder"

        cm = New OleDbCommand(sql, cn)
        acc1 = cm.ExecuteReader

        While acc1.Read
            ary.Add(New ArrayListC(CStr(acc1(1)), CInt(acc1(0))))
        End While

        txtC9sub.DataSource = ary
        txtC9sub.DisplayMember = "LongName"
        txtC9sub.ValueMember = "ShortName"

        cn.Close()

    End Sub
#End Region

#Region "検索"
    '-- 検索処理
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToday.Click
        '-- 項目チェック
        If txtC7.Text = "" Or txtC7sub.Text = "" Then
            ' The date check runs on either tab, even though the list query filters by year and
            ' half instead of these dates.
            MessageBox.Show("日付は必ず全て入力してください", "入力不足")
            Exit Sub
        End If

        ' An empty strTb counts as the detail tab. The month buttons and btnPrint_Click also come
        ' through here.
        If strTb = "" Or strTb = "tbDetail" Then
            Call QueryMainDtl()
            Dim pSum As Integer = QuerySum()
            txtDtlSum.Text = Format(pSum, "c")
        ElseIf strTb = "tbList" Then
            Call QueryMain()
        End If
    End Sub

    '-- 月次一覧
    Private Sub QueryMain()
        ' Builds the list tab's monthly pivot. Each row is a category, optionally split by
        ' breakdown, purchase place and account, with one column per month of the ticked halves
        ' plus Total. A final '合計' row is summed in code after the fill.
        Dim ds As New DataSet
        '列数カウント
        Dim iColCtr As Integer
        '金額列の開始位置
        Dim iColInc As Integer = 2

        '表示クリア
        ds.Clear()
        ' Binding an empty DataSet clears the grid before the new query runs.
        DataGridView2.DataSource = ds

        ds = New DataSet("M2")

        Dim iSum As Integer
        Dim sC5 As String
        Dim r As Integer
        Dim c As Integer

        Dim sSQL As String
        Dim prms As New List(Of Object)
        Try

            ' Columns 0 and 1 are always the category name M3.c2 and the sort key M3.c5. Optional
            ' columns follow in the order c3, purchase place, account, and that order must match
            ' the UNION row and the header code after the fill.
            sSQL = "SELECT M3.c2,M3.c5"
            If chkC3.Checked Then
                sSQL = sSQL & ",M2.c3"
            End If

            If chkC9.Checked Then
                sSQL = sSQL & ",(SELECT NAME FROM M4 WHERE M4.ID=  M2.c9)"
            End If

            If chkC12.Checked Then
                sSQL = sSQL & ",(SELECT M3.C2 FROM M3 WHERE M3.C1=M2.c12) "
            End If

            If chkFistHalf.Checked Then
                ' MID(M2.C7,6,2) reads the month from date text in yyyy/mm/dd form, so
                ' 'yyyy/03/dd' gives '03'. The IIF adds amount c6 only for rows of that month.
                sSQL = sSQL & ",SUM(IIF(MID(M2.C7,6,2) = '01',M2.c6,0)) AS S1"
                sSQL = sSQL & ",SUM(IIF(MID(M2.C7,6,2) = '02',M2.c6,0)) AS S2"
                sSQL = sSQL & ",SUM(IIF(MID(M2.C7,6,2) = '03',M2.c6,0)) AS S3"
                sSQL = sSQL & ",SUM(IIF(MID(M2.C7,6,2) = '04',M2.c6,0)) AS S4"
                sSQL = sSQL & ",SUM(IIF(MID(M2.C7,6,2) = '05',M2.c6,0)) AS S5"
                sSQL = sSQL & ",SUM(IIF(MID(M2.C7,6,2) = '06',M2.c6,0)) AS S6"
            End If

            If chkLaterHalf.Checked Then
                sSQL = sSQL & ",SUM(IIF(MID(M2.C7,6,2) = '07',M2.c6,0)) AS S7"
                sSQL = sSQL & ",SUM(IIF(MID(M2.C7,6,2) = '08',M2.c6,0)) AS S8"
                sSQL = sSQL & ",SUM(IIF(MID(M2.C7,6,2) = '09',M2.c6,0)) AS S9"
                sSQL = sSQL & ",SUM(IIF(MID(M2.C7,6,2) = '10',M2.c6,0)) AS S10"
                sSQL = sSQL & ",SUM(IIF(MID(M2.C7,6,2) = '11',M2.c6,0)) AS S11"
                sSQL = sSQL & ",SUM(IIF(MID(M2.C7,6,2) = '12',M2.c6,0)) AS S12"
            End If

            ' Both halves give a plain SUM; one half sums only its own months. The WHERE below
            ' already limits rows to the ticked halves, so both forms give the same figure.
            If chkFistHalf.Checked And chkLaterHalf.Checked Then
                sSQL = sSQL & ",SUM(M2.c6) AS Total"
            ElseIf chkFistHalf.Checked Then
                sSQL = sSQL & ",SUM(IIF( MID(M2.C7,6,2) <= '06' ,M2.c6,0)) AS Total"
            ElseIf chkLaterHalf.Checked Then
                sSQL = sSQL & ",SUM(IIF( MID(M2.C7,6,2) >= '07' ,M2.c6,0)) AS Total"
            End If

            '@支出の分類項目だけをひっぱる
            sSQL = sSQL & " FROM M2,M3 "
            ' Only categories whose M3.c20 is '1' are joined, so the pivot holds spending only.
            sSQL = sSQL & " WHERE M2.c2 = M3.c1 AND M3.c20='1' "

            '@指定された年度で検索
            If chkFistHalf.Checked And chkLaterHalf.Checked Then
                ' Dates are compared as text in half-open ranges. With year Y, both halves use
                ' Y/01/01 up to but not including (Y+1)/01/01. The first half ends before Y/07/01,
                ' and the second half starts at Y/07/01.
                sSQL = sSQL & " AND M2.c7 >= ?"
                prms.Add(txtYear.Text + "/01/01")
                sSQL = sSQL & " AND M2.c7 < ?"
                ' CDbl, then + 1, then CStr turns the year text into the next year's text for the
                ' upper bound.
                prms.Add(CStr((CDbl(txtYear.Text) + 1)) + "/01/01")

            ElseIf chkFistHalf.Checked Then
                sSQL = sSQL & " AND M2.c7 >= ?"
                prms.Add(txtYear.Text + "/01/01")
                sSQL = sSQL & " AND M2.c7 < ?"
                prms.Add(txtYear.Text + "/07/01")

            ElseIf chkLaterHalf.Checked Then
                sSQL = sSQL & " AND M2.c7 >= ?"
                prms.Add(txtYear.Text + "/07/01")
                sSQL = sSQL & " AND M2.c7 < ?"
                prms.Add(CStr((CDbl(txtYear.Text) + 1)) + "/01/01")

            End If

            '一覧タブの照会条件
            If txtC2Namesub.Text <> "" Then
                ' The non-empty name box triggers the filter, but the value comes from the number
                ' box txtC2sub. btnC2sub_Click and the Backspace handler always set and clear the
                ' two boxes together.
                sSQL = sSQL & " AND M2.c2 = ?"
                prms.Add(CInt(txtC2sub.Text))
            End If

            If txtC3sub.Text <> "" Then
                sSQL = sSQL & " AND M2.c3 = ?"
                prms.Add(txtC3sub.Text)
            End If

            If txtC9sub.Text <> "" Then
                sSQL = sSQL & " AND M2.c9 = ?"
                ' OleDb parameters are positional "?" marks, so values must be added to prms in
                ' the same order as the placeholders appear in the text.
                prms.Add(txtC9sub.SelectedValue)
            End If

            If cmbC12sub.Text <> "" Then
                sSQL = sSQL & " AND M2.c12 = ?"
                prms.Add(cmbC12sub.SelectedValue)
            End If

            ' GROUP BY lists the same optional columns as the SELECT, so each combination of them
            ' gets its own row.
            sSQL = sSQL & " GROUP BY M3.c2,M3.c5"
            If chkC3.Checked Then
                sSQL = sSQL & " ,M2.c3"
            End If

            If chkC12.Checked Then
                sSQL = sSQL & ",M2.c12"
            End If

            If chkC9.Checked Then
                sSQL = sSQL & ",M2.c9"
            End If

            '表示順の設定
            sSQL = sSQL & " ORDER BY M3.c5"

            '集計結果部
            sSQL = sSQL & " UNION"
            ' This UNION branch supplies the total row. Its label is '合計' and its sort key 'Z',
            ' every amount is 0, and one blank is added per optional column so the column count
            ' matches the first branch.
            sSQL = sSQL & " SELECT '合計','Z'"

            If chkC3.Checked Then
                sSQL = sSQL & ",''"
            End If

            If chkC9.Checked Then
                sSQL = sSQL & ",''"
            End If

            If chkC12.Checked Then
                sSQL = sSQL & ",''"
            End If

            If chkFistHalf.Checked Then
                sSQL = sSQL & ",0 AS S1"
                sSQL = sSQL & ",0 AS S2"
                sSQL = sSQL & ",0 AS S3"
                sSQL = sSQL & ",0 AS S4"
                sSQL = sSQL & ",0 AS S5"
                sSQL = sSQL & ",0 AS S6"
            End If
            If chkLaterHalf.Checked Then
                sSQL = sSQL & ",0 AS S7"
                sSQL = sSQL & ",0 AS S8"
                sSQL = sSQL & ",0 AS S9"
                sSQL = sSQL & ",0 AS S10"
                sSQL = sSQL & ",0 AS S11"
                sSQL = sSQL & ",0 AS S12"
            End If
            If chkFistHalf.Checked And chkLaterHalf.Checked Then
                sSQL = sSQL & ",0"
            ElseIf chkFistHalf.Checked Then
                sSQL = sSQL & ",0 AS Total"
            ElseIf chkLaterHalf.Checked Then
                sSQL = sSQL & ",0 AS Total"
            End If

            ' This branch reads M3 with no filter. UNION without ALL removes duplicate rows, so
            ' the identical rows it produces collapse into a single total row.
            sSQL = sSQL & " FROM M3 "

            '1=1で繋いでおくと地味に便利★
            sSQL = sSQL & " WHERE 1 = 1"

            ' ORDER BY 2 sorts on the c5 column, so the 'Z' row comes last whenever every
            ' category's c5 sorts before 'Z'.
            sSQL = sSQL & " ORDER BY 2"

            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            da = New OleDbDataAdapter(sSQL, cn)
            ' OleDb ignores the "?" name passed to AddWithValue; only the order in which values
            ' are added matters.
            For Each prm As Object In prms
                da.SelectCommand.Parameters.AddWithValue("?", prm)
            Next
            da.Fill(ds, "M2")
        Catch ex As Exception

            ' On failure the message is shown and the method returns, leaving the grid cleared by
            ' the earlier empty binding.
            MessageBox.Show(ex.Message)

            cn.Close()
            Exit Sub
        End Try

        DataGridView2.DataSource = ds.Tables("M2")

        DataGridView2.ReadOnly = True

        '画面表示用にヘッダとカラムIDを設定
        DataGridView2.ColumnHeadersHeight = 40

        ' iColCtr walks the columns in the order the SQL added them. iColInc ends at the first
        ' month column: 2 plus one per optional column. With c3 and account ticked and both
        ' halves, the columns are 0 name, 1 key, 2 c3, 3 account, 4 to 15 months and 16 Total, so
        ' iColInc is 4.
        iColCtr = 0
        '項目分類
        DataGridView2.Columns(iColCtr).HeaderText = "分類項目"
        DataGridView2.Columns(iColCtr).Width = 100
        iColCtr += 1

        '並び順（非表示）
        DataGridView2.Columns(iColCtr).Visible = False

        If chkC3.Checked Then
            iColCtr += 1
            '内訳内容
            DataGridView2.Columns(iColCtr).HeaderText = "内訳内容"
            DataGridView2.Columns(iColCtr).Width = 130
            iColInc += 1
        End If

        If chkC9.Checked Then
            iColCtr += 1
            '購入先
            DataGridView2.Columns(iColCtr).HeaderText = "購入先"
            DataGridView2.Columns(iColCtr).Width = 80
            iColInc += 1
        End If

        If chkC12.Checked Then
            iColCtr += 1
            '支払口座
            DataGridView2.Columns(iColCtr).HeaderText = "支払口座"
            DataGridView2.Columns(iColCtr).Width = 80
            iColInc += 1
        End If

        If chkFistHalf.Checked Then

            iColCtr += 1
            DataGridView2.Columns(iColCtr).HeaderText = "1月合計"
            DataGridView2.Columns(iColCtr).Width = 60
            DataGridView2.Columns(iColCtr).DefaultCellStyle.Format = "c"

            iColCtr += 1
            DataGridView2.Columns(iColCtr).HeaderText = "2月合計"
            DataGridView2.Columns(iColCtr).Width = 60
            DataGridView2.Columns(iColCtr).DefaultCellStyle.Format = "c"

            iColCtr += 1
            DataGridView2.Columns(iColCtr).HeaderText = "3月合計"
            DataGridView2.Columns(iColCtr).Width = 60
            DataGridView2.Columns(iColCtr).DefaultCellStyle.Format = "c"

            iColCtr += 1
            DataGridView2.Columns(iColCtr).HeaderText = "4月合計"
            DataGridView2.Columns(iColCtr).Width = 60
            DataGridView2.Columns(iColCtr).DefaultCellStyle.Format = "c"

            iColCtr += 1
            DataGridView2.Columns(iColCtr).HeaderText = "5月合計"
            DataGridView2.Columns(iColCtr).Width = 60
            DataGridView2.Columns(iColCtr).DefaultCellStyle.Format = "c"

            iColCtr += 1
            DataGridView2.Columns(iColCtr).HeaderText = "6月合計"
            DataGridView2.Columns(iColCtr).Width = 60
            DataGridView2.Columns(iColCtr).DefaultCellStyle.Format = "c"
        End If

        If chkLaterHalf.Checked Then
            iColCtr += 1
            DataGridView2.Columns(iColCtr).HeaderText = "7月合計"
            DataGridView2.Columns(iColCtr).Width = 60
            DataGridView2.Columns(iColCtr).DefaultCellStyle.Format = "c"

            iColCtr += 1
            DataGridView2.Columns(iColCtr).HeaderText = "8月合計"
            DataGridView2.Columns(iColCtr).Width = 60
            DataGridView2.Columns(iColCtr).DefaultCellStyle.Format = "c"

            iColCtr += 1
            DataGridView2.Columns(iColCtr).HeaderText = "9月合計"
            DataGridView2.Columns(iColCtr).Width = 60
            DataGridView2.Columns(iColCtr).DefaultCellStyle.Format = "c"

            iColCtr += 1
            DataGridView2.Columns(iColCtr).HeaderText = "10月合計"
            DataGridView2.Columns(iColCtr).Width = 60
            DataGridView2.Columns(iColCtr).DefaultCellStyle.Format = "c"

            iColCtr += 1
            DataGridView2.Columns(iColCtr).HeaderText = "11月合計"
            DataGridView2.Columns(iColCtr).Width = 60
            DataGridView2.Columns(iColCtr).DefaultCellStyle.Format = "c"

            iColCtr += 1
            DataGridView2.Columns(iColCtr).HeaderText = "12月合計"
            DataGridView2.Columns(iColCtr).Width = 60
            DataGridView2.Columns(iColCtr).DefaultCellStyle.Format = "c"
        End If

        ' The last column is Total for every combination of halves.
        sC5 = "合計"

        iColCtr += 1
        DataGridView2.Columns(iColCtr).HeaderText = sC5
        DataGridView2.Columns(iColCtr).Width = 80
        DataGridView2.Columns(iColCtr).DefaultCellStyle.Format = "c"

        DataGridView2.RowHeadersWidth = 4
        DataGridView2.ColumnHeadersHeight = 25

        '合計行の色を変えておく
        iSum = DataGridView2.Rows.GetLastRow(DataGridViewElementStates.Visible)
        ' The last visible row is the UNION total row; it is coloured and frozen.
        DataGridView2.Rows(iSum).DefaultCellStyle.BackColor = Color.BurlyWood
        DataGridView2.Rows(iSum).Frozen = True

        '各項目の並び替えを不可にする
        For iColCtr = 0 To iColCtr
            ' The loop reuses iColCtr, counting from 0 up to its own current value (the Total
            ' column's index), so every column becomes unsortable. Sorting would move the total
            ' row and the grid row order away from the data order.
            DataGridView2.Columns(iColCtr).SortMode = DataGridViewColumnSortMode.NotSortable

        Next iColCtr

        '集方向（タテ）
        For r = 0 To DataGridView2.Rows.Count - 2
            '集合方向（ヨコ）
            For c = iColInc To DataGridView2.ColumnCount - 1
                ' Each data row's month and Total cells are added into the total row. r stops at
                ' Rows.Count - 2, which leaves out the total row itself. Its cells start at 0 from
                ' the SQL, so amounts of 100, 200 and 300 in one column total 600.
                With DataGridView2.Rows(iSum).Cells(c)
                    .Value = .Value + DataGridView2.Rows(r).Cells(c).Value
                End With
            Next

        Next

        ' The connection opened for the fill stays open until here, after the grid is formatted.
        cn.Close()

    End Sub

    '-- 支出合計（QueryMainDtl と同じ条件）
    Public Function QuerySum() As Integer

        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim sSQL As String
        Dim iSum As Integer
        Dim prms As New List(Of Object)

        Try
            ' The filters here mirror QueryMainDtl so that txtDtlSum matches the detail grid. Any
            ' filter change must be made in both methods.
            sSQL = "SELECT SUM(M2.c6)  FROM M2,M3 WHERE "

            '@支出の分類項目だけをひっぱる
            sSQL = sSQL & " M2.c2 = M3.c1 AND M3.c20 ='1'"

            '@開始日～
            If Me.txtC7.Text <> "" Then
                ' Both date bounds are inclusive and are compared as text taken from the date
                ' boxes.
                sSQL = sSQL & " AND M2.c7 >= ?"
                prms.Add(Me.txtC7.Text)
            End If
            '@～終了日
            If Me.txtC7sub.Text <> "" Then
                sSQL = sSQL & " AND M2.c7 <= ?"
                prms.Add(Me.txtC7sub.Text)
            End If

            If txtC2Name.Text <> "" Then
                sSQL = sSQL & " AND M2.c2 = ?"
                ' txtC2 holds the category number chosen in the dialog. CInt throws if it is not
                ' numeric, and the Catch below shows the message and returns 0.
                prms.Add(CInt(txtC2.Text))
            End If
            If txtC3.Text <> "" Then
                sSQL = sSQL & " AND M2.c3 = ?"
                prms.Add(txtC3.Text)
            End If

            If txtC9.Text <> "" Then
                sSQL = sSQL & " AND M2.c9 = ?"
                ' The filter is switched on by the combo's text, but the value passed is the
                ' selected item's value, not the typed text.
                prms.Add(txtC9.SelectedValue)
            End If

            If cmbC12.Text <> "" Then
                sSQL = sSQL & " AND M2.c12 = ?"
                prms.Add(cmbC12.SelectedValue)
            End If

            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            cmd = New OleDbCommand(sSQL, cn)
            For Each prm As Object In prms
                cmd.Parameters.AddWithValue("?", prm)
            Next
            dr = cmd.ExecuteReader()
            If dr.Read Then
                ' SUM over no matching rows gives DBNull, which is read as 0. Otherwise the value
                ' is converted to the Integer result.
                iSum = IIf(dr(0) Is DBNull.Value, 0, dr(0))
            End If

            cn.Close()
            dr.Close()

            ' Assigning to the function name sets the return value. The Catch below sets 0 the
            ' same way.
            QuerySum = iSum

        Catch ex As Exception

            MessageBox.Show(ex.Message)

            cn.Close()
            QuerySum = 0

        End Try

    End Function

    '-- 支出項目詳細
    Private Sub QueryMainDtl()

        Dim ds As New DataSet
        Dim sSQL As String
        Dim r As Integer
        Dim prms As New List(Of Object)
        '表示クリア
        ds.Clear()
        DataGridView1.DataSource = ds

        DataGridView1.ReadOnly = True

        ds = New DataSet("M2")

        Try
            ' This column order fixes the indexes used later. Column 0 is M2.c1, the hidden id
            ' that edit and delete read, and column 8 is the hidden M3.c5 sort key. The subqueries
            ' turn the ids in c10, c8, c9 and c12 into names.
            sSQL = "SELECT M2.c1,M3.c2,M2.c3,M2.c4,M2.c5"
            sSQL = sSQL & ",(SELECT M3.c2 FROM M3 WHERE M3.c1=M2.c10)"
            sSQL = sSQL & ",M2.c6,M2.c7,M3.c5 AS m3c5"
            sSQL = sSQL & ",(SELECT NAME FROM M4 WHERE M4.ID= M2.c8)"
            sSQL = sSQL & ",(SELECT NAME FROM M4 WHERE M4.ID= M2.c9)"
            sSQL = sSQL & ",(SELECT M3.C2 FROM M3 WHERE M3.C1=M2.c12) ,M2.c11 FROM M2,M3 "

            sSQL = sSQL & " WHERE M2.c2 = M3.c1 AND M3.c20 ='1' "

            '@開始日～
            If txtC7.Text <> "" Then
                sSQL = sSQL & " AND M2.c7 >= ?"
                prms.Add(Me.txtC7.Text)
            End If
            '@～終了日
            If txtC7sub.Text <> "" Then
                sSQL = sSQL & " AND M2.c7 <= ?"
                prms.Add(Me.txtC7sub.Text)
            End If

            If txtC2Name.Text <> "" Then
                sSQL = sSQL & " AND M2.c2 = ?"
                prms.Add(CInt(txtC2.Text))
            End If
            If txtC3.Text <> "" Then
                sSQL = sSQL & " AND M2.c3 = ?"
                prms.Add(txtC3.Text)
            End If

            If txtC9.Text <> "" Then
                sSQL = sSQL & " AND M2.c9 = ?"
                prms.Add(txtC9.SelectedValue)
            End If

            If cmbC12.Text <> "" Then
                sSQL = sSQL & " AND M2.c12 = ?"
                prms.Add(cmbC12.SelectedValue)
            End If

            ' Rows are ordered by date, then by category order, and the grid keeps that order
            ' because sorting is disabled below.
            sSQL = sSQL & " ORDER BY M2.c7,M3.c5"
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            da = New OleDbDataAdapter(sSQL, cn)
            For Each prm As Object In prms
                da.SelectCommand.Parameters.AddWithValue("?", prm)
            Next

            da.Fill(ds, "M2")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            Exit Sub
        End Try

        DataGridView1.DataSource = ds.Tables("M2")

        ' Headers and visibility are set by column index, so any change to the SELECT list must
        ' shift these lines and the 0 to 12 loop below.
        DataGridView1.Columns(0).Visible = False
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
        DataGridView1.Columns(7).HeaderText = "購入日"
        DataGridView1.Columns(8).Visible = False
        DataGridView1.Columns(9).HeaderText = "利用者"
        DataGridView1.Columns(10).HeaderText = "購入先"
        DataGridView1.Columns(11).HeaderText = "支払口座"
        DataGridView1.Columns(12).HeaderText = "備考"

        DataGridView1.RowHeadersWidth = 20
        DataGridView1.ColumnHeadersHeight = 30

        DataGridView1.ReadOnly = True

        '各項目の並び替えを不可にする
        For r = 0 To 12
            DataGridView1.Columns(r).SortMode = DataGridViewColumnSortMode.NotSortable

        Next r

        cn.Close()

    End Sub
#End Region

#Region "画面操作"
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        ' The event fires on any click on the tab control. Index 1 (list) rebinds both list combos
        ' and then runs the monthly query at once.
        If TabControl1.SelectedIndex = 1 Then
            strTb = "tbList"

            Call QueryMainDv3sub()
            Call QueryMainDv4sub()

            ' While bTab is False, the purchase-place and account filters are reset every time the
            ' list tab is clicked.
            If bTab = False Then
                Me.txtC9sub.Text = ""

                cmbC12sub.SelectedValue = ""

                Me.cmbC12sub.Text = ""
            End If

            '検索を行う
            Call btnQuery_Click(sender, e)

        ElseIf TabControl1.SelectedIndex = 0 Then
            ' Switching back to the detail tab only changes which query and print path later
            ' actions use; nothing is re-queried here.
            strTb = "tbDetail"
        End If
    End Sub

    '-- 登録
    Private Sub btnInput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInput.Click

        ''入力フォームに遷移
        Dim dlg As New frmMainInput
        Dim iSum As Integer

        ' The grid and the total are refreshed only when the dialog returns OK.
        dlg.SetMode("Add")

        dlg.TopLevel = True
        dlg.Text = "追加登録画面"
        '戻り値に応じてデータグリッドをリフレッシュ
        If dlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            'メインデータグリッドの更新
            QueryMainDtl()
            '計算結果の更新
            iSum = QuerySum()
            txtDtlSum.Text = Format(iSum, "c")

        End If

        dlg.BringToFront()

    End Sub

    '-- 修正
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        ''行のチェック
        If DataGridView1.CurrentRow Is Nothing Then
            Exit Sub
        End If

        Dim dlg As New frmMainInput
        Dim dt As DataTable
        Dim iSum As Integer

        ''SetModeにて処理を
        dlg.SetMode("Edit")

        ' The DataSource is the DataTable bound in QueryMainDtl. CurrentRow.Index matches the
        ' table row index because sorting is disabled on every column.
        dt = CType(DataGridView1.DataSource, DataTable)
        '0列目は M2.c1（非表示）
        dlg.SetParm(CInt(dt.Rows(DataGridView1.CurrentRow.Index).Item(0)))

        dlg.TopLevel = True
        dlg.Text = "修正画面"
        '戻り値に応じてデータグリッドをリフレッシュ
        If dlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            'メインデータグリッドの更新
            Call QueryMainDtl()

            '計算結果の更新
            iSum = QuerySum()
            txtDtlSum.Text = Format(iSum, "c")

        End If

        dlg.BringToFront()

    End Sub

    '-- 分類項目の選択（詳細）
    Private Sub Button1_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' 検索画面に遷移
        Dim dlgMa As New frmMasterCatg

        ''SetModeにて処理を
        dlgMa.SetMode("Select")
        ' Both category buttons open the same selection dialog with the same "Pay" kubun.
        dlgMa.SetKubun("Pay")
        dlgMa.ShowDialog()

        ' Both boxes are overwritten after the dialog closes, so the name box (the filter trigger)
        ' and the number box stay paired.
        txtC2Name.Text = dlgMa.prmItemName
        txtC2.Text = dlgMa.prmItemNo

    End Sub

    '-- 分類項目の選択（一覧）
    Private Sub btnC2sub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnC2sub.Click
        ' 検索画面に遷移
        Dim dlgMa As New frmMasterCatg

        ''SetModeにて処理を
        dlgMa.SetMode("Select")
        dlgMa.SetKubun("Pay")
        dlgMa.ShowDialog()

        txtC2Namesub.Text = dlgMa.prmItemName
        txtC2sub.Text = dlgMa.prmItemNo
    End Sub

    ''' <summary>
    ''' Typing is blocked, so the name can only come from the dialog. Backspace clears both the name
    ''' and the number, which removes the category filter.
    ''' </summary>
    Private Sub txtC2Name_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtC2Name.KeyPress

        '分類項目は選択のみ。BackSpaceでクリア
        If e.KeyChar <> vbBack Then
            e.Handled = True
        Else

            txtC2Name.Text = ""
            txtC2.Text = ""

        End If

    End Sub

    Private Sub txtC2Namesub_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtC2Namesub.KeyPress

        '分類項目は選択のみ。BackSpaceでクリア
        If e.KeyChar <> vbBack Then
            e.Handled = True
        Else

            txtC2Namesub.Text = ""
            txtC2sub.Text = ""

        End If

    End Sub

    ''' <summary>
    ''' Forcing Checked back to True inside the handler raises the event once more, this time with
    ''' True, and that ends the loop. The category column is therefore always in the pivot.
    ''' </summary>
    Private Sub chkC2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkC2.CheckedChanged
        '分類項目は常に集計する
        chkC2.Checked = True

    End Sub

    ''' <summary>
    ''' Hiding a filter also clears its text. QueryMain tests the text, so a hidden box adds no
    ''' condition.
    ''' </summary>
    Private Sub chkC3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkC3.CheckedChanged
        If chkC3.Checked = True Then
            txtC3sub.Visible = True
        Else
            txtC3sub.Text = ""
            txtC3sub.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The account box's text is cleared on both tick and untick, so a newly shown filter starts
    ''' empty.
    ''' </summary>
    Private Sub chkC12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkC12.CheckedChanged
        If chkC12.Checked = True Then
            cmbC12sub.Visible = True
            cmbC12sub.Text = ""
        Else
            cmbC12sub.Visible = False
            cmbC12sub.Text = ""

        End If
    End Sub

    Private Sub chkC9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkC9.CheckedChanged
        If chkC9.Checked = True Then
            txtC9sub.Visible = True
            txtC9sub.Text = ""

        Else
            txtC9sub.Visible = False
            txtC9sub.Text = ""
        End If
    End Sub

    '上期・下期のどちらかは必ずチェック
    Private Sub chkLaterHalf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLaterHalf.CheckedChanged
        ' Unticking the last ticked half ticks the other one, so at least one half is always on.
        ' QueryMain relies on this for its date range and Total column.
        If chkLaterHalf.Checked = False And chkFistHalf.Checked = False Then

            chkFistHalf.Checked = True

        End If
    End Sub

    Private Sub chkFistHalf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFistHalf.CheckedChanged
        If chkLaterHalf.Checked = False And chkFistHalf.Checked = False Then
            chkLaterHalf.Checked = True
        End If
    End Sub

    Private Sub btnQuery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuery.Click
        Call QueryMain()
    End Sub

    ''' <summary>
    ''' The month buttons set or step the date range and then rerun the active tab's search through
    ''' Button1_Click.
    ''' </summary>
    Private Sub btnMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMonth.Click
        SetDate("NOW")
        Call Button1_Click(sender, e)
    End Sub

    Private Sub btnPreM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreM.Click
        SetDate("PREV")
        Call Button1_Click(sender, e)
    End Sub

    Private Sub btnNextM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextM.Click
        SetDate("NEXT")
        Call Button1_Click(sender, e)
    End Sub

    '-- Delキーで行削除
    Private Sub DataGridView1_UserDeletingRow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles DataGridView1.UserDeletingRow
        ' Answering Yes deletes the M2 row in the database at once; the grid row is removed
        ' afterwards by the grid or by ProcessDeleteKey. Answering No cancels both.
        If MessageBox.Show("本当に削除しますか？", "行の削除", MessageBoxButtons.YesNo) = _
        DialogResult.No Then
            '「いいえ」と答えられたとき
            e.Cancel = True
        Else
            Dim cmbD As ComDataProc = New ComDataProc
            '0列目は M2.c1（非表示）
            cmbD.DelPay(CInt(e.Row.Cells(0).Value))
        End If
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Del goes through GridDeleteKey. A True result means the key was handled and does not
        ' reach the grid.
        Return ProcessDeleteKey(DataGridView1, keyData, AddressOf DataGridView1_UserDeletingRow) OrElse MyBase.ProcessCmdKey(msg, keyData)
    End Function

    '-- グラフ表示
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim buf As String
        Dim fg As frmGraphicAnly = New frmGraphicAnly

        Dim r, c As Integer

        '合計行
        r = DataGridView2.Rows.GetLastRow(DataGridViewElementStates.Visible)

        ' r is the total row's index. It must be at least 1, meaning at least one category row
        ' above the total; an empty grid gives -1.
        If r < 1 Then Exit Sub
        c = 0
        While c <= DataGridView2.Columns.Count - 1
            buf = DataGridView2.Columns(c).HeaderText
            ' Month columns are matched by header text, so the months of an unticked half stay
            ' unset in the graph form.
            If buf = "1月合計" Then
                fg.P_Jan = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "2月合計" Then
                fg.P_Feb = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "3月合計" Then
                fg.P_Mar = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "4月合計" Then
                fg.P_Apr = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "5月合計" Then
                fg.P_May = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "6月合計" Then
                fg.P_Jun = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "7月合計" Then
                fg.P_Jul = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "8月合計" Then
                fg.P_Aug = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "9月合計" Then
                fg.P_Sep = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "10月合計" Then
                fg.P_Oct = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "11月合計" Then
                fg.P_Nov = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "12月合計" Then
                fg.P_Dec = CInt(DataGridView2.Rows(r).Cells(c).Value)
            End If
            c += 1
        End While
        '支出の色で描く
        fg.p_pay = True
        ' The graph is labelled with the list tab's title.
        fg.p_label = TabControl1.TabPages(1).Text
        fg.ShowDialog()

    End Sub
#End Region

#Region "CSV出力"
    Public Sub btnCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCsv.Click

        ':ファイル選択ダイアログの表示
        Dim strbuf As String
        Dim Index As Integer
        Dim r As Integer

        Dim objSaveDialog As New System.Windows.Forms.SaveFileDialog
        objSaveDialog.FileName = "支出.csv"
        objSaveDialog.InitialDirectory = "C:\"
        objSaveDialog.Filter = "HTMLファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
        objSaveDialog.FilterIndex = 2
        objSaveDialog.Title = "保存先のファイルを選択してください"
        objSaveDialog.RestoreDirectory = True
        objSaveDialog.OverwritePrompt = True
        objSaveDialog.CheckPathExists = True

        If objSaveDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The file is written in Shift_JIS (code page 932). Passing False replaces any
            ' existing file.
            Dim sr As StreamWriter = New StreamWriter(objSaveDialog.FileName, False, System.Text.Encoding.GetEncoding(932))
            Dim grid As DataGridView = Nothing
            ' Focus tries to give the page focus and returns whether it succeeded. The first page
            ' that accepts focus picks the grid; if neither does, the file is left empty.
            If TabControl1.TabPages(0).Focus Then
                grid = DataGridView1
            ElseIf (TabControl1.TabPages(1).Focus) Then
                grid = DataGridView2
            End If
            r = 0

            While grid IsNot Nothing AndAlso r <= grid.Rows.Count - 1
                strbuf = ""

                ' The header line is built only for row 0. Each field ends with a comma and is
                ' written as it is.
                If r = 0 Then
                    Index = 0
                    While Index <= grid.ColumnCount - 1
                        If grid.Columns(Index).Visible Then
                            strbuf = strbuf & grid.Columns(Index).HeaderText & ","
                        End If
                        Index += 1
                    End While
                End If
                sr.Write(strbuf & vbNewLine)

                strbuf = ""

                Index = 0
                While Index <= grid.ColumnCount - 1
                    If grid.Columns(Index).Visible Then
                        strbuf = strbuf & grid.Rows(r).Cells(Index).Value & ","
                    End If
                    Index += 1
                End While

                ' The row is written without a line end. The next iteration's Write of strbuf &
                ' vbNewLine ends it, with an empty strbuf for rows after the first.
                sr.Write(strbuf)
                r += 1
            End While

            sr.Close()
        End If
    End Sub
#End Region

#Region "書式ファイル選択"
    ''' <summary>
    ''' Picks the list layout from the checkboxes. With both halves, Col counts the optional columns
    ''' (0 to 3) and 1 to 3 choose the A3 files, while 0 falls to Row 1 and FramPayA4. With one
    ''' half, Row is 2 plus that count; for example, the first half with c3 ticked gives Row 3 and
    ''' FramPayA4_1.
    ''' </summary>
    Private Sub SetReportFile()
        Dim Col As Integer
        Dim Row As Integer = 1 '固定項目

        If chkFistHalf.Checked And chkLaterHalf.Checked Then
            If chkC3.Checked Then Col += 1
            If chkC9.Checked Then Col += 1
            If chkC12.Checked Then Col += 1
        Else
            If chkFistHalf.Checked Or chkLaterHalf.Checked Then
                Row += 1
                If chkC3.Checked Then Row += 1
                If chkC9.Checked Then Row += 1
                If chkC12.Checked Then Row += 1
            End If
        End If

        If Col = 1 Then
            strReport = "Report\FramPayA3_1.rpr"
        ElseIf Col = 2 Then
            strReport = "Report\FramPayA3_2.rpr"
        ElseIf Col = 3 Then
            strReport = "Report\FramPayA3_3.rpr"
        Else
            If Row = 1 Then
                strReport = "Report\FramPayA4.rpr"
            ElseIf Row = 2 Then
                strReport = "Report\FramPayA4_0.rpr"
            ElseIf Row = 3 Then
                strReport = "Report\FramPayA4_1.rpr"
            ElseIf Row = 4 Then
                strReport = "Report\FramPayA4_2.rpr"
            ElseIf Row = 5 Then
                strReport = "Report\FramPayA4_3.rpr"
            End If
        End If
    End Sub
#End Region

#Region "区分取得"
    '"V"ならプレビュー、それ以外は印刷
    Public Sub SetKubun(ByVal pValue As String)
        ' Callers set this before printing. When it was never set, strKubun is Nothing and
        ' printing goes straight to the printer.
        strKubun = pValue
    End Sub
#End Region

#Region "印刷"
    Public Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Dim Count As Integer

        ' The active tab's query is rerun so the printout matches the current filters. The page
        ' count is the ceiling of rows / CONSTPAGE, so 26 rows give 2 pages; on the list tab the
        ' count includes the total row.
        iPageNumber = 1
        iReport = 0

        If strTb = "tbDetail" Then
            Button1_Click(sender, e)
            Count = DataGridView1.Rows.Count
            strReport = "Report\FramPay.rpr"
        ElseIf strTb = "tbList" Then
            btnQuery_Click(sender, e)
            Count = DataGridView2.Rows.Count
            '集計
            Call SetReportFile()
        End If

        ' An empty grid prints nothing.
        If Count = 0 Then Exit Sub
        If Count > 0 Then iPageNumber = (Count + CONSTPAGE - 1) \ CONSTPAGE
        If strKubun = "V" Then
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        Else
            PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController ' a preview leaves its own on the document
            PrintDocument1.Print()
        End If
    End Sub

    ''' <summary>
    ''' 表の見出し（0 行目）と、iReport 行目から 1 ページ分（CONSTPAGE 行）の明細を印刷する。
    ''' 明細は 1 行目から。先頭以外の数値は通貨形式。
    ''' </summary>
    Private Sub PrintGridRows(ByVal dgv As DataGridView)
        Dim strbuf As String
        Dim Index As Integer
        Dim iCol As Integer = 0
        Dim c As Integer = 0

        ' Past the last row, nothing is written and the layout keeps its earlier contents.
        If iReport > dgv.Rows.Count - 1 Then Exit Sub
        For Index = 0 To dgv.ColumnCount - 1
            If dgv.Columns(Index).Visible Then
                PrintControl1.SetTableCellText("Table1", 0, iCol, dgv.Columns(Index).HeaderText)
                iCol += 1
            End If
        Next

        ' c counts rows on this page and is written to table row c + 1 because row 0 holds the
        ' headers. iReport keeps advancing across pages.
        While iReport <= dgv.Rows.Count - 1 And c < CONSTPAGE
            iCol = 0
            For Index = 0 To dgv.ColumnCount - 1
                If dgv.Columns(Index).Visible Then
                    strbuf = dgv.Rows(iReport).Cells(Index).Value.ToString
                    ' Column 0 is never reformatted. Numeric text in other columns is converted
                    ' with CLng and formatted as currency, while DBNull gives "" and prints blank.
                    If Index > 0 And IsNumeric(strbuf) Then
                        strbuf = Format(CLng(strbuf), "C")
                    End If
                    PrintControl1.SetTableCellText("Table1", c + 1, iCol, strbuf)
                    iCol += 1
                End If
            Next
            iReport += 1
            c += 1
        End While
    End Sub

    ''' <summary>
    ''' PrintDocument raises this once per page. Each call reloads the layout, sets the header texts
    ''' from the active tab's controls, writes the next slice of rows and decrements iPageNumber.
    ''' </summary>
    Public Sub PrintReport(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim g As Graphics

        Try
            ' When iPageNumber is 0, this block is skipped and whatever PrintControl1 already
            ' holds is drawn.
            If iPageNumber > 0 Then

                If strTb = "tbDetail" Then

                    PrintControl1.OpenFile(strReport)

                    '日時の設定
                    PrintControl1.SetText("PrintDay", Today.ToString.Substring(0, 10) & TimeOfDay.ToString.Substring(10))

                    '見出しの設定
                    PrintControl1.SetText("Title", TabControl1.TabPages(0).Text)

                    '条件の設定
                    PrintControl1.SetText("From", "支払日：" & txtC7.Text & "～" & txtC7sub.Text)

                    PrintControl1.SetText("Bunrui", "分類項目：" & txtC2Name.Text)

                    PrintControl1.SetText("ProductName", "内訳内容：" & txtC3.Text)

                    PrintControl1.SetText("Account", "支払口座：" & cmbC12.Text)
                    PrintControl1.SetText("Vender", "購入先：" & txtC9.Text)

                    PrintGridRows(DataGridView1)
                    iPageNumber -= 1

                ElseIf strTb = "tbList" Then

                    PrintControl1.OpenFile(strReport)

                    '日時の設定
                    PrintControl1.SetText("PrintDay", Today.ToString.Substring(0, 10) & TimeOfDay.ToString.Substring(10))

                    '見出しの設定
                    PrintControl1.SetText("Title", TabControl1.TabPages(1).Text)

                    '条件の設定（一覧タブの照会条件）
                    PrintControl1.SetText("Year", txtYear.Value.ToString & "年")

                    PrintControl1.SetText("FistHalf", IIf(chkFistHalf.Checked, "1～6月■", "1～6月□"))
                    PrintControl1.SetText("LaterHalf", IIf(chkLaterHalf.Checked, "7～12月■", "7～12月□"))

                    PrintControl1.SetText("Bunrui", "分類項目：" & txtC2Namesub.Text)

                    PrintControl1.SetText("ProductName", "内訳内容：" & txtC3sub.Text)

                    PrintControl1.SetText("Account", "支払口座：" & cmbC12sub.Text)
                    PrintControl1.SetText("Vender", "購入先：" & txtC9sub.Text)

                    PrintGridRows(DataGridView2)
                    iPageNumber -= 1
                End If

                ' HasMorePages stays True until every page counted in btnPrint_Click has been
                ' printed.
                If iPageNumber > 0 Then
                    e.HasMorePages = True
                Else
                    e.HasMorePages = False
                    iPageNumber = 0
                End If
            End If

            g = e.Graphics
            ' The layout and its cell texts are drawn onto the page's Graphics, whether or not the
            ' block above ran.
            PrintControl1.PrintPage(g)

        Catch Exce As System.Exception
            MessageBox.Show(Exce.Message)
        End Try

    End Sub
#End Region

End Class
