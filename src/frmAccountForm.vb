' Shows account deposit, withdrawal and balance totals from an OleDb database, and prints or
' exports them. On load, SelectAccount2 fills DataGridView2 with all-time totals for each account
' whose M3.c20 is '40', plus a summed total row. btnQueryPlan_Click and the double-click handler
' fill DataGridView1 with the same figures for the year in txtPlanYear. They also fill
' DataGridView3 with twelve monthly rows for one account, at two queries per month. Every query
' method opens a new connection into the shared cn field and closes it on success or error. strTb
' records which summary grid was loaded last, so PrintReport can pick the matching template, and
' strKubun chooses between preview and direct printing.
Imports System.Data.OleDb


Public Class frmAccountForm
    ''' <summary>
    ''' Set to "1" by SelectAccount and "0" by SelectAccount2 after a successful load; PrintReport
    ''' fills no template for any other value.
    ''' </summary>
    Dim strTb As String
    ''' <summary>
    ''' First day of the month chosen by SetDate, as yyyy/mm/01 text.
    ''' </summary>
    Dim strToday As String
    Dim strYear As String
    Dim strMonth As String
    ''' <summary>
    ''' Year text that DataGridView3 was last built for; Button3_Click edits under this year, not
    ''' under whatever txtPlanYear shows now.
    ''' </summary>
    Dim strPlanYear As String

    ''' <summary>
    ''' Each query method assigns a new connection here and closes it at its end or in its Catch.
    ''' </summary>
    Dim cn As OleDbConnection
    ''' <summary>
    ''' Adapter from the latest SelectAccount or SelectAccount2 call.
    ''' </summary>
    Dim da As OleDbDataAdapter     '接続文字列を設定するための変数を用意する

    ''' <summary>
    ''' Chooses SetDate's month: "1" or empty for the current month, "2" for the previous one. A
    ''' Nothing string compares equal to "" in VB, so an unset field selects the current month.
    ''' </summary>
    Dim strThisMonth As String
    Dim strPrevMonth As String
    Dim strNextMonth As String
    Dim bDetail As Boolean
    ''' <summary>
    ''' Copied from strCon when the form is constructed, so a later reassignment of strCon does not
    ''' reach this form.
    ''' </summary>
    Dim CONNSTRING As String = strCon
    ''' <summary>
    ''' Page counter for PrintReport: btnPrint_Click resets it to 0, the first PrintPage event
    ''' raises it to 1 and fills the template, and that event leaves it at -1.
    ''' </summary>
    Dim iPageNumber As Integer
    ''' <summary>
    ''' Print mode from SetKubun; "V" previews, and any other value prints straight away.
    ''' </summary>
    Dim strKubun As String

    ''' <summary>
    ''' Runs from frmMain_Load; SetYear puts the current year in txtPlanYear, which SelectAccount
    ''' and the monthly queries read later.
    ''' </summary>
    Private Sub InitLoad()
        SetDate()
        SetYear()
    End Sub

    ''' <summary>
    ''' Paints one tab header: fills its bounds with the page's back color, then draws the page text
    ''' vertically in the page's fore color and font. DrawItem is raised only for a TabControl set
    ''' to an owner-draw DrawMode.
    ''' </summary>
    Private Sub TabControl1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        Dim tr As System.Windows.Forms.TabControl 
        Dim tp As System.Windows.Forms.TabPage  
        Dim bs As System.Drawing.Brush  
        Dim br As System.Drawing.Brush  
        Dim st As System.Drawing.StringFormat  

        'sender を TabControl にキャスト  
        tr = CType(sender, System.Windows.Forms.TabControl)
        tp = tr.TabPages.Item(e.Index)
        Dim TabTitle As String = tp.Text

        st = New System.Drawing.StringFormat
        st.FormatFlags = System.Drawing.StringFormatFlags.DirectionVertical
        bs = New System.Drawing.SolidBrush(tp.BackColor)
        e.Graphics.FillRectangle(bs, e.Bounds)
        br = New System.Drawing.SolidBrush(tp.ForeColor)
        e.Graphics.DrawString(TabTitle, tp.Font, br, e.Bounds, st)
        br.Dispose()
        bs.Dispose()
    End Sub

    ''' <summary>
    ''' txtPlanYear is a NumericUpDown with a Maximum of 2050, so setting its Value to the current
    ''' year only works while the year is within that range.
    ''' </summary>
    Private Sub SetYear()
        ' Today.Year is an Integer kept as text in strYear, then converted back to a Decimal for
        ' Value.
        strYear = Today.Year
        strMonth = Today.Month
        txtPlanYear.Value = strYear
    End Sub

    ''' <summary>
    ''' Sets strToday to the first day of the current month (strThisMonth "1" or empty) or of the
    ''' previous month ("2"). Any other value leaves strToday unchanged. It also finds the month's
    ''' last day by stepping one day back from the first of the next month, but keeps that only in
    ''' locals.
    ''' </summary>
    Private Sub SetDate()
        Dim lastDay As Integer
        Dim lastStr As String
        Dim lastMonth As Integer
        Dim lastYear As Integer
        Dim monthStr As String

        If strThisMonth = "1" Or strThisMonth = "" Then
            monthStr = Today.Month
            ' Pads a one-digit month: 3 becomes "03", while 11 stays "11".
            monthStr = IIf(Len(monthStr) < 2, "0" & monthStr, monthStr)



            strToday = Today.Year & "/" & monthStr & "/01"

            ' Month 12 rolls over to month 1 of the next year, so one day before that first is day
            ' 31 of month 12.
            lastMonth = Today.Month + 1
            lastYear = Today.Year
            If lastMonth > 12 Then
                lastMonth = 1
                lastYear = lastYear + 1
            End If
            lastStr = lastYear & "/" & lastMonth & "/01"
            ' DateAdd returns a Date; storing it in a String formats it with the current culture,
            ' and CDate below parses it back the same way.
            lastStr = DateAdd(DateInterval.Day, -1, CDate(lastStr))
            lastMonth = CDate(lastStr).Month
            lastDay = CDate(lastStr).Day

            monthStr = IIf(Len(lastMonth.ToString) < 2, "0" & lastMonth.ToString, lastMonth)
        ElseIf strThisMonth = "2" Then
            ' Month 1 steps back to month 12 of the previous year.
            lastMonth = Today.Month - 1
            lastYear = Today.Year
            If lastMonth = 0 Then
                lastMonth = 12
                lastYear = lastYear - 1
            End If
            monthStr = IIf(Len(lastMonth.ToString) < 2, "0" & lastMonth, lastMonth)

            strToday = lastYear & "/" & monthStr & "/01"

            ' The day before the first of the current month is the previous month's last day, e.g.
            ' 28 or 29 when the current month is 3.
            lastStr = Today.Year & "/" & Today.Month & "/01"
            lastStr = DateAdd(DateInterval.Day, -1, CDate(lastStr))
            lastMonth = CDate(lastStr).Month
            lastDay = CDate(lastStr).Day

            monthStr = IIf(Len(lastMonth.ToString) < 2, "0" & lastMonth.ToString, lastMonth)

            ' lastStr ends as the previous month's last date in yyyy/mm/dd form.
            lastStr = lastYear & "/" & monthStr & "/" & lastDay
        End If
    End Sub

    ''' <summary>
    ''' Fills the all-time grid on the first tab; the tab title embeds today's date in the current
    ''' culture's format.
    ''' </summary>
    Private Sub frmMain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '初期画面を読み込む
        InitLoad()
        TabControl1.TabPages(0).Text = "口座残高(" & Today & ")"
        SelectAccount2()
        Me.Text = ""
    End Sub

    ''' <summary>
    ''' Focus() asks the first page to take focus and reports whether it could; a page that is not
    ''' shown cannot. So the all-time grid reloads when the first tab is showing, and the yearly
    ''' query reruns otherwise. Each click runs the queries again.
    ''' </summary>
    Private Sub TabControl1_Click(sender As System.Object, e As System.EventArgs) Handles TabControl1.Click
        If TabControl1.TabPages(0).Focus() = True Then
            SelectAccount2()
        Else
            btnQueryPlan_Click(sender, e)
        End If

    End Sub
    ''' <summary>
    ''' Builds yearly totals per account for the accounts where M3.c20 = '40'. ttl1 sums M21 and
    ''' ttl2 sums M2, and both match the year against the first four characters of c7. A null ttl1
    ''' or ttl2 is taken as 0.
    ''' </summary>
    Private Sub SelectAccount()
        Dim data As New DataSet
        data.Clear()
        DataGridView1.DataSource = data
        DataGridView1.ReadOnly = True
        ' Values for the total row: the label, then deposit, withdrawal and balance sums in
        ' positions 1 to 3, which land in grid columns 2 to 4.
        Dim arTotalGgrid = New ArrayList

        Dim arrSql(5) As String
        arTotalGgrid.Add("合計")
        arTotalGgrid.Add(0)
        arTotalGgrid.Add(0)
        arTotalGgrid.Add(0)

        data = New DataSet("M2")
        Try
            '接続文字列を設定する       

            Dim cmd As String = "SELECT M3.c1,M3.c2"
            cmd += ",(select sum(m21.c6) from M21 where M21.c12 =m3.c1 "
            cmd += " AND MID(M21.c7,1,4) = ?) as ttl1 "
            cmd += ",(select sum(m2.c6)  from M2 where M2.c12 =m3.c1 "
            cmd += " AND MID(M2.c7,1,4) = ?) as ttl2 "
            ' Fifth column: the year's balance, deposits minus withdrawals.
            cmd += ",iif(ISNULL(ttl1),0,ttl1)-iif(ISNULL(ttl2),0,ttl2)  "
            cmd += " FROM M3 WHERE m3.c20 ='40'"
            cmd += " GROUP BY M3.C1,M3.C2,M3.C5 ORDER BY M3.C5 "

            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            da = New OleDbDataAdapter(cmd, cn)
            ' OleDb binds ? markers by position, not by name, so the same year text is added
            ' twice, once for each subquery, in order.
            da.SelectCommand.Parameters.AddWithValue("?", CStr(txtPlanYear.Value))
            da.SelectCommand.Parameters.AddWithValue("?", CStr(txtPlanYear.Value))
            da.Fill(data, "M2")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            Exit Sub
        End Try

        ' Appends a row whose first column is 1; it becomes the grid's last row and receives the
        ' totals written below.
        data.Tables("M2").Rows.Add(1)
        DataGridView1.DataSource = data.Tables("M2")

        DataGridView1.Columns(0).Visible = False
        DataGridView1.Columns(1).HeaderText = "口座名称"
        DataGridView1.Columns(2).HeaderText = "入金"
        ' Null sums show this text instead of a blank; the "c" format shows numbers as currency in
        ' the current culture.
        DataGridView1.Columns(2).DefaultCellStyle.NullValue = "\0"
        DataGridView1.Columns(2).DefaultCellStyle.Format = "c"
        DataGridView1.Columns(3).HeaderText = "出金"
        DataGridView1.Columns(3).DefaultCellStyle.NullValue = "\0"
        DataGridView1.Columns(3).DefaultCellStyle.Format = "c"
        DataGridView1.Columns(4).HeaderText = "残高"
        DataGridView1.Columns(4).DefaultCellStyle.NullValue = "\0"
        DataGridView1.Columns(4).DefaultCellStyle.Format = "c"

        DataGridView1.RowHeadersWidth = 4
        DataGridView1.ColumnHeadersHeight = 30

        '読み取り専用
        DataGridView1.ReadOnly = True

        Dim i As Integer
        ' Sorting is off, so grid row i stays DataTable row i and the total row stays last.
        For i = 0 To 4
            DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        Dim iRow As Integer
        ' Stops before the last row, so the appended total row is not summed into itself.
        ' Subtracting 0 makes each Object sum numeric before the addition, and null cells count as
        ' 0.
        While iRow < DataGridView1.Rows.Count - 1
            arTotalGgrid(1) = arTotalGgrid(1) - 0 + (IIf(DataGridView1.Rows(iRow).Cells(2).Value Is DBNull.Value, 0, DataGridView1.Rows(iRow).Cells(2).Value))
            arTotalGgrid(2) = arTotalGgrid(2) - 0 + (IIf(DataGridView1.Rows(iRow).Cells(3).Value Is DBNull.Value, 0, DataGridView1.Rows(iRow).Cells(3).Value))
            arTotalGgrid(3) = arTotalGgrid(3) - 0 + (IIf(DataGridView1.Rows(iRow).Cells(4).Value Is DBNull.Value, 0, DataGridView1.Rows(iRow).Cells(4).Value))
            iRow += 1
        End While
        Dim iRowPlan = DataGridView1.Rows.GetLastRow(DataGridViewElementStates.Visible)
        Dim j = 0
        DataGridView1.Rows(iRowPlan).Cells(1).Value = "合計"
        ' Position 0 is label text and fails IsNumeric, so it is skipped. Position j goes to cell
        ' j + 1, e.g. the withdrawal sum at position 2 goes to column 3.
        While j < arTotalGgrid.Count
            If IsNumeric(arTotalGgrid(j)) Then
                DataGridView1.Rows(iRowPlan).Cells(j + 1).Value = arTotalGgrid(j)
            End If
            j += 1
        End While
        DataGridView1.Rows(iRowPlan).DefaultCellStyle.BackColor = Color.BurlyWood
        cn.Close()
        ' Marks the yearly grid as the one PrintReport prints; the Catch exits before this line,
        ' leaving the previous mark.
        strTb = "1"
    End Sub
    ''' <summary>
    ''' Reloads the yearly grid, then shows the first row's account in lblAccount and its months in
    ''' DataGridView3. When no account matches M3.c20 = '40', row 0 is the appended total row, whose
    ''' id is 1, so account 1's months load under the total label.
    ''' </summary>
    Private Sub btnQueryPlan_Click(sender As System.Object, e As System.EventArgs) Handles btnQueryPlan.Click
        SelectAccount()
        If DataGridView1.RowCount > 0 Then
            lblAccount.Text = DataGridView1.Rows(0).Cells(1).Value
            Dim dt As DataTable = CType(DataGridView1.DataSource, DataTable)
            ' Column 0 is the hidden M3.c1 account id.
            Dim pId As Integer = dt.Rows(0).Item(0)
            If pId > 0 Then
                SelectAccountDtl(pId)
            End If
        Else
            DataGridView3.Rows.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Builds twelve month rows and a total row for one account and the year in txtPlanYear, at two
    ''' queries per month, 24 in all. Each row holds the month label, income from M21, payment from
    ''' M2 and their difference. An empty year box leaves DataGridView3 unchanged.
    ''' </summary>
    Private Sub SelectAccountDtl(ByVal parnId As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim arr(32) As String

        Dim yojitsu As SortedList
        Dim yojitsu_keep As SortedList
        Dim arTotal As ArrayList

        Dim yojitsurow As SortedList = New SortedList

        If txtPlanYear.Text = "" Then Exit Sub

        yojitsu_keep = New SortedList
        yojitsu = New SortedList
        k = 1
        arTotal = New ArrayList

        i = 1
        j = 1
        For i = 1 To 12
            Dim arr_month As ArrayList
            Dim butsu_1 As ArrayList
            arr_month = New ArrayList

            butsu_1 = New ArrayList
            butsu_1.Add(i & "月")
            butsu_1.Add(0)
            butsu_1.Add(0)
            butsu_1.Add(0)

            ' The month is padded to two digits so the parameter reads year/mm; for example, month
            ' 4 is passed as "04".
            butsu_1(1) = GetDateIncome(CStr(i).PadLeft(2, "0"c), parnId)
            butsu_1(2) = GetDatePayment(CStr(i).PadLeft(2, "0"c), parnId)
            ' Monthly balance, e.g. income 5000 and payment 3000 give 2000; arTotal adds each
            ' column over all twelve months.
            butsu_1(3) = butsu_1(1) - butsu_1(2)

            If i = 1 Then
                arTotal.Add("合計")
                arTotal.Add(0)
                arTotal.Add(0)
                arTotal.Add(0)
            End If
            arTotal(1) += butsu_1(1)
            arTotal(2) += butsu_1(2)
            arTotal(3) += butsu_1(3)

            ' Keyed by month number, so the SortedList returns the months in order 1 to 12 below.
            yojitsurow.Add(i, butsu_1)
        Next

        DataGridView3.ColumnCount = 4
        DataGridView3.Rows.Clear()

        Dim rowListPlan As DataGridViewRowCollection
        rowListPlan = DataGridView3.Rows

        Dim m As Integer = 0
        Dim n As Integer = 1
        Dim lsthmday As ArrayList
        ' Numbers become currency text here, so the grid holds strings rather than numbers; only
        ' positions 0 to 3 of arr are filled for each row.
        For Each k In yojitsurow.Keys
            lsthmday = New ArrayList
            lsthmday = CType(yojitsurow(k), ArrayList)
            m = 0
            Do While m < lsthmday.Count
                If IsNumeric(lsthmday(m)) Then
                    arr(m) = Format(lsthmday(m), "c")
                Else
                    arr(m) = lsthmday(m)
                End If
                m += 1
            Loop

            rowListPlan.Add(CType(arr, Object()))
        Next

        m = 0
        Do While m < arTotal.Count

            If IsNumeric(arTotal(m)) Then
                arr(m) = Format(arTotal(m), "c")
            Else
                arr(m) = arTotal(m)
            End If
            m += 1
        Loop

        ' The total row goes last; PlanAndAct colors the last visible row, and Button3_Click
        ' refuses to edit it.
        rowListPlan.Add(CType(arr, Object()))
        rowListPlan = Nothing
        ' PlanAndAct indexes the last row, so it must run after the rows are added.
        PlanAndAct()
        strPlanYear = txtPlanYear.Text

    End Sub

    ''' <summary>
    ''' Returns the sum of M2.c6 for account parmId in one month of the year in txtPlanYear,
    ''' matching the first seven characters of c7 against year/month text. A month with no rows
    ''' gives a null sum, returned as 0. A failing query shows its message and also returns 0, so
    ''' callers see an error as an empty month.
    ''' </summary>
    Public Function GetDatePayment(ByVal parmMonth As String, ByVal parmId As Integer) As Integer
        Dim cmdselect As OleDbCommand
        Dim temp As OleDbDataReader
        Dim lngTemp As Integer
        Dim pc As Integer = 0
        Dim sortList As New SortedList

        Try
            'データベースに接続する

            Dim selectSql As String = " SELECT SUM(c6) FROM M2 "
            ' The account id is built into the SQL text, while the year/month text is the single
            ' positional parameter.
            selectSql += " WHERE C12 =" & parmId
            selectSql += " AND Mid(c7,1,7) = ?"

            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            cmdselect = New OleDbCommand(selectSql, cn)
            cmdselect.Parameters.AddWithValue("?", txtPlanYear.Text & "/" & parmMonth)
            temp = cmdselect.ExecuteReader()

            Dim cnt As Integer = 1
            ' A SUM without GROUP BY yields one row, so this loop reads a single value.
            Do While temp.Read()
                Dim arTotal = New ArrayList
                ' The sum is converted to Integer on assignment.
                pc = IIf(temp(0) Is DBNull.Value, 0, temp(0))
            Loop
            cn.Close()
            lngTemp = pc
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            lngTemp = 0     '初期化する
        End Try
        Return lngTemp

    End Function

    ''' <summary>
    ''' Same lookup as GetDatePayment, but it sums M21.c6, the table that SelectAccount counts as
    ''' deposits.
    ''' </summary>
    Public Function GetDateIncome(ByVal parmMonth As String, ByVal parmId As Integer) As Integer
        Dim cmdselect As OleDbCommand
        Dim temp As OleDbDataReader
        Dim lngTemp As Integer
        Dim pc As Integer = 0
        Dim sortList As New SortedList

        Try
            'データベースに接続する

            Dim selectSql As String = " SELECT SUM(c6) FROM M21 "
            selectSql += " WHERE c12 =  " & parmId
            selectSql += " and Mid(c7,1,7) = ?"
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            cmdselect = New OleDbCommand(selectSql, cn)
            cmdselect.Parameters.AddWithValue("?", txtPlanYear.Text & "/" & parmMonth)
            temp = cmdselect.ExecuteReader()

            Dim cnt As Integer = 1
            Do While temp.Read()
                pc = IIf(temp(0) Is DBNull.Value, 0, temp(0))
            Loop
            cn.Close()
            lngTemp = pc
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            lngTemp = 0     '初期化する
        End Try
        Return lngTemp
    End Function

    ''' <summary>
    ''' checkExists is a local left at False, so a new input form is created on every call. The form
    ''' must stop being top-level before Controls.Add accepts it as a child. It is placed with its
    ''' right edge 100 pixels and its bottom 80 pixels inside this form's outer size.
    ''' </summary>
    Private Sub btnInput_Click(sender As System.Object, e As System.EventArgs)
        '入力画面作成
        Dim checkExists As Boolean
        If Not (checkExists) Then

            Dim Form As New frmMainInput()

            Form.TopLevel = False
            Me.Controls.Add(Form)
            Form.Location = New Point(Me.Width - Form.Width - 100, Me.Height - Form.Height - 80)

            Form.ControlBox = False
            Form.Text = ""
            Form.Show()
            Form.BringToFront()

        End If
    End Sub

    Private Sub Panel1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs)

    End Sub

    ''' <summary>
    ''' Recomputes strToday from strThisMonth, which this handler does not change.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As System.Object, e As System.EventArgs)
        SetDate()
    End Sub


    ''' <summary>
    ''' Same as RadioButton1_CheckedChanged: recomputes strToday from the current strThisMonth.
    ''' </summary>
    Private Sub rbnPreMonth_CheckedChanged(sender As System.Object, e As System.EventArgs)
        SetDate()
    End Sub

    ''' <summary>
    ''' Returns yyyy/mm/dd with two-digit month and day, in the year prmDay holds. Text that
    ''' cannot be parsed shows a message and returns "".
    ''' </summary>
    Public Function convDate(ByVal prmDay As String) As String
        Dim chkDate As String
        Dim tempMonth As String
        Dim tempDay As String
        Dim assignYear As String
        Try
            'prmを分解する
            'yyyy/mm/dd 形式に変換
            assignYear = CDate(prmDay).Year
            ' CDate parses with the current culture, so which input orders are accepted depends on
            ' it.
            tempMonth = CDate(prmDay).Month
            tempDay = CDate(prmDay).Day

            ' Pads month and day to two digits: 7 becomes "07".
            tempMonth = IIf(Len(tempMonth) < 2, "0" & tempMonth, tempMonth)
            tempDay = IIf(Len(tempDay) < 2, "0" & tempDay, tempDay)

            'チェクをする

            Dim tempchkDate(4) As String
            tempchkDate(0) = assignYear
            tempchkDate(1) = "/"
            tempchkDate(2) = tempMonth
            tempchkDate(3) = "/"
            tempchkDate(4) = tempDay

            chkDate = String.Concat(tempchkDate)

            convDate = chkDate
        Catch ex As Exception
            ' The error message shows the first of the current month as an example in the expected
            ' format.
            tempMonth = Today.Month

            tempMonth = IIf(Len(tempMonth) < 2, "0" & tempMonth, tempMonth)
            Dim tempday2 As String = Today.Year & "/" & tempMonth & "/01"

            MessageBox.Show("日付の入力は必ず(YYYY/MM/DD)形式で入力してください。例：" & tempday2, "入力エラー")
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Styles DataGridView3 after SelectAccountDtl fills it: total row in BurlyWood, month column
    ''' in BlanchedAlmond, amount columns in OldLace with fixed widths. It needs at least one row,
    ''' since GetLastRow returns -1 on an empty grid and Rows(-1) throws.
    ''' </summary>
    Private Sub PlanAndAct()
        DataGridView3.ReadOnly = True


        DataGridView3.ColumnHeadersHeight = 30
        DataGridView3.Rows(DataGridView3.Rows.GetLastRow(DataGridViewElementStates.Visible)).DefaultCellStyle.BackColor = Color.BurlyWood

        Dim colIddx As Integer = 0

        DataGridView3.Columns(colIddx).DefaultCellStyle.BackColor = Color.BlanchedAlmond
        colIddx += 1
        DataGridView3.Columns(colIddx).DefaultCellStyle.BackColor = Color.OldLace
        DataGridView3.Columns(colIddx).DefaultCellStyle.Format = "c"
        colIddx += 1
        DataGridView3.Columns(colIddx).DefaultCellStyle.BackColor = Color.OldLace
        DataGridView3.Columns(1).DefaultCellStyle.Format = "c"
        colIddx += 1
        DataGridView3.Columns(colIddx).DefaultCellStyle.BackColor = Color.OldLace
        DataGridView3.Columns(colIddx).DefaultCellStyle.Format = "c"

        colIddx = 0
        DataGridView3.Columns(colIddx).HeaderText = "月次"
        colIddx += 1
        DataGridView3.Columns(colIddx).HeaderText = "収入実績"
        colIddx += 1
        DataGridView3.Columns(colIddx).HeaderText = "支出実績"
        colIddx += 1
        DataGridView3.Columns(colIddx).HeaderText = "残高実績"

        colIddx = 0
        DataGridView3.Columns(colIddx).Width = 100
        colIddx += 1
        DataGridView3.Columns(colIddx).Width = 108
        colIddx += 1
        DataGridView3.Columns(colIddx).Width = 108
        colIddx += 1
        DataGridView3.Columns(colIddx).Width = 108

        '読み取り専用
        DataGridView3.ReadOnly = True

        ' colIddx is 3 here, so all four columns lose sorting and the total row stays last.
        For i = 0 To colIddx
            DataGridView3.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        DataGridView3.RowHeadersWidth = 4
    End Sub

    ''' <summary>
    ''' Opens the plan input dialog in add mode for the year now in txtPlanYear, starting at month
    ''' 1.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs)
        Dim frmPI As New frmPlanInput
        frmPI.SetMode("Add")
        frmPI.SetParm(txtPlanYear.Text, 1)

        frmPI.ShowDialog()
    End Sub

    ''' <summary>
    ''' Edits the month of the selected row under strPlanYear; the label "10月" trims to "10" and
    ''' converts to 10. The total row is the last visible row and is skipped.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs)
        Dim frmPI As New frmPlanInput
        If DataGridView3.CurrentRow Is Nothing Then Exit Sub
        Dim iRow As Int32 = DataGridView3.CurrentRow.Index
        If iRow = DataGridView3.Rows.GetLastRow(DataGridViewElementStates.Visible) Then Exit Sub
        frmPI.SetMode("Edit")
        frmPI.SetParm(strPlanYear, CInt(CStr(DataGridView3.Rows(iRow).Cells(0).Value).Trim("月"c)))

        frmPI.ShowDialog()
    End Sub

    ''' <summary>
    ''' Writes DataGridView3 as Shift_JIS text (code page 932). The header line ends with CRLF.
    ''' Every later row is preceded by a CRLF, so the file has no trailing newline, and each line
    ''' ends with a comma. Values are quoted, as the amounts are currency text with commas.
    ''' </summary>
    Public Sub btnCsv_Click(sender As System.Object, e As System.EventArgs) Handles btnCsv.Click
        Dim strhn As String
        Dim iRow As Int32

        Dim SaveFileDialog1 As New SaveFileDialog()
        SaveFileDialog1.FileName = "予実.csv"
        'はじめのファイル名を指定する
        'はじめに「ファイル名」で表示される文字列を指定する

        SaveFileDialog1.InitialDirectory = "C:\"
        'はじめに表示されるフォルダを指定する
        '[ファイルの種類]に表示される選択肢を指定する
        SaveFileDialog1.Filter = _
            "HTMLファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
        SaveFileDialog1.FilterIndex = 2
        '[ファイルの種類]ではじめに選択されるものを指定する
        '2番目の「すべてのファイル」が選択されているようにする
        SaveFileDialog1.Title = "保存先のファイルを選択してください"
        'タイトルを設定する
        SaveFileDialog1.RestoreDirectory = True
        'ダイアログボックスを閉じる前に現在のディレクトリを復元するようにする
        SaveFileDialog1.OverwritePrompt = True
        '既に存在するファイル名を指定したとき警告する
        'デフォルトでTrueなので指定する必要はない
        SaveFileDialog1.CheckPathExists = True
        'ユーザーが既定のファイルをクリックしたとき警告する
        'デフォルトでTrueなので指定する必要はない

        'ダイアログを表示する
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            ' False makes the writer replace an existing file rather than append to it.
            Dim sr As New System.IO.StreamWriter(SaveFileDialog1.FileName, False, System.Text.Encoding.GetEncoding(932))
            ' iRow starts at 0 because an Integer local starts at 0.
            While iRow <= DataGridView3.Rows.Count - 1
                strhn = ""
                Dim iCol As Int32
                If iRow = 0 Then

                    For iCol = 0 To DataGridView3.ColumnCount - 1
                        If DataGridView3.Columns(iCol).Visible = True Then
                            strhn = strhn + DataGridView3.Columns(iCol).HeaderText + ","
                        End If
                    Next
                End If
                ' For rows after the first, strhn is empty here, so this writes only the line
                ' break that ends the previous row.
                sr.Write(strhn + vbCrLf)
                strhn = ""

                For iCol = 0 To DataGridView3.ColumnCount - 1
                    If DataGridView3.Columns(iCol).Visible = True Then

                        ' A Nothing cell value joins as empty text, giving "" for that field.
                        strhn = strhn & """" & DataGridView3.Rows(iRow).Cells(iCol).Value & ""","
                    End If
                Next

                sr.Write(strhn)

                iRow = iRow + 1
            End While
            sr.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs on a double click. The grid row index is used directly as the DataTable row index,
    ''' which holds only because every column is NotSortable. The last row is the total row, which
    ''' stands for no account.
    ''' </summary>
    Private Sub DataGridView1_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDoubleClick
        Dim resultList As New ArrayList
        If DataGridView1.CurrentCell IsNot Nothing AndAlso DataGridView1.CurrentRow.Index < DataGridView1.Rows.Count - 1 Then
            Dim dt As DataTable = CType(DataGridView1.DataSource, DataTable)
            lblAccount.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value
            ' Item(0) is the hidden account id, which is passed on to load that account's months
            ' for the year in txtPlanYear.
            SelectAccountDtl(dt.Rows(DataGridView1.CurrentRow.Index).Item(0))
        End If
    End Sub

    ''' <summary>
    ''' Sets the print mode that btnPrint_Click reads; "V" makes it show a preview.
    ''' </summary>
    Public Sub SetKubun(ByVal pValue As String)
        strKubun = pValue
    End Sub

    ''' <summary>
    ''' Resets iPageNumber so the next PrintPage event counts as page 1 and refills the template.
    ''' The preview dialog also raises PrintPage through PrintDocument1.
    ''' </summary>
    Public Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click

        iPageNumber = 0
        If strKubun = "V" Then
            '印刷プレビュー画面に表示
            PrintPreviewDialog1.Document = Me.PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        Else
            PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController ' a preview leaves its own on the document
            PrintDocument1.Print()
        End If

    End Sub

    ''' <summary>
    ''' Prints one page through PrintControl1. For strTb "1" it uses Account.rpr, with the yearly
    ''' grid on the left and the selected account's months on the right; for "0" it uses
    ''' AccountT.rpr with the all-time grid. Table1 is filled only when the counter reaches 1, and
    ''' the counter then ends at -1. A second PrintPage event, such as printing from the preview
    ''' window, gets 0, skips the refill and prints the template as already filled.
    ''' </summary>
    Public Sub PrintReport(ByVal sender As Object, _
         ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
         Handles PrintDocument1.PrintPage
        Dim myGraphics As Graphics

        Try

            If strTb = "1" Then

                iPageNumber = iPageNumber + 1

                Dim i As Integer
                Dim j As Integer
                Dim k As Integer
                Dim m As Integer
                If iPageNumber = 1 Then

                    PrintControl1.OpenFile("Report\Account.rpr")

                    ' Takes the first ten characters of today's date text and the time-of-day text
                    ' from index 10 on. In a culture with a ten-character date part, this gives
                    ' the date, a space and the current time.
                    PrintControl1.SetText("PrintDay", Today.ToString.Substring(0, 10) & TimeOfDay.ToString.Substring(10))
                    PrintControl1.SetText("AccountName", lblAccount.Text)
                    PrintControl1.SetText("Year", txtPlanYear.Value & "年")

                    Dim str As String
                    While j <= DataGridView1.Rows.Count - 1
                        '固定部のプリント
                        str = ""
                        ' Headers go to table row 1, and grid row j goes to table row j + 2.
                        ' Visible columns 1 to 4 map to table columns 0 to 3, so the deposit
                        ' header in column 2 lands in row 1, column 1.
                        If j = 0 Then
                            For i = 0 To DataGridView1.ColumnCount - 1
                                If DataGridView1.Columns(i).Visible = True Then

                                    str = DataGridView1.Columns(i).HeaderText
                                    PrintControl1.SetTableCellText("Table1", j + 1, i - 1, str)
                                End If
                            Next

                        End If
                        str = ""
                        For i = 0 To DataGridView1.ColumnCount - 1
                            If DataGridView1.Columns(i).Visible = True Then

                                ' Null cells print as 0, and columns after the name (i > 1) are
                                ' formatted as currency through CLng, which rounds any fraction.
                                str = IIf(DataGridView1.Rows(j).Cells(i).Value Is DBNull.Value, 0, DataGridView1.Rows(j).Cells(i).Value)

                                If i > 1 Then
                                    str = Format(CLng(str), "C")
                                End If
                                'データの部をプリント
                                PrintControl1.SetTableCellText("Table1", j + 2, i - 1, str)
                            End If
                        Next
                        j += 1
                    End While

                    ' The monthly grid fills table columns 4 to 7 (m + 4) on the same rows; its
                    ' values are already currency text, so they print as they stand.
                    While k <= DataGridView3.Rows.Count - 1
                        If k = 0 Then
                            For m = 0 To DataGridView3.ColumnCount - 1
                                If DataGridView3.Columns(m).Visible = True Then

                                    str = DataGridView3.Columns(m).HeaderText
                                    PrintControl1.SetTableCellText("Table1", k + 1, m + 4, str)
                                End If
                            Next
                        End If

                        str = ""
                        For m = 0 To DataGridView3.ColumnCount - 1

                            If DataGridView3.Columns(m).Visible = True Then
                                str = IIf(DataGridView3.Rows(k).Cells(m).Value Is DBNull.Value, 0, DataGridView3.Rows(k).Cells(m).Value)
                                'データの部をプリント
                                PrintControl1.SetTableCellText("Table1", k + 2, m + 4, str)
                            End If
                        Next
                        k += 1
                    End While

                    iPageNumber = iPageNumber - 1
                    ' HasMorePages False makes each print run a single page.
                    e.HasMorePages = False
                    iPageNumber = -1
                End If

                myGraphics = e.Graphics

                PrintControl1.PrintPage(myGraphics)

            ElseIf strTb = "0" Then

                iPageNumber = iPageNumber + 1

                Dim j As Integer
                If iPageNumber = 1 Then

                    PrintControl1.OpenFile("Report\AccountT.rpr")

                    PrintControl1.SetText("PrintDay", Today.ToString.Substring(0, 10) & TimeOfDay.ToString.Substring(10))
                    ' This layout prints the first tab's title, which holds today's date, where
                    ' Account.rpr prints an account name.
                    PrintControl1.SetText("AccountName", TabControl1.TabPages(0).Text)

                    Dim str As String
                    Dim iCol As Int32
                    While j <= DataGridView2.Rows.Count - 1
                        '固定部のプリント
                        str = ""
                        If j = 0 Then
                            For iCol = 0 To DataGridView2.ColumnCount - 1
                                If DataGridView2.Columns(iCol).Visible = True Then

                                    str = DataGridView2.Columns(iCol).HeaderText
                                    PrintControl1.SetTableCellText("Table1", j + 1, iCol - 1, str)
                                End If
                            Next

                        End If
                        str = ""
                        For iCol = 0 To DataGridView2.ColumnCount - 1
                            If DataGridView2.Columns(iCol).Visible = True Then

                                str = IIf(DataGridView2.Rows(j).Cells(iCol).Value Is DBNull.Value, 0, DataGridView2.Rows(j).Cells(iCol).Value)

                                If iCol > 1 Then
                                    str = Format(CLng(str), "C")
                                End If
                                'データの部をプリント
                                PrintControl1.SetTableCellText("Table1", j + 2, iCol - 1, str)
                            End If
                        Next
                        j += 1
                    End While

                    iPageNumber = iPageNumber - 1
                    e.HasMorePages = False
                    iPageNumber = -1
                End If

                myGraphics = e.Graphics

                PrintControl1.PrintPage(myGraphics)

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same as SelectAccount but without the year filter and its parameters: the subqueries sum
    ''' every M21 and M2 row of each account, and the result goes to DataGridView2.
    ''' </summary>
    Private Sub SelectAccount2()
        Dim data As New DataSet
        data.Clear()
        DataGridView2.DataSource = data
        DataGridView2.ReadOnly = True
        Dim arTotalGgrid = New ArrayList

        Dim arrSql(5) As String
        arTotalGgrid.Add("合計")
        arTotalGgrid.Add(0)
        arTotalGgrid.Add(0)
        arTotalGgrid.Add(0)

        data = New DataSet("M2")
        Try
            '接続文字列を設定する       

            Dim cmd As String = "SELECT M3.c1,M3.c2"
            cmd += ",(select sum(m21.c6) from M21 where M21.c12 =m3.c1) as ttl1 "
            cmd += ",(select sum(m2.c6)  from M2 where M2.c12 =m3.c1) as ttl2 "
            cmd += ",iif(ISNULL(ttl1),0,ttl1)-iif(ISNULL(ttl2),0,ttl2)"
            cmd += " FROM M3 WHERE m3.c20 ='40'"
            cmd += " GROUP BY M3.C1,M3.C2,M3.C5 ORDER BY M3.C5 "

            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            da = New OleDbDataAdapter(cmd, cn)
            da.Fill(data, "M2")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            Exit Sub
        End Try

        ' Appended total row, filled below exactly as in SelectAccount.
        data.Tables("M2").Rows.Add(1)
        DataGridView2.DataSource = data.Tables("M2")

        DataGridView2.Columns(0).Visible = False
        DataGridView2.Columns(1).HeaderText = "口座名称"
        DataGridView2.Columns(2).HeaderText = "入金"
        DataGridView2.Columns(2).DefaultCellStyle.NullValue = "\0"
        DataGridView2.Columns(2).DefaultCellStyle.Format = "c"
        DataGridView2.Columns(3).HeaderText = "出金"
        DataGridView2.Columns(3).DefaultCellStyle.NullValue = "\0"
        DataGridView2.Columns(3).DefaultCellStyle.Format = "c"
        DataGridView2.Columns(4).HeaderText = "残高"
        DataGridView2.Columns(4).DefaultCellStyle.NullValue = "\0"
        DataGridView2.Columns(4).DefaultCellStyle.Format = "c"

        DataGridView2.RowHeadersWidth = 4
        DataGridView2.ColumnHeadersHeight = 30

        '読み取り専用
        DataGridView2.ReadOnly = True

        Dim i As Integer
        For i = 0 To 4
            DataGridView2.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        Dim iRow As Integer
        While iRow < DataGridView2.Rows.Count - 1
            arTotalGgrid(1) = arTotalGgrid(1) - 0 + (IIf(DataGridView2.Rows(iRow).Cells(2).Value Is DBNull.Value, 0, DataGridView2.Rows(iRow).Cells(2).Value))
            arTotalGgrid(2) = arTotalGgrid(2) - 0 + (IIf(DataGridView2.Rows(iRow).Cells(3).Value Is DBNull.Value, 0, DataGridView2.Rows(iRow).Cells(3).Value))
            arTotalGgrid(3) = arTotalGgrid(3) - 0 + (IIf(DataGridView2.Rows(iRow).Cells(4).Value Is DBNull.Value, 0, DataGridView2.Rows(iRow).Cells(4).Value))
            iRow += 1
        End While
        Dim iRowPlan = DataGridView2.Rows.GetLastRow(DataGridViewElementStates.Visible)
        Dim j = 0
        DataGridView2.Rows(iRowPlan).Cells(1).Value = "合計"
        While j < arTotalGgrid.Count
            If IsNumeric(arTotalGgrid(j)) Then
                DataGridView2.Rows(iRowPlan).Cells(j + 1).Value = arTotalGgrid(j)
            End If
            j += 1
        End While
        DataGridView2.Rows(iRowPlan).DefaultCellStyle.BackColor = Color.BurlyWood
        cn.Close()
        ' Marks the all-time grid for PrintReport, which then uses AccountT.rpr.
        strTb = "0"
    End Sub
End Class
