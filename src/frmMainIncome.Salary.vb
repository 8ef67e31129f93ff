' Builds the yearly salary summary on this form. It fills a three-row balance grid (DataGridView5)
' with one column per selected month plus a total, and a pay/deduction grid (DataGridView4) whose
' per-month sums are read over OLE DB. The half-year check boxes chkFistHalf2 and chkLaterHalf2
' decide which month columns the SQL returns, which headers get labels and which date range is
' queried, so both grids end up with the same column layout. QueryMainBlance must run before
' QueryMainPay, because QueryMainPay adds its month totals into row 1 of DataGridView5 by column
' index. Button4 then reads the three balance rows by header text and passes them to
' frmGraphicAnly.
Imports System.Data.OleDb
Imports System.Text

Partial Public Class frmMainIncome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the balance grid's month columns to the chart form. Row 0 values go to the per-month
    ''' properties, and rows 1 and 2 are appended to two lists in column order. With only the later
    ''' half shown, each list holds six entries, July to December.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim iRowIdx As Integer = DataGridView5.Rows.GetLastRow(DataGridViewElementStates.Visible)
        ' GetLastRow returns -1 for an empty grid, so this exits when fewer than two rows are
        ' visible; the loop below reads rows 0 to 2 by index.
        If iRowIdx < 1 Then Exit Sub
        Dim frm As New frmGraphicAnly
        ' i0 is the base row. Rows i0, i0+1 and i0+2 are the three rows that QueryMainBlance
        ' colours.
        Dim i0 As Integer = 0
        Dim i1 As Integer
        Dim ary As New ArrayList
        Dim aryBl As New ArrayList
        Dim sTxt As String

        ' Columns are found by the header text QueryMainBlance assigns, not by index. The label,
        ' hidden and 総計 columns are skipped, and only the months shown for the checked halves are
        ' collected.
        For i1 = 0 To DataGridView5.Columns.Count - 1
            sTxt = DataGridView5.Columns(i1).HeaderText

            If sTxt = "1月合計" Then
                frm.P_Jan = DataGridView5.Rows(i0).Cells(i1).Value
                ary.Add(DataGridView5.Rows(i0 + 1).Cells(i1).Value)
                aryBl.Add(DataGridView5.Rows(i0 + 2).Cells(i1).Value)
            ElseIf sTxt = "2月合計" Then
                frm.P_Feb = DataGridView5.Rows(i0).Cells(i1).Value
                ary.Add(DataGridView5.Rows(i0 + 1).Cells(i1).Value)
                aryBl.Add(DataGridView5.Rows(i0 + 2).Cells(i1).Value)

            ElseIf sTxt = "3月合計" Then
                frm.P_Mar = DataGridView5.Rows(i0).Cells(i1).Value
                ary.Add(DataGridView5.Rows(i0 + 1).Cells(i1).Value)
                aryBl.Add(DataGridView5.Rows(i0 + 2).Cells(i1).Value)

            ElseIf sTxt = "4月合計" Then
                frm.P_Apr = DataGridView5.Rows(i0).Cells(i1).Value
                ary.Add(DataGridView5.Rows(i0 + 1).Cells(i1).Value)
                aryBl.Add(DataGridView5.Rows(i0 + 2).Cells(i1).Value)

            ElseIf sTxt = "5月合計" Then
                frm.P_May = DataGridView5.Rows(i0).Cells(i1).Value
                ary.Add(DataGridView5.Rows(i0 + 1).Cells(i1).Value)
                aryBl.Add(DataGridView5.Rows(i0 + 2).Cells(i1).Value)

            ElseIf sTxt = "6月合計" Then
                frm.P_Jun = DataGridView5.Rows(i0).Cells(i1).Value
                ary.Add(DataGridView5.Rows(i0 + 1).Cells(i1).Value)
                aryBl.Add(DataGridView5.Rows(i0 + 2).Cells(i1).Value)

            ElseIf sTxt = "7月合計" Then
                frm.P_Jul = DataGridView5.Rows(i0).Cells(i1).Value
                ary.Add(DataGridView5.Rows(i0 + 1).Cells(i1).Value)
                aryBl.Add(DataGridView5.Rows(i0 + 2).Cells(i1).Value)

            ElseIf sTxt = "8月合計" Then
                frm.P_Aug = DataGridView5.Rows(i0).Cells(i1).Value
                ary.Add(DataGridView5.Rows(i0 + 1).Cells(i1).Value)
                aryBl.Add(DataGridView5.Rows(i0 + 2).Cells(i1).Value)

            ElseIf sTxt = "9月合計" Then
                frm.P_Sep = DataGridView5.Rows(i0).Cells(i1).Value
                ary.Add(DataGridView5.Rows(i0 + 1).Cells(i1).Value)
                aryBl.Add(DataGridView5.Rows(i0 + 2).Cells(i1).Value)

            ElseIf sTxt = "10月合計" Then
                frm.P_Oct = DataGridView5.Rows(i0).Cells(i1).Value
                ary.Add(DataGridView5.Rows(i0 + 1).Cells(i1).Value)
                aryBl.Add(DataGridView5.Rows(i0 + 2).Cells(i1).Value)

            ElseIf sTxt = "11月合計" Then
                frm.P_Nov = DataGridView5.Rows(i0).Cells(i1).Value
                ary.Add(DataGridView5.Rows(i0 + 1).Cells(i1).Value)
                aryBl.Add(DataGridView5.Rows(i0 + 2).Cells(i1).Value)

            ElseIf sTxt = "12月合計" Then
                frm.P_Dec = DataGridView5.Rows(i0).Cells(i1).Value
                ary.Add(DataGridView5.Rows(i0 + 1).Cells(i1).Value)
                aryBl.Add(DataGridView5.Rows(i0 + 2).Cells(i1).Value)
            End If

        Next

        frm.p_ary = ary
        frm.p_aryBl = aryBl
        ' P_Month gives the chart its span: 0 for both halves, 1 for the first half, 2 for the
        ' second. With neither box checked it keeps whatever value the chart form starts with.
        If chkFistHalf2.Checked And chkLaterHalf2.Checked Then
            frm.P_Month = 0 '年
        ElseIf chkFistHalf2.Checked Then
            frm.P_Month = 1 '上期
        ElseIf chkLaterHalf2.Checked Then
            frm.P_Month = 2 '下期
        End If
        ' The chart caption is taken from the first tab page's text.
        frm.p_label = Me.TabControl1.TabPages.Item(0).Text

        '結果をフォームに表示する
        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Rebuilds all three grids with bColmnSize held False until the last query finishes. The call
    ''' order matters, because QueryMainPay writes its sums into row 1 of the grid that
    ''' QueryMainBlance has just created.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        bColmnSize = False
        '出力項目：収支
        Me.QueryMainBlance()
        '出力項目：支払-控除
        Me.QueryMainPay()
        '出力項目：収入
        Me.QueryMainIncome()
        bColmnSize = True
    End Sub


    'クエリ１
    Private Sub QueryMainBlance()
        ' The grid is first bound to an emptied dataset so it drops the previous table and its
        ' columns before the new dataset named M2 is filled.
        Dim ds As New DataSet 'データセットの作成  
        Dim i As Integer
        Dim iColSpan As Integer = 2
        ds.Clear()
        DataGridView5.DataSource = ds
        ds = New DataSet("M2")
        Try
            ' Every selected month and the total come back as literal zeros; DAMI only supplies
            ' the rows. The two constant text columns become the label column and the hidden
            ' column.
            Dim mySelectQuery As String
            'SELECT
            mySelectQuery = " SELECT top 3, '収支決算','収支決算'"

            If chkFistHalf2.Checked Then
                mySelectQuery += ",0 AS S1"
                mySelectQuery += ",0 AS S2"
                mySelectQuery += ",0 AS S3"
                mySelectQuery += ",0 AS S4"
                mySelectQuery += ",0 AS S5"
                mySelectQuery += ",0 AS S6"
            End If
            If chkLaterHalf2.Checked Then
                mySelectQuery += ",0 AS S7"
                mySelectQuery += ",0 AS S8"
                mySelectQuery += ",0 AS S9"
                mySelectQuery += ",0 AS S10"
                mySelectQuery += ",0 AS S11"
                mySelectQuery += ",0 AS S12"
            End If
            ' Each branch adds the same zero Total column, so Total exists whenever at least one
            ' half is checked. With neither checked, only the two text columns are returned.
            If chkFistHalf2.Checked And chkLaterHalf2.Checked Then
                mySelectQuery += ",0 AS Total"
            ElseIf chkFistHalf2.Checked Then
                mySelectQuery += ",0 AS Total"
            ElseIf chkLaterHalf2.Checked Then
                mySelectQuery += ",0 AS Total"
            End If
            ' Rows 0 to 2 are styled by index below, so DAMI has to supply at least three rows
            ' with ID >= 1.
            mySelectQuery += " FROM DAMI " & " WHERE ID >= 1"
            mySelectQuery += " ORDER BY 3"
            ' cn and da are form-level fields shared with the other queries; each call replaces
            ' them with a new connection and adapter.
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            da = New OleDbDataAdapter(mySelectQuery, cn) 'データアダプタの作成  
            da.Fill(ds, "M2")
            cn.Close()
        Catch ex As Exception
            ' If the query fails, the grid stays bound to the empty dataset and the column setup
            ' below is skipped.
            MessageBox.Show(ex.Message)
            cn.Close()
            Exit Sub
        End Try

        DataGridView5.DataSource = ds.Tables("M2")  '表示するデータテーブルを設定 
        '編集を禁止にする
        DataGridView5.ReadOnly = True
        DataGridView5.ColumnHeadersHeight = 40  '列ヘッダーの高さ
        'データの表示設定    
        i = 0
        ' This layout is shared with DataGridView4: index 0 is the label, 1 is hidden, then six
        ' month columns per checked half, then the total. With both halves checked, months are
        ' 2–13 and the total is 14; with only the first half, months are 2–7 and the total is 8.
        DataGridView5.Columns(i).HeaderText = "給与明細項目"
        DataGridView5.Columns(i).Width = 100  '列の幅を設定
        i += 1
        DataGridView5.Columns(i).Visible = False

        If chkFistHalf2.Checked Then
            i += 1
            ' These header strings are what Button4_Click matches on, so changing them stops
            ' values reaching the chart.
            DataGridView5.Columns(i).HeaderText = "1月合計"
            DataGridView5.Columns(i).Width = 60  '列の幅を設定
            DataGridView5.Columns(i).DefaultCellStyle.Format = "c"
            i += 1
            DataGridView5.Columns(i).HeaderText = "2月合計"
            DataGridView5.Columns(i).Width = 60  '列の幅を設定
            DataGridView5.Columns(i).DefaultCellStyle.Format = "c"

            i += 1
            DataGridView5.Columns(i).HeaderText = "3月合計"
            DataGridView5.Columns(i).Width = 60  '列の幅を設定
            DataGridView5.Columns(i).DefaultCellStyle.Format = "c"

            i += 1
            DataGridView5.Columns(i).HeaderText = "4月合計"
            DataGridView5.Columns(i).Width = 60  '列の幅を設定
            DataGridView5.Columns(i).DefaultCellStyle.Format = "c"

            i += 1
            DataGridView5.Columns(i).HeaderText = "5月合計"
            DataGridView5.Columns(i).Width = 60  '列の幅を設定
            DataGridView5.Columns(i).DefaultCellStyle.Format = "c"

            i += 1
            DataGridView5.Columns(i).HeaderText = "6月合計"
            DataGridView5.Columns(i).Width = 60  '列の幅を設定
            DataGridView5.Columns(i).DefaultCellStyle.Format = "c"

        End If

        If chkLaterHalf2.Checked Then
            i += 1
            DataGridView5.Columns(i).HeaderText = "7月合計"
            DataGridView5.Columns(i).Width = 60  '列の幅を設定
            DataGridView5.Columns(i).DefaultCellStyle.Format = "c"

            i += 1
            DataGridView5.Columns(i).HeaderText = "8月合計"
            DataGridView5.Columns(i).Width = 60  '列の幅を設定
            DataGridView5.Columns(i).DefaultCellStyle.Format = "c"

            i += 1
            DataGridView5.Columns(i).HeaderText = "9月合計"
            DataGridView5.Columns(i).Width = 60  '列の幅を設定
            DataGridView5.Columns(i).DefaultCellStyle.Format = "c"

            i += 1
            DataGridView5.Columns(i).HeaderText = "10月合計"
            DataGridView5.Columns(i).Width = 60  '列の幅を設定
            DataGridView5.Columns(i).DefaultCellStyle.Format = "c"

            i += 1
            DataGridView5.Columns(i).HeaderText = "11月合計"
            DataGridView5.Columns(i).Width = 60  '列の幅を設定
            DataGridView5.Columns(i).DefaultCellStyle.Format = "c"

            i += 1
            DataGridView5.Columns(i).HeaderText = "12月合計"
            DataGridView5.Columns(i).Width = 60  '列の幅を設定
            DataGridView5.Columns(i).DefaultCellStyle.Format = "c"
        End If

        '総計または合計欄（カラム）
        Dim sTitle As String = "総計"

        ' i ends on the total column's index, which bounds the NotSortable loop below.
        i += 1
        DataGridView5.Columns(i).HeaderText = sTitle
        DataGridView5.Columns(i).Width = 80  '列の幅を設定
        DataGridView5.Columns(i).DefaultCellStyle.Format = "c"

        '行の属性のセット
        DataGridView5.RowHeadersWidth = 4 '行の幅
        DataGridView5.ColumnHeadersHeight = 25  '列ヘッダーの高さ
        Dim iRowIdx As Integer = DataGridView5.Rows.GetLastRow(DataGridViewElementStates.Visible)

        ' Row 0 feeds the chart's per-month properties. Row 1 receives the pay/deduction sums from
        ' QueryMainPay and goes to p_ary, and row 2 goes to p_aryBl.
        DataGridView5.Rows(0).DefaultCellStyle.BackColor = Color.Moccasin '1行目背景色
        DataGridView5.Rows(1).DefaultCellStyle.BackColor = Color.LavenderBlush '2行目背景色
        DataGridView5.Rows(2).DefaultCellStyle.BackColor = Color.BurlyWood '3行目背景色

        DataGridView5.ScrollBars = ScrollBars.Horizontal

        ' Freezing row 0 keeps it in view.
        DataGridView5.Rows(0).Frozen = True '先頭行固定

        Dim c As Integer
        For c = 0 To i
            'プログラミングによるソートもしない設定にする
            DataGridView5.Columns(c).SortMode = DataGridViewColumnSortMode.NotSortable
        Next c

        'DataGridViewをセットしたタイミングでヘッダ表示
        DataGridView5.ColumnHeadersVisible = True
        ' cn was already closed after Fill, so closing it again here has no further effect.
        cn.Close()
    End Sub
    'クエリー２
    Private Sub QueryMainPay()
        ' Sums salary amounts per payroll item and month for the year in txtYear2. It joins M21
        ' (month read from c7, item from c13), t_salary, and t_salary_mas rows with c6 = 1, then
        ' adds each month's column into DataGridView5 row 1.
        Dim ds As New DataSet 'データセットの作成    
        Dim i As Integer
        Dim iColSpan As Integer = 1
        ds.Clear()
        DataGridView4.DataSource = ds

        ds = New DataSet("M2")
        Try
            Dim mySelectQuery As New StringBuilder()
            Dim sFrom As String = ""
            Dim sTo As String = ""
            'SELECT

            mySelectQuery.Append("SELECT sm.c2,sm.c5")
            If chkFistHalf2.Checked Then
                ' MID(c7,6,2) takes characters 6–7 of c7, the month in a yyyy/mm/dd value. For
                ' 2021/03/25 it yields '03', so that amount lands in S3 and zero is added to every
                ' other month.
                mySelectQuery.Append(",SUM(IIF(MID(M21.c7,6,2) = '01',s.amount,0)) AS S1")
                mySelectQuery.Append(",SUM(IIF(MID(M21.c7,6,2) = '02',s.amount,0)) AS S2")
                mySelectQuery.Append(",SUM(IIF(MID(M21.c7,6,2) = '03',s.amount,0)) AS S3")
                mySelectQuery.Append(",SUM(IIF(MID(M21.c7,6,2) = '04',s.amount,0)) AS S4")
                mySelectQuery.Append(",SUM(IIF(MID(M21.c7,6,2) = '05',s.amount,0)) AS S5")
                mySelectQuery.Append(",SUM(IIF(MID(M21.c7,6,2) = '06',s.amount,0)) AS S6")
            End If
            If chkLaterHalf2.Checked Then

                mySelectQuery.Append(",SUM(IIF(MID(M21.c7,6,2) = '07',s.amount,0)) AS S7")
                mySelectQuery.Append(",SUM(IIF(MID(M21.c7,6,2) = '08',s.amount,0)) AS S8")
                mySelectQuery.Append(",SUM(IIF(MID(M21.c7,6,2) = '09',s.amount,0)) AS S9")
                mySelectQuery.Append(",SUM(IIF(MID(M21.c7,6,2) = '10',s.amount,0)) AS S10")
                mySelectQuery.Append(",SUM(IIF(MID(M21.c7,6,2) = '11',s.amount,0)) AS S11")
                mySelectQuery.Append(",SUM(IIF(MID(M21.c7,6,2) = '12',s.amount,0)) AS S12")

            End If

            ' The partial totals compare the zero-padded month as text, so '01' to '06' count as
            ' the first half and '07' to '12' as the second. With both halves checked no filter is
            ' needed, because the WHERE range already limits the rows to one year.
            If chkFistHalf2.Checked And chkLaterHalf2.Checked Then
                mySelectQuery.Append(",SUM(s.amount) AS Total")
            ElseIf chkFistHalf2.Checked Then
                mySelectQuery.Append(",SUM(IIF( MID(M21.C7,6,2) <= '06' ,s.amount,0)) AS Total")

            ElseIf chkLaterHalf2.Checked Then
                mySelectQuery.Append(",SUM(IIF( MID(M21.C7,6,2) >= '07' ,s.amount,0)) AS Total")
            End If

            mySelectQuery.Append(" FROM M21 M21,t_salary s ,t_salary_mas sm ")
            mySelectQuery.Append(" WHERE M21.c13 > 0")

            ' The range includes its start and excludes its end. For year 2021 with both halves it
            ' is 2021/01/01 to 2022/01/01, and the first half ends at 2021/07/01. CDbl adds one to
            ' the year; a non-numeric year throws here and the Catch shows the message.
            If chkFistHalf2.Checked And chkLaterHalf2.Checked Then
                mySelectQuery.Append(" AND M21.c7 >= ?")
                mySelectQuery.Append(" AND M21.c7 < ?")
                sFrom = txtYear2.Text & "/01/01"
                sTo = CStr(CDbl(txtYear2.Text) + 1) & "/01/01"
            ElseIf chkFistHalf2.Checked Then
                mySelectQuery.Append(" AND M21.c7 >= ?")
                mySelectQuery.Append(" AND M21.c7 < ?")
                sFrom = txtYear2.Text & "/01/01"
                sTo = txtYear2.Text & "/07/01"
            ElseIf chkLaterHalf2.Checked Then
                mySelectQuery.Append(" AND M21.c7 >= ?")
                mySelectQuery.Append(" AND M21.c7 < ?")
                sFrom = txtYear2.Text & "/07/01"
                sTo = CStr(CDbl(txtYear2.Text) + 1) & "/01/01"
            End If
            ' c13 links M21 to the salary rows by item id, and the item name links each salary row
            ' to its master entry.
            mySelectQuery.Append(" AND M21.c13=s.itemid")
            mySelectQuery.Append(" AND s.itemname=sm.c1")
            mySelectQuery.Append(" AND sm.c6=1")

            ' Grouping on sm.c2 and sm.c5 gives one row per item. sm.c5 orders the rows and
            ' becomes hidden column 1.
            mySelectQuery.Append(" Group BY sm.c2,sm.c5")
            mySelectQuery.Append(" ORDER BY sm.c5")

            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            da = New OleDbDataAdapter(mySelectQuery.ToString, cn) 'データアダプタの作成      
            ' OLE DB binds ? placeholders by position and ignores these names, so From must be
            ' added before To. With neither half checked there are no placeholders and none are
            ' added.
            If sFrom <> "" Then
                da.SelectCommand.Parameters.AddWithValue("@From", sFrom)
                da.SelectCommand.Parameters.AddWithValue("@To", sTo)
            End If
            ' The connection stays open until the end of the method or the Catch.
            da.Fill(ds, "M2")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            Exit Sub
        End Try

        DataGridView4.DataSource = ds.Tables("M2")  '表示するデータテーブルを設定 

        '編集を禁止にする
        DataGridView4.ReadOnly = True
        DataGridView4.ColumnHeadersHeight = 40  '列ヘッダーの高さ
        'データの表示設定    
        i = 0
        ' Same column layout as the balance grid, with the item name in column 0.
        DataGridView4.Columns(i).HeaderText = "支払-控除項目"
        DataGridView4.Columns(i).Width = 100  '列の幅を設定
        i += 1
        DataGridView4.Columns(i).Visible = False

        If chkFistHalf2.Checked Then
            i += 1
            DataGridView4.Columns(i).HeaderText = "1月合計"
            DataGridView4.Columns(i).Width = 60  '列の幅を設定
            DataGridView4.Columns(i).DefaultCellStyle.Format = "c"
            i += 1
            DataGridView4.Columns(i).HeaderText = "2月合計"
            DataGridView4.Columns(i).Width = 60  '列の幅を設定
            DataGridView4.Columns(i).DefaultCellStyle.Format = "c"

            i += 1
            DataGridView4.Columns(i).HeaderText = "3月合計"
            DataGridView4.Columns(i).Width = 60  '列の幅を設定
            DataGridView4.Columns(i).DefaultCellStyle.Format = "c"

            i += 1
            DataGridView4.Columns(i).HeaderText = "4月合計"
            DataGridView4.Columns(i).Width = 60  '列の幅を設定
            DataGridView4.Columns(i).DefaultCellStyle.Format = "c"

            i += 1
            DataGridView4.Columns(i).HeaderText = "5月合計"
            DataGridView4.Columns(i).Width = 60  '列の幅を設定
            DataGridView4.Columns(i).DefaultCellStyle.Format = "c"

            i += 1
            DataGridView4.Columns(i).HeaderText = "6月合計"
            DataGridView4.Columns(i).Width = 60  '列の幅を設定
            DataGridView4.Columns(i).DefaultCellStyle.Format = "c"

        End If

        If chkLaterHalf2.Checked Then
            i += 1
            DataGridView4.Columns(i).HeaderText = "7月合計"
            DataGridView4.Columns(i).Width = 60  '列の幅を設定
            DataGridView4.Columns(i).DefaultCellStyle.Format = "c"

            i += 1
            DataGridView4.Columns(i).HeaderText = "8月合計"
            DataGridView4.Columns(i).Width = 60  '列の幅を設定
            DataGridView4.Columns(i).DefaultCellStyle.Format = "c"

            i += 1
            DataGridView4.Columns(i).HeaderText = "9月合計"
            DataGridView4.Columns(i).Width = 60  '列の幅を設定
            DataGridView4.Columns(i).DefaultCellStyle.Format = "c"

            i += 1
            DataGridView4.Columns(i).HeaderText = "10月合計"
            DataGridView4.Columns(i).Width = 60  '列の幅を設定
            DataGridView4.Columns(i).DefaultCellStyle.Format = "c"

            i += 1
            DataGridView4.Columns(i).HeaderText = "11月合計"
            DataGridView4.Columns(i).Width = 60  '列の幅を設定
            DataGridView4.Columns(i).DefaultCellStyle.Format = "c"

            i += 1
            DataGridView4.Columns(i).HeaderText = "12月合計"
            DataGridView4.Columns(i).Width = 60  '列の幅を設定
            DataGridView4.Columns(i).DefaultCellStyle.Format = "c"
        End If

        '総計または合計欄（カラム）
        Dim sTitle As String = "総計"

        i += 1
        DataGridView4.Columns(i).HeaderText = sTitle
        DataGridView4.Columns(i).Width = 80  '列の幅を設定
        DataGridView4.Columns(i).DefaultCellStyle.Format = "c"

        '行の属性のセット
        DataGridView4.RowHeadersWidth = 4 '行の幅
        DataGridView4.ColumnHeadersHeight = 25  '列ヘッダーの高さ

        Dim c As Integer
        For c = 0 To i
            'プログラミングによるソートもしない設定にする
            DataGridView4.Columns(c).SortMode = DataGridViewColumnSortMode.NotSortable
        Next c

        ' Every pay row's month and total cells are added into DataGridView5 row 1 at the same
        ' column index. This relies on both grids having the same layout, built from the same
        ' check boxes.
        Dim iRowIdx As Integer = DataGridView4.Rows.GetLastRow(DataGridViewElementStates.Visible)
        '合計行を足し算する
        Dim R As Integer
        For R = 0 To DataGridView4.Rows.Count - 1
            Dim C1 As Integer
            ' C1 starts at iColSpan+1 = 2, the first month column, and runs through the total. For
            ' example, January values of 1000 and 500 raise row 1 column 2 of the balance grid by
            ' 1500 above its starting zero.
            For C1 = iColSpan + 1 To DataGridView4.ColumnCount - 1
                DataGridView5.Rows(1).Cells(C1).Value += DataGridView4.Rows(R).Cells(C1).Value
            Next
        Next

        'DataGridViewをセットしたタイミングでヘッダ表示
        DataGridView4.ColumnHeadersVisible = True
        ' Closes the connection that stayed open after Fill.
        cn.Close()

    End Sub
End Class
