' Builds and runs parameterized OleDb queries for the income screen and binds the results to two
' grids. QueryMainDtl lists individual M21 rows joined to M3 where M3.c20 is '20', and QuerySum
' totals their c6 under the same filters. QueryMain builds a per-category monthly pivot with a
' totals row. The detail-tab filter boxes feed QueryMainDtl and QuerySum, while the "sub" controls
' and the half-year checkboxes feed QueryMain. Each query opens a new connection into the shared
' cn (and da for grids) and closes it itself; event handlers keep filter pairs in step and rerun
' the queries after edits or tab changes.
Imports System.Data.OleDb

Partial Public Class frmMainIncome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read from CommonString.strCon when the form is created; every query below opens a new
    ''' OleDbConnection with it.
    ''' </summary>
    Private CONNSTRING As String = CommonString.strCon
    Private CONSTPAGE As Integer = 25
    Private iListHeader As Integer = 0
    Private iListHeaderIncome As Integer = 0
    Private iListHeaderPay As Integer = 0

  ''' <summary>
  ''' Groups M21.c6 by category (M3.c2, M3.c5) and the optional breakdown columns, with one column
  ''' per selected month plus a Total. A placeholder totals row is added through UNION, and the
  ''' result is bound to DataGridView2. The columns are then labelled, and the totals row is filled
  ''' by summing the rows above it. The checkbox states must be read the same way in the SELECT,
  ''' GROUP BY, UNION and header sections, because grid column positions depend on them.
  ''' </summary>
  Private Sub QueryMain()
    Dim ds As New DataSet
    '列数カウント
    Dim iColCtr As Integer
    ' Ends as the index of the first numeric column: 2 fixed text columns plus one per checked
    ' optional column. For example, with chkC3 and chkC12 checked the summing loop starts at
    ' column 4.
    Dim iColInc As Integer = 2

    '表示クリア
    ds.Clear()
    ' Binding an empty DataSet first blanks the grid, so a query that fails leaves it empty rather
    ' than showing the previous result.
    DataGridView2.DataSource = ds

    ds = New DataSet("M21")


        Dim iSum As Integer
        Dim sC5 As String
        Dim r As Integer
        Dim c As Integer

        Dim sSQL As String
        Dim prms As New List(Of Object)
        Try

            ' Optional text columns are appended in the order c3, c9, c12. The UNION part and the
            ' header code follow the same order, so a new column must be added at the same
            ' position in all three.
            sSQL = "SELECT M3.c2,M3.c5"
            If chkC3.Checked Then
                sSQL = sSQL & ",M21.c3"
            End If

            If chkC9.Checked Then
                sSQL = sSQL & ",(SELECT NAME FROM M4 WHERE M4.ID=  M21.c9)"
            End If

            If chkC12.Checked Then
                sSQL = sSQL & ",(SELECT M3.C2 FROM M3 WHERE M3.C1=M21.c12) "
            End If

            If chkFistHalf.Checked Then
                ' MID(M21.C7,6,2) takes characters 6 and 7 of c7, which hold the month when c7 is
                ' stored as zero-padded YYYY/MM/DD text. Each IIF keeps c6 only for rows of that
                ' month, so S1 to S12 are per-month sums within each group.
                sSQL = sSQL & ",SUM(IIF(MID(M21.C7,6,2) = '01',M21.c6,0)) AS S1"
                sSQL = sSQL & ",SUM(IIF(MID(M21.C7,6,2) = '02',M21.c6,0)) AS S2"
                sSQL = sSQL & ",SUM(IIF(MID(M21.C7,6,2) = '03',M21.c6,0)) AS S3"
                sSQL = sSQL & ",SUM(IIF(MID(M21.C7,6,2) = '04',M21.c6,0)) AS S4"
                sSQL = sSQL & ",SUM(IIF(MID(M21.C7,6,2) = '05',M21.c6,0)) AS S5"
                sSQL = sSQL & ",SUM(IIF(MID(M21.C7,6,2) = '06',M21.c6,0)) AS S6"
            End If

            If chkLaterHalf.Checked Then
                sSQL = sSQL & ",SUM(IIF(MID(M21.C7,6,2) = '07',M21.c6,0)) AS S7"
                sSQL = sSQL & ",SUM(IIF(MID(M21.C7,6,2) = '08',M21.c6,0)) AS S8"
                sSQL = sSQL & ",SUM(IIF(MID(M21.C7,6,2) = '09',M21.c6,0)) AS S9"
                sSQL = sSQL & ",SUM(IIF(MID(M21.C7,6,2) = '10',M21.c6,0)) AS S10"
                sSQL = sSQL & ",SUM(IIF(MID(M21.C7,6,2) = '11',M21.c6,0)) AS S11"
                sSQL = sSQL & ",SUM(IIF(MID(M21.C7,6,2) = '12',M21.c6,0)) AS S12"
            End If

            ' Total covers only the months shown: all of c6 when both halves are checked,
            ' otherwise months '01' to '06' or '07' to '12'. These are string comparisons, which
            ' order correctly because the months are zero-padded.
            If chkFistHalf.Checked And chkLaterHalf.Checked Then

                sSQL = sSQL & ",SUM(M21.c6) AS Total"
            ElseIf chkFistHalf.Checked Then

                sSQL = sSQL & ",SUM(IIF( MID(M21.C7,6,2) <= '06' ,M21.c6,0)) AS Total"
            ElseIf chkLaterHalf.Checked Then

                sSQL = sSQL & ",SUM(IIF( MID(M21.C7,6,2) >= '07' ,M21.c6,0)) AS Total"
            End If


            '@収入が含まれているものだけをひっぱるように修正
            sSQL = sSQL & " FROM M21,M3 "
            ' Only categories whose M3.c20 is '20' are included; QuerySum and QueryMainDtl use the
            ' same condition, so all three agree.
            sSQL = sSQL & " WHERE M21.c2 = M3.c1 AND M3.c20='20' "

            '@指定された年度で検索
            If chkFistHalf.Checked And chkLaterHalf.Checked Then
                ' For year N in txtYear, both halves give N/01/01 <= c7 < (N+1)/01/01, the first
                ' half N/01/01 to N/07/01, and the later half N/07/01 to (N+1)/01/01. These are
                ' text comparisons on YYYY/MM/DD strings. CDbl throws on a non-numeric year, which
                ' the Catch reports.
                sSQL = sSQL & " AND M21.c7 >= ?"
                prms.Add(txtYear.Text + "/01/01")
                sSQL = sSQL & " AND M21.c7 < ?"
                prms.Add(CStr((CDbl(txtYear.Text) + 1)) + "/01/01")

            ElseIf chkFistHalf.Checked Then
                sSQL = sSQL & " AND M21.c7 >= ?"
                prms.Add(txtYear.Text + "/01/01")
                sSQL = sSQL & " AND M21.c7 < ?"
                prms.Add(txtYear.Text + "/07/01")

            ElseIf chkLaterHalf.Checked Then
                sSQL = sSQL & " AND M21.c7 >= ?"
                prms.Add(txtYear.Text + "/07/01")
                sSQL = sSQL & " AND M21.c7 < ?"
                prms.Add(CStr((CDbl(txtYear.Text) + 1)) + "/01/01")

            End If

            ' The name box only decides whether the filter applies; the value passed is the id in
            ' txtC2sub, which btnC2sub_Click fills together with the name.
            If txtC2Namesub.Text <> "" Then
                sSQL = sSQL & " AND M21.c2 = ?"
                prms.Add(CInt(txtC2sub.Text))
            End If

            If txtC3sub.Text <> "" Then
                sSQL = sSQL & " AND M21.c3 = ?"
                prms.Add(txtC3sub.Text)
            End If

            If txtC9sub.Text <> "" Then
                sSQL = sSQL & " AND M21.c9 = ?"
                prms.Add(txtC9sub.SelectedValue)
            End If

            '2012/12/31 ver0.118 入金口座の条件を追加
            If cmbC12sub.Text <> "" Then
                sSQL = sSQL & " AND M21.c12 = ?"
                prms.Add(cmbC12sub.SelectedValue)
            End If

            ' Every non-aggregate column of the SELECT must be grouped. The c9 and c12 lookup
            ' subqueries are covered by grouping on M21.c9 and M21.c12.
            sSQL = sSQL & " GROUP BY M3.c2,M3.c5"
            If chkC3.Checked Then
                sSQL = sSQL & " ,M21.c3"
            End If

            If chkC12.Checked Then
                sSQL = sSQL & ",M21.c12"
            End If

            If chkC9.Checked Then

                sSQL = sSQL & ",M21.c9"
            End If

            '表示順の設定
            sSQL = sSQL & " ORDER BY M3.c5"

            '集計結果部
            sSQL = sSQL & " UNION"
            ' Yields a placeholder row with '合計' in the first column and 'Z' in the hidden second
            ' column. Each checked text column gets an empty string and each numeric column gets
            ' 0, so the column count matches the first SELECT. UNION drops duplicate rows, so the
            ' many M3 rows collapse to one row; with an empty M3 no totals row appears.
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

            sSQL = sSQL & " FROM M3 "

            '1=1で繋いでおくと地味に便利★
            sSQL = sSQL & " WHERE 1 = 1"

            ' Sorts the combined result on the second column. The 'Z' there places the totals row
            ' last as long as every M3.c5 value sorts before 'Z'.
            sSQL = sSQL & " ORDER BY 2"

            ' OleDb parameters are positional, so the values in prms must be in the same order as
            ' the ? marks appended above; the "?" name itself is ignored.
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            da = New OleDbDataAdapter(sSQL, cn)
            For Each prm As Object In prms
                da.SelectCommand.Parameters.AddWithValue("?", prm)
            Next
            da.Fill(ds, "M21")
        Catch ex As Exception

            MessageBox.Show(ex.Message)

            ' Closes cn and leaves the empty grid bound at the start of the method.
            cn.Close()
            Exit Sub
        End Try

        DataGridView2.DataSource = ds.Tables("M21")

        DataGridView2.ReadOnly = True

        '画面表示用にヘッダとカラムIDを設定
        DataGridView2.ColumnHeadersHeight = 40

        ' Headers are assigned by position, mirroring the SELECT. Index 0 is M3.c2 and index 1
        ' (M3.c5, used only for ordering) is hidden, followed by the checked text columns, the
        ' months and Total.
        iColCtr = 0
        '項目分類
        DataGridView2.Columns(iColCtr).HeaderText = "分類項目"
        DataGridView2.Columns(iColCtr).Width = 100
        iColCtr += 1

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
            '取引先
            DataGridView2.Columns(iColCtr).HeaderText = "取引先"
            DataGridView2.Columns(iColCtr).Width = 80
            iColInc += 1
        End If

        '2012/12/31 ver0.118 入金口座の条件を追加
        If chkC12.Checked Then
            iColCtr += 1
            '入金口座
            DataGridView2.Columns(iColCtr).HeaderText = "入金口座"
            DataGridView2.Columns(iColCtr).Width = 80
            iColInc += 1
        End If

        If chkFistHalf.Checked Then

            iColCtr += 1
            DataGridView2.Columns(iColCtr).HeaderText = "1月合計"
            DataGridView2.Columns(iColCtr).Width = 60
            ' "c" formats the value as currency using the current culture.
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

        sC5 = "合計"

        iColCtr += 1
        DataGridView2.Columns(iColCtr).HeaderText = sC5
        DataGridView2.Columns(iColCtr).Width = 80
        DataGridView2.Columns(iColCtr).DefaultCellStyle.Format = "c"

        DataGridView2.RowHeadersWidth = 4
        DataGridView2.ColumnHeadersHeight = 25

        '合計行の色を変えておく
        iSum = DataGridView2.Rows.GetLastRow(DataGridViewElementStates.Visible)
        ' iSum is the index of the last visible row, which ORDER BY 2 makes the totals row. It is
        ' coloured and frozen so it stands out.
        DataGridView2.Rows(iSum).DefaultCellStyle.BackColor = Color.BurlyWood
        DataGridView2.Rows(iSum).Frozen = True

        '各項目の並び替えを不可にする
        For iColCtr = 0 To iColCtr
            ' The loop's upper bound is evaluated once from the final iColCtr, so every labelled
            ' column from 0 through Total becomes non-sortable. Sorting would move the totals row
            ' away from the end.
            DataGridView2.Columns(iColCtr).SortMode = DataGridViewColumnSortMode.NotSortable

        Next iColCtr

        '集方向（タテ）
        For r = 0 To DataGridView2.Rows.Count - 2
            '集合方向（ヨコ）
            For c = iColInc To DataGridView2.ColumnCount - 1
                ' Adds each row r from 0 to Rows.Count - 2 into the totals row for every numeric
                ' column from iColInc on. The totals cells start at 0 from the UNION. For example,
                ' with months 1 to 6 and no optional columns, columns 2 through 8 (S1 to S6 and
                ' Total) are summed.
                With DataGridView2.Rows(iSum).Cells(c)
                    .Value = .Value + DataGridView2.Rows(r).Cells(c).Value
                End With
            Next

        Next

        cn.Close()

    End Sub

  ''' <summary>
  ''' Returns the sum of M21.c6 under the same filters QueryMainDtl applies, so txtDtlSum matches
  ''' the detail grid. A NULL sum, meaning no rows matched, becomes 0. Any exception shows its
  ''' message and returns 0.
  ''' </summary>
  Public Function QuerySum() As Integer

    Dim cmd As OleDbCommand
    Dim dr As OleDbDataReader
    Dim sSQL As String
    Dim iSum As Integer
    Dim prms As New List(Of Object)

    Try
      sSQL = "SELECT SUM(M21.c6)  FROM M21,M3 WHERE "

      '@収入が含まれているものだけをひっぱるように修正
      sSQL = sSQL & " M21.c2 = M3.c1 AND M3.c20 ='20'"

      '@開始日～
      If Me.txtC7.Text <> "" Then
        ' Dates are compared as text with the boxes' contents, which convDate normalises to
        ' zero-padded YYYY/MM/DD. The end date is inclusive (<=).
        sSQL = sSQL & " AND M21.c7 >= ?"
        prms.Add(Me.txtC7.Text)
      End If
      '@～終了日
      If Me.txtC7sub.Text <> "" Then
        sSQL = sSQL & " AND M21.c7 <= ?"
        prms.Add(Me.txtC7sub.Text)
      End If

      If txtC2Name.Text <> "" Then
        sSQL = sSQL & " AND M21.c2 = ?"
        prms.Add(CInt(txtC2.Text))
      End If
      If txtC3.Text <> "" Then
        sSQL = sSQL & " AND M21.c3 = ?"
        prms.Add(txtC3.Text)
      End If

      If txtC9.Text <> "" Then
        sSQL = sSQL & " AND M21.c9 = ?"
        prms.Add(txtC9.SelectedValue)
      End If

    '2012/12/31 ver0.118 入金口座の条件を追加
    If cmbC12.Text <> "" Then
      sSQL = sSQL & " AND M21.c12 = ?"
      prms.Add(cmbC12.SelectedValue)
    End If

    cn = New OleDbConnection(CONNSTRING)
      cn.Open()
      cmd = New OleDbCommand(sSQL, cn)
      For Each prm As Object In prms
        cmd.Parameters.AddWithValue("?", prm)
      Next
      dr = cmd.ExecuteReader()
      ' The aggregate returns a single row, so one Read is enough.
      If dr.Read Then
        iSum = IIf(dr(0) Is DBNull.Value, 0, dr(0))
      End If

      cn.Close()
      dr.Close()

      QuerySum = iSum

    Catch ex As Exception

      MessageBox.Show(ex.Message)

      cn.Close()
      QuerySum = 0


    End Try

  End Function

  ''' <summary>
  ''' Lists matching M21 rows with category and lookup names in DataGridView1, ordered by date and
  ''' then category order. Grid columns are addressed by fixed indices 0 to 12, so the SELECT column
  ''' order is shared with the header block below. Button2_Click_1 also relies on it, reading column
  ''' 0 (M21.c1) as the record key.
  ''' </summary>
  Private Sub QueryMainDtl()

      Dim ds As New DataSet
      Dim sSQL As String
      Dim r As Integer
      Dim prms As New List(Of Object)
      '表示クリア
      ds.Clear()
      DataGridView1.DataSource = ds

    DataGridView1.ReadOnly = True

    ds = New DataSet("M21")

    Try
      ' Column order: 0 c1 key (hidden), 1 category name, 2 c3, 3 c4, 4 c5, 5 M3 name via c10, 6
      ' c6, 7 c7, 8 m3c5 (hidden), 9 M4 name via c8, 10 M4 name via c9, 11 M3 name via c12, 12
      ' c11.
      sSQL = "SELECT M21.c1,M3.c2,M21.c3,M21.c4,M21.c5"
      sSQL = sSQL & ",(SELECT M3.c2 FROM M3 WHERE M3.c1=M21.c10)"
      sSQL = sSQL & ",M21.c6,M21.c7,M3.c5 AS m3c5"
      sSQL = sSQL & ",(SELECT NAME FROM M4 WHERE M4.ID= M21.c8)"
      sSQL = sSQL & ",(SELECT NAME FROM M4 WHERE M4.ID= M21.c9)"
      sSQL = sSQL & ",(SELECT M3.C2 FROM M3 WHERE M3.C1=M21.c12) ,M21.c11 FROM M21,M3 "

      sSQL = sSQL & " WHERE M21.c2 = M3.c1 AND M3.c20 ='20' "

      '@開始日～
      If txtC7.Text <> "" Then
        sSQL = sSQL & " AND M21.c7 >= ?"
        prms.Add(Me.txtC7.Text)
      End If
      '@～終了日
      If txtC7sub.Text <> "" Then
        sSQL = sSQL & " AND M21.c7 <= ?"
        prms.Add(Me.txtC7sub.Text)
      End If

      If txtC2Name.Text <> "" Then
        sSQL = sSQL & " AND M21.c2 = ?"
        prms.Add(CInt(txtC2.Text))
      End If
      If txtC3.Text <> "" Then
        sSQL = sSQL & " AND M21.c3 = ?"
        prms.Add(txtC3.Text)
      End If

      If txtC9.Text <> "" Then
        sSQL = sSQL & " AND M21.c9 = ?"
        prms.Add(txtC9.SelectedValue)
      End If

      If cmbC12.Text <> "" Then
        sSQL = sSQL & " AND M21.c12 = ?"
        prms.Add(cmbC12.SelectedValue)
      End If

      sSQL = sSQL & " ORDER BY M21.c7,M3.c5"
      cn = New OleDbConnection(CONNSTRING)
      cn.Open()
      da = New OleDbDataAdapter(sSQL, cn)
      For Each prm As Object In prms
        da.SelectCommand.Parameters.AddWithValue("?", prm)
      Next

      da.Fill(ds, "M21")
    Catch ex As Exception
      MessageBox.Show(ex.Message)
      cn.Close()
      Exit Sub
    End Try

    DataGridView1.DataSource = ds.Tables("M21")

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
    DataGridView1.Columns(7).HeaderText = "入金日"
    DataGridView1.Columns(8).Visible = False
    DataGridView1.Columns(9).HeaderText = "入金担当者"
    DataGridView1.Columns(10).HeaderText = "取引先先"
    DataGridView1.Columns(11).HeaderText = "入金口座"
    DataGridView1.Columns(12).HeaderText = "備考"

    DataGridView1.RowHeadersWidth = 20
    DataGridView1.ColumnHeadersHeight = 30

    DataGridView1.ReadOnly = True

    '各項目の並び替えを不可にする
    For r = 0 To 12
      ' Disabling sorting keeps grid row indices equal to DataTable row indices, which
      ' Button2_Click_1 relies on when it reads dt.Rows(CurrentRow.Index).
      DataGridView1.Columns(r).SortMode = DataGridViewColumnSortMode.NotSortable

    Next r

    cn.Close()

  End Sub

    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        ' Tab index 1 is the pivot list: strTb records it, QueryMainDv3sub and QueryMainDv4sub
        ' run, the c9 and c12 sub filters are cleared when bTab is False, and QueryMain runs
        ' through btnQuery_Click. Index 0 only records the tab; index 2 runs Button5_Click before
        ' recording it.
        If TabControl1.SelectedIndex = 1 Then
            strTb = "tbList"

            Call QueryMainDv3sub()
            Call QueryMainDv4sub()

            If bTab = False Then
                Me.txtC9sub.Text = ""

                cmbC12sub.SelectedValue = ""

                Me.cmbC12sub.Text = ""
            End If

            '検索を行う
            Call btnQuery_Click(sender, e)

        ElseIf TabControl1.SelectedIndex = 0 Then
            strTb = "tbDetail"
        ElseIf TabControl1.SelectedIndex = 2 Then
            Call Button5_Click(sender, e)
            strTb = "tbSalary"
        End If
    End Sub

    ''' <summary>
    ''' Opens frmMainInput in Add mode for income. The detail grid and the total are rebuilt only
    ''' when the dialog returns OK.
    ''' </summary>
    Private Sub btnInput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInput.Click

        Dim IsEdi As Boolean

        If IsEdi = False Then
            ''入力フォームに遷移


            Dim dlg As New frmMainInput
            Dim iSum As Integer

            dlg.SetMode("Add")
            dlg.SetKubun("Income")

            dlg.TopLevel = True
            dlg.Text = "追加登録画面"
            '戻り値に応じてデータグリッドをリフレッシュ
            If dlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                'メインデータグリッドの更新
                QueryMainDtl()
                '計算結果の更新
                iSum = QuerySum()
                ' Shows the integer total as currency text.
                txtDtlSum.Text = Format(iSum, "c")

            End If

            dlg.BringToFront()

        End If

    End Sub

    ''' <summary>
    ''' Opens frmMainInput in Edit mode for the current row, passing the M21.c1 key from column 0 of
    ''' the bound DataTable. It returns early when no row is current, and refreshes the grid and
    ''' total when the dialog returns OK.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        ''行のチェック
        If DataGridView1.CurrentRow Is Nothing Then

            Exit Sub
        End If

        If DataGridView1.CurrentRow Is Nothing Then
            Exit Sub

        End If


        Dim dlg As New frmMainInput
        Dim ds As DataSet
        Dim dt As DataTable
        Dim iSum As Integer

        ''SetModeにて処理を
        dlg.SetMode("Edit")
        dlg.SetKubun("Income")

        ds = New DataSet("M2")

        dt = CType(DataGridView1.DataSource, DataTable)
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

    ''' <summary>
    ''' Opens the category master in Select mode and copies the chosen name and id into txtC2Name
    ''' and txtC2. That pair drives the c2 filter in QueryMainDtl and QuerySum. The values are
    ''' copied however the dialog was closed.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' 検索画面に遷移
        Dim dlgMa As New frmMasterCatg

        ''SetModeにて処理を
        dlgMa.SetMode("Select")
        dlgMa.SetKubun("Income")
        dlgMa.ShowDialog()

        txtC2Name.Text = dlgMa.prmItemName
        txtC2.Text = dlgMa.prmItemNo


    End Sub

    Private Sub txtC2Name_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtC2Name.KeyPress

        ' Typed characters are swallowed, so the name can only come from the master dialog.
        ' Backspace clears the name and id together, which removes the filter without leaving a
        ' name that has no matching id.
        If e.KeyChar <> vbBack Then
            e.Handled = True
        Else

            txtC2Name.Text = ""
            txtC2.Text = ""

        End If

    End Sub

    Private Sub txtC2Namesub_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtC2Namesub.KeyPress

        ' Same rule for the txtC2Namesub/txtC2sub pair used by QueryMain.
        If e.KeyChar <> vbBack Then
            e.Handled = True
        Else

            txtC2Namesub.Text = ""
            txtC2sub.Text = ""

        End If

    End Sub

  ''' <summary>
  ''' Parses prmDay with CDate and rebuilds it as year/MM/DD, padding month and day to two digits.
  ''' For example, a parse giving month 3 and day 5 yields "/03/05". The queries' text comparisons
  ''' and MID(...,6,2) depend on this fixed width. On a parse failure it shows an example date (the
  ''' first of the current month) and returns an empty string.
  ''' </summary>
  Public Function convDate(ByVal prmDay As String) As String

    Dim dtTemp As String
    Dim sDay As String
    Dim sMonth As String
    Dim sYear As String

    ' エラーが出た場合
    Try
      sYear = CStr(CDate(prmDay).Year)

      sMonth = CStr(CDate(prmDay).Month)
      sDay = CStr(CDate(prmDay).Day)

      sMonth = IIf(Len(sMonth) < 2, "0" & sMonth, sMonth)
      sDay = IIf(Len(sDay) < 2, "0" & sDay, sDay)

      dtTemp = sYear & "/" & sMonth & "/" & sDay
      Return dtTemp

    Catch ex As Exception

      sMonth = CStr(Today.Month)
      sMonth = IIf(Len(sMonth) < 2, "0" & sMonth, sMonth)

      dtTemp = CStr(Today.Year) & "/" & sMonth & "/" & "01"

      MessageBox.Show("日付の入力は必ず(YYYY/MM/DD)形式で入力してください。例：" & dtTemp, "入力エラー")

    End Try

    Return ""

  End Function


    Private Sub txtC7_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim tempStr As String

        If txtC7.Text <> "" Then
            ' The box gets the normalised date; an unparseable entry becomes empty, which drops
            ' the start-date filter from the queries.
            tempStr = convDate(txtC7.Text)
            txtC7.Text = tempStr
        End If

    End Sub

    Private Sub txtC7sub_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim tempStr As String

        If txtC7sub.Text <> "" Then
            ' Same for the end date; an empty result drops the end-date filter.
            tempStr = convDate(txtC7sub.Text)
            txtC7sub.Text = tempStr
        End If

    End Sub
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkC2.CheckedChanged
        ' Forces chkC2 back to checked on every change, so the category column always stays in the
        ' pivot.
        chkC2.Checked = True


    End Sub

    Private Sub chkC3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkC3.CheckedChanged
        ' Unchecking also clears txtC3sub, because QueryMain applies the c3 filter whenever that
        ' box has text, visible or not.
        If chkC3.Checked = True Then
            txtC3sub.Visible = True
        Else
            txtC3sub.Text = ""
            txtC3sub.Visible = False
        End If
    End Sub

    Private Sub chkC10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkC12.CheckedChanged
        ' The combo is cleared on both transitions, so it starts with no account filter whenever
        ' it is shown again.
        If chkC12.Checked = True Then
            cmbC12sub.Visible = True
            cmbC12sub.Text = ""
        Else
            cmbC12sub.Visible = False
            cmbC12sub.Text = ""


        End If
    End Sub


    Private Sub chkC9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkC9.CheckedChanged
        ' Cleared on both transitions for the same reason, so a hidden box never leaves a c9
        ' filter behind.
        If chkC9.Checked = True Then
            txtC9sub.Visible = True
            txtC9sub.Text = ""

        Else
            txtC9sub.Visible = False
            txtC9sub.Text = ""
        End If
    End Sub

  ''' <summary>
  ''' Fills the txtC2Namesub/txtC2sub pair used by QueryMain's c2 filter from the category master
  ''' chosen in Select mode.
  ''' </summary>
  Private Sub btnC2sub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnC2sub.Click
    ' 検索画面に遷移
    Dim dlgMa As New frmMasterCatg

    ''SetModeにて処理を
    dlgMa.SetMode("Select")
    dlgMa.SetKubun("Income")
    dlgMa.ShowDialog()

    txtC2Namesub.Text = dlgMa.prmItemName
    txtC2sub.Text = dlgMa.prmItemNo
  End Sub

    Private Sub btnQuery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuery.Click
            Call QueryMain()
    End Sub

    Private Sub 基本項目設定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetItem.Click
        ' Opens the category master non-modally; the grids are not re-queried when it closes.
        Dim dlg As New frmMasterCatg

        dlg.Show()
    End Sub

  Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Dim dlg As New frmPlanInput
    ''SetModeにて処理を

    dlg.SetMode("Add")
    dlg.ShowDialog()

  End Sub

    Private Sub btnMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMonth.Click
        ' SetDate runs first, so Button1_Click works with the dates for the current month.
        SetDate("NOW")
        Call Button1_Click(sender, e)
    End Sub

    Private Sub btnPreM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreM.Click
        ' Same order, with "PREV" passed to SetDate before Button1_Click runs.
        SetDate("PREV")
        Call Button1_Click(sender, e)
    End Sub

    Private Sub btnNextM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextM.Click
        ' Same order, with "NEXT" passed to SetDate before Button1_Click runs.
        SetDate("NEXT")
        Call Button1_Click(sender, e)
    End Sub

    Private Sub ucMainIncome_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
