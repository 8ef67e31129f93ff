' Sets up and fills the income window. On load it sets the date range and half-year checkboxes,
' runs the detail query and total, and fills two drop-down lists from the database. It also gives
' both keyword text boxes one shared auto-complete list. The month fields strYear and strMonth are
' set by SetDate("NOW") and then moved one month by "NEXT" or "PREV", so those calls depend on the
' first one. The search button chooses a query based on the strTb field, which the load handler
' sets to "tbDetail".
Partial Public Class frmMainIncome
    Inherits System.Windows.Forms.Form

    Private Sub InitLoad()
        ' Must run first, because it gives strYear and strMonth the values that later "NEXT" and
        ' "PREV" calls move from.
        SetDate("NOW")
        SetYear()
        chkC2.Checked = True
        txtC2Namesub.Visible = True
        btnC2sub.Visible = True
        txtC3sub.Visible = False
        cmbC12sub.Visible = False
        txtC9sub.Visible = False
    End Sub

    '-- タブコントロールにテキストの縦書きを出来るようにする
    Private Sub TabControl1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        Dim tabc As TabControl = DirectCast(sender, TabControl)
        'ページ
        Dim tp As TabPage = tabc.TabPages(e.Index)
        'ページのテキスト
        Dim txt As String = tp.Text
        '文字列を縦書きにする
        Dim sf As New StringFormat()
        ' DirectionVertical turns the text through 90 degrees, so a tall, narrow tab can show its
        ' caption.
        sf.FormatFlags = StringFormatFlags.DirectionVertical
        Dim br As Brush
        'タブの部分を、FillRectangleメソッドで塗りつぶす
        br = New SolidBrush(tp.BackColor)
        ' The background is filled before the text is drawn so that nothing left from earlier
        ' painting shows through the caption.
        e.Graphics.FillRectangle(br, e.Bounds)
        br.Dispose()
        '文字を描画
        br = New SolidBrush(tp.ForeColor)
        e.Graphics.DrawString(txt, tp.Font, br, e.Bounds, sf)
        br.Dispose()
    End Sub
    Private Sub SetYear()
        Dim strYear As String
        Dim intMonth As Integer
        strYear = Today.Year()
        intMonth = Today.Month()

        txtYear.Value = strYear
        txtYear2.Value = strYear
        ' Months 7 to 12 mark the later half and months 1 to 6 the first half; June, for example,
        ' ticks the first-half boxes on both sets.
        If intMonth > 6 Then
            chkLaterHalf.Checked = True
            chkFistHalf.Checked = False
            chkLaterHalf2.Checked = True
            chkFistHalf2.Checked = False
        Else
            chkLaterHalf.Checked = False
            chkFistHalf.Checked = True
            chkLaterHalf2.Checked = False
            chkFistHalf2.Checked = True
        End If
    End Sub

    Private Sub SetDate(ByVal parmMonth As String)
        Dim wkDate As Date
        Dim wkDate1 As Date
        Dim wkDate2 As Date

        ' Any value other than the three keywords changes neither the text boxes nor the month
        ' fields.
        If parmMonth = "NOW" Then
            ' The first day of the current month is built as text and parsed, and the month end is
            ' found by adding one month and going back a day; a February 1 in a leap year gives
            ' the 29th.
            wkDate = CDate(Today.Year & "/" & Today.Month & "/01")
            txtC7.Text = wkDate
            txtC7sub.Text = wkDate.AddMonths(1).AddDays(-1)
            strYear = wkDate.Year
            strMonth = wkDate.Month
        ElseIf parmMonth = "NEXT" Then
            wkDate1 = CDate(strYear & "/" & strMonth & "/01")
            ' DateAdd carries over the year boundary, so "NEXT" from December gives January of the
            ' following year and updates strYear to match.
            wkDate1 = DateAdd(DateInterval.Month, 1, wkDate1)
            strYear = wkDate1.Year
            strMonth = wkDate1.Month
            txtC7.Text = wkDate1
            txtC7sub.Text = wkDate1.AddMonths(1).AddDays(-1)
        ElseIf parmMonth = "PREV" Then
            wkDate2 = CDate(strYear & "/" & strMonth & "/01")
            wkDate2 = DateAdd(DateInterval.Month, -1, wkDate2)
            strYear = wkDate2.Year
            strMonth = wkDate2.Month
            txtC7.Text = wkDate2
            txtC7sub.Text = wkDate2.AddMonths(1).AddDays(-1)
        End If
    End Sub

    '-- 検索処理
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToday.Click
        '-- 項目チェック
        If txtC7.Text = "" Or txtC7sub.Text = "" Then
            MessageBox.Show("日付は必ず全て入力してください", "入力不足")
            Exit Sub
        End If

        ' An empty strTb is handled the same way as the detail tab.
        If strTb = "" Or strTb = "tbDetail" Then
            Call QueryMainDtl()
            Dim pSum As Integer = QuerySum()
            txtDtlSum.Text = Format(pSum, "c")
        ElseIf strTb = "tbList" Then
            Call QueryMain()
            Dim pSum As Integer = QuerySum()

        End If
    End Sub
    Private Sub OdcMain_InfoMessage(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbInfoMessageEventArgs)

    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-- 初期化
        Call InitLoad()
        '-- データを取得 
        Call QueryMainDtl()
        ' The total is shown as currency using the current culture.
        Dim pSum As Integer = QuerySum()
        txtDtlSum.Text = Format(pSum, "c")
        Call QueryMainDv3()
        Call QueryMainDv4()

        '-- ウインドウタイトルを設定
        Me.Text = ""

        ' The lists must already be bound by the two calls above; an empty value then leaves each
        ' list with no selection.
        cmbC12.SelectedValue = ""
        txtC9.SelectedValue = ""

        cmbC12sub.SelectedValue = ""
        txtC9sub.SelectedValue = ""

        strTb = "tbDetail"

        ' One collection is given to both text boxes, so filling it once supplies suggestions to
        ' each of them.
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

        Dim ds As DataSet
        Dim cd As ComDataProc
        Dim i As Integer
        Try
            ds = New DataSet
            cd = New ComDataProc
            ds = cd.GetKeyWorld()

            ' i starts at zero by default, and a Nothing result skips the loop; if an exception
            ' occurs, the rows added up to that point are kept.
            While Not ds Is Nothing AndAlso i < ds.Tables(0).Rows.Count
                autoCompList.Add(ds.Tables(0).Rows(i).Item(0).ToString())
                i = i + 1
            End While
        Catch ex As Exception

        End Try
    End Sub


    Private Sub QueryMainDv3()
        Dim arr As ArrayList
        arr = New ArrayList()

        cn = New OleDb.OleDbConnection(CONNSTRING)
        cn.Open()
        ' Only rows whose c20 is '40' are read, ordered by c5, and the second column is passed to
        ' ArrayListC before the first.
        Dim sql As String = "SELECT c1,c2,c3,c4,c5 FROM M3 where c20='40'"
        sql += " Order by c5"
        Dim cmd As New System.Data.OleDb.OleDbCommand(sql, cn)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()

        While dr.Read
            arr.Add(New ArrayListC(dr(1), dr(0)))
        End While

        ' The list displays each item's LongName property and returns its ShortName as
        ' SelectedValue.
        cmbC12.DataSource = arr
        cmbC12.DisplayMember = "LongName"
        cmbC12.ValueMember = "ShortName"

        cn.Close()
    End Sub

    Private Sub QueryMainDv4()
        Dim arr As ArrayList
        arr = New ArrayList()

        ' The shared cn field is given a new connection on each call and closed once the list has
        ' been bound.
        cn = New OleDb.OleDbConnection(CONNSTRING)
        cn.Open()
        Dim sql As String = "SELECT id,name FROM M4 where kubun='V'"
        sql += " Order by disporder"
        Dim cmd As New System.Data.OleDb.OleDbCommand(sql, cn)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()

        While dr.Read
            ' The name is passed before the id, as in QueryMainDv3, and the list is bound the same
            ' way.
            arr.Add(New ArrayListC(dr(1), dr(0)))
        End While

        txtC9.DataSource = arr
        txtC9.DisplayMember = "LongName"
        txtC9.ValueMember = "ShortName"

        cn.Close()
    End Sub

End Class
