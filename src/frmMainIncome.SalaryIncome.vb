' Builds the salary-income summary for one year: QueryMainIncome runs a grouped OleDb query for
' the first half, the second half or both, and binds the result to DataGridView3 with one column
' per month plus a total. It then adds every row of that grid into row 0 of DataGridView5 and
' writes row 0 minus row 1 into row 2. The remaining handlers keep DataGridView3, DataGridView4
' and DataGridView5 lined up by column index, for width and horizontal scroll, so the three grids
' read as one table. The connection and adapter are the form-level fields cn and da.
Imports System.Data.OleDb
Imports System.Text
Partial Public Class frmMainIncome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The column layout depends on chkFistHalf2 and chkLaterHalf2: label, hidden key, then 6 or 12
    ''' month columns, then the total. The formatting code and the footer sums count columns by the
    ''' same rule, so the SQL and the grid setup must change together.
    ''' </summary>
    Private Sub QueryMainIncome()
        '総収入額看板表用データホルダー
        Dim ds As DataSet

        '総収入額看板表用カラム
        Dim iCol, iCol4 As Integer
        Dim iRow As Integer = 1

        ' Binding an empty DataSet clears the previous result from the grid before the new query
        ' runs.
        ds = New DataSet
        ds.Clear()
        Me.DataGridView3.DataSource = ds

        ds = New DataSet("t_salary")

        Dim i, ii As Integer
        Dim iLastRow As Integer

        Dim sql As New Text.StringBuilder
        Dim sDateFrom As String = Nothing
        Dim sDateTo As String = Nothing

        Dim j As Integer
        Try
            ' sm.c2 becomes the visible label and sm.c5 the hidden sort key. MID(M21.c7,6,2) reads
            ' the month from a yyyy/MM/dd text date, so "2023/04/15" gives "04" and adds to S4
            ' only.
            sql.Append("SELECT sm.c2,sm.c5")
            If Me.chkFistHalf2.Checked = True Then
                sql.Append(",SUM(IIF(MID(M21.c7,6,2) = '01',s.amount,0)) AS S1")
                sql.Append(",SUM(IIF(MID(M21.c7,6,2) = '02',s.amount,0)) AS S2")
                sql.Append(",SUM(IIF(MID(M21.c7,6,2) = '03',s.amount,0)) AS S3")
                sql.Append(",SUM(IIF(MID(M21.c7,6,2) = '04',s.amount,0)) AS S4")
                sql.Append(",SUM(IIF(MID(M21.c7,6,2) = '05',s.amount,0)) AS S5")
                sql.Append(",SUM(IIF(MID(M21.c7,6,2) = '06',s.amount,0)) AS S6")
            End If

            If Me.chkLaterHalf2.Checked = True Then
                sql.Append(",SUM(IIF(MID(M21.c7,6,2) = '07',s.amount,0)) AS S7")
                sql.Append(",SUM(IIF(MID(M21.c7,6,2) = '08',s.amount,0)) AS S8")
                sql.Append(",SUM(IIF(MID(M21.c7,6,2) = '09',s.amount,0)) AS S9")
                sql.Append(",SUM(IIF(MID(M21.c7,6,2) = '10',s.amount,0)) AS S10")
                sql.Append(",SUM(IIF(MID(M21.c7,6,2) = '11',s.amount,0)) AS S11")
                sql.Append(",SUM(IIF(MID(M21.c7,6,2) = '12',s.amount,0)) AS S12")
            End If
            ' With both halves the total is the plain sum. With one half the total is limited to
            ' months up to '06' or from '07', matching the date range set below.
            If Me.chkFistHalf2.Checked = True And Me.chkLaterHalf2.Checked = True Then
                sql.Append(",SUM(s.amount) AS Total")
            ElseIf Me.chkFistHalf2.Checked = True Then
                sql.Append(",SUM(IIF( MID(M21.C7,6,2) <= '06' ,s.amount,0)) AS Total")
            ElseIf Me.chkLaterHalf2.Checked = True Then
                sql.Append(",SUM(IIF( MID(M21.C7,6,2) >= '07' ,s.amount,0)) AS Total")
            End If

            ' The tables are joined through WHERE conditions. Only M21 rows with c13 above 0 that
            ' match a salary item, and only master rows with c6 = 0, are counted.
            sql.Append(" FROM M21 M21,t_salary s ,t_salary_mas sm ")
            sql.Append(" WHERE M21.c13 > 0")

            ' The dates are compared as text, so the upper bound is exclusive. For year 2023 with
            ' both halves the range is 2023/01/01 up to 2024/01/01.
            If Me.chkFistHalf2.Checked = True And Me.chkLaterHalf2.Checked = True Then
                sDateFrom = Me.txtYear2.Text & "/01/01"
                ' txtYear2.Text + 1 converts the text to a number before the & concatenation, so
                ' "2023" becomes "2024/01/01". Non-numeric text throws here and is reported by the
                ' Catch.
                sDateTo = Me.txtYear2.Text + 1 & "/01/01"
                sql.Append(" AND M21.c7 >= ?")
                sql.Append(" AND M21.c7 < ?")
            ElseIf Me.chkFistHalf2.Checked = True Then
                sDateFrom = Me.txtYear2.Text & "/01/01"
                sDateTo = Me.txtYear2.Text & "/07/01"
                sql.Append(" AND M21.c7 >= ?")
                sql.Append(" AND M21.c7 < ?")
            ElseIf Me.chkLaterHalf2.Checked = True Then
                sDateFrom = Me.txtYear2.Text & "/07/01"
                sDateTo = Me.txtYear2.Text + 1 & "/01/01"
                sql.Append(" AND M21.c7 >= ?")
                sql.Append(" AND M21.c7 < ?")
            End If
            sql.Append(" AND M21.c13=s.itemid")
            sql.Append(" AND s.itemname=sm.c1")

            sql.Append(" AND sm.c6=0")

            sql.Append(" Group BY sm.c2,sm.c5")

            sql.Append(" ORDER BY sm.c5")

            ' The connection stays open past the Try and is closed only after the footer rows are
            ' computed.
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()

            'データアダプター設定
            da = New OleDbDataAdapter(sql.ToString, cn)
            ' OleDb parameters are positional, so DateFrom must be added before DateTo to match
            ' the two ? marks. With neither box checked, no date filter and no parameters are
            ' used.
            If sDateFrom IsNot Nothing Then
                da.SelectCommand.Parameters.AddWithValue("@DateFrom", sDateFrom)
                da.SelectCommand.Parameters.AddWithValue("@DateTo", sDateTo)
            End If
            da.Fill(ds, "t_salary")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            Return
        End Try

        ' The column order is the SELECT order, so index 0 is sm.c2 and index 1 is sm.c5.
        DataGridView3.DataSource = ds.Tables("t_salary")
        DataGridView3.ReadOnly = True

        DataGridView3.ColumnHeadersHeight = 40
        iCol = 0

        DataGridView3.Columns(iCol).HeaderText = "収入-支給項目"
        DataGridView3.Columns(iCol).Width = 100
        iCol = iCol + 1
        ' The sort key column is hidden but still counts when columns are indexed.
        DataGridView3.Columns(iCol).Visible = False

        ' iCol moves forward one column per month, so after both blocks it points at the last
        ' month column.
        If Me.chkFistHalf2.Checked = True Then
            iCol = iCol + 1
            DataGridView3.Columns(iCol).HeaderText = "1月合計"
            DataGridView3.Columns(iCol).Width = 60
            DataGridView3.Columns(iCol).DefaultCellStyle.Format = "c"
            iCol = iCol + 1
            DataGridView3.Columns(iCol).HeaderText = "2月合計"
            DataGridView3.Columns(iCol).Width = 60
            DataGridView3.Columns(iCol).DefaultCellStyle.Format = "c"
            iCol = iCol + 1
            DataGridView3.Columns(iCol).HeaderText = "3月合計"
            DataGridView3.Columns(iCol).Width = 60
            DataGridView3.Columns(iCol).DefaultCellStyle.Format = "c"
            iCol = iCol + 1
            DataGridView3.Columns(iCol).HeaderText = "4月合計"
            DataGridView3.Columns(iCol).Width = 60
            DataGridView3.Columns(iCol).DefaultCellStyle.Format = "c"
            iCol = iCol + 1
            DataGridView3.Columns(iCol).HeaderText = "5月合計"
            DataGridView3.Columns(iCol).Width = 60
            DataGridView3.Columns(iCol).DefaultCellStyle.Format = "c"
            iCol = iCol + 1
            DataGridView3.Columns(iCol).HeaderText = "6月合計"
            DataGridView3.Columns(iCol).Width = 60
            DataGridView3.Columns(iCol).DefaultCellStyle.Format = "c"
        End If


        If Me.chkLaterHalf2.Checked = True Then
            iCol = iCol + 1
            DataGridView3.Columns(iCol).HeaderText = "7月合計"
            DataGridView3.Columns(iCol).Width = 60
            DataGridView3.Columns(iCol).DefaultCellStyle.Format = "c"
            iCol = iCol + 1
            DataGridView3.Columns(iCol).HeaderText = "8月合計"
            DataGridView3.Columns(iCol).Width = 60
            DataGridView3.Columns(iCol).DefaultCellStyle.Format = "c"
            iCol = iCol + 1
            DataGridView3.Columns(iCol).HeaderText = "9月合計"
            DataGridView3.Columns(iCol).Width = 60
            DataGridView3.Columns(iCol).DefaultCellStyle.Format = "c"
            iCol = iCol + 1
            DataGridView3.Columns(iCol).HeaderText = "10月合計"
            DataGridView3.Columns(iCol).Width = 60
            DataGridView3.Columns(iCol).DefaultCellStyle.Format = "c"
            iCol = iCol + 1
            DataGridView3.Columns(iCol).HeaderText = "11月合計"
            DataGridView3.Columns(iCol).Width = 60
            DataGridView3.Columns(iCol).DefaultCellStyle.Format = "c"
            iCol = iCol + 1
            DataGridView3.Columns(iCol).HeaderText = "12月合計"
            DataGridView3.Columns(iCol).Width = 60
            DataGridView3.Columns(iCol).DefaultCellStyle.Format = "c"
        End If

        ' After this step iCol is the index of the total column, the last column of the grid.
        Dim strHead As String = "総計"
        iCol = iCol + 1
        DataGridView3.Columns(iCol).HeaderText = strHead
        DataGridView3.Columns(iCol).Width = 80
        DataGridView3.Columns(iCol).DefaultCellStyle.Format = "c"

        DataGridView3.RowHeadersWidth = 4
        DataGridView3.ColumnHeadersHeight = 25


        iLastRow = DataGridView3.Rows.GetLastRow(DataGridViewElementStates.Visible)

        ' Sorting is turned off on every column so rows stay in the ORDER BY sm.c5 order.
        For i = 0 To iCol

            DataGridView3.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable

        Next

        DataGridView3.ColumnHeadersVisible = True

        ' Summing starts at column iRow + 1 = 2, which skips the label and the hidden key. Each
        ' value is added onto what row 0 of DataGridView5 already holds, and this requires
        ' DataGridView5 to share DataGridView3's column layout.
        For ii = 0 To DataGridView3.Rows.Count - 1
            For iCol4 = iRow + 1 To DataGridView3.ColumnCount - 1
                With DataGridView5.Rows(0).Cells(iCol4)
                    .Value = .Value + DataGridView3.Rows(ii).Cells(iCol4).Value
                End With
            Next
        Next

        ' Row 2 is row 0 minus row 1 in each money column. For example, 300000 supplied minus
        ' 50000 in row 1 gives 250000. The loop bound comes from DataGridView4's column count.
        For iCol4 = iRow + 1 To DataGridView4.ColumnCount - 1
            DataGridView5.Rows(2).Cells(iCol4).Value = DataGridView5.Rows(0).Cells(iCol4).Value - DataGridView5.Rows(1).Cells(iCol4).Value
        Next
        DataGridView5.Rows(0).Cells(0).Value = "支給項目合計"
        DataGridView5.Rows(1).Cells(0).Value = "控除項目合計"
        DataGridView5.Rows(2).Cells(0).Value = "手取額合計"

        ' Closed here, after the query, instead of in the Try block.
        cn.Close()
        j = DataGridView3.ColumnHeadersHeight * IIf(DataGridView3.Rows.Count < 8, DataGridView3.Rows.Count + 2, 10)

    End Sub

    ''' <summary>
    ''' Clicking the salary tab and giving it focus both run Button5_Click, so every route takes the
    ''' same path.
    ''' </summary>
    Private Sub TabPage1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSalary.Click
        Button5_Click(sender, e)
    End Sub

    Private Sub TabPage1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSalary.GotFocus
        Button5_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Only when bColmnSize is True, a width change in DataGridView5 is copied to the same column
    ''' index in the other two grids. Each of the three handlers does the same for its own grid.
    ''' </summary>
    Private Sub DataGridView5_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView5.ColumnWidthChanged

        If bColmnSize AndAlso e.Column.Index >= 0 AndAlso DataGridView3.Columns.Count > 0 AndAlso DataGridView4.Columns.Count > 0 Then
            DataGridView3.Columns(e.Column.Index).Width = DataGridView5.Columns(e.Column.Index).Width
            DataGridView4.Columns(e.Column.Index).Width = DataGridView5.Columns(e.Column.Index).Width
        End If

    End Sub

    Private Sub DataGridView3_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView3.ColumnWidthChanged

        ' The other two grids must already have columns, which is not the case before the first
        ' query has bound them.
        If bColmnSize AndAlso e.Column.Index >= 0 AndAlso DataGridView4.Columns.Count > 0 AndAlso DataGridView5.Columns.Count > 0 Then
            DataGridView4.Columns(e.Column.Index).Width = DataGridView3.Columns(e.Column.Index).Width
            DataGridView5.Columns(e.Column.Index).Width = DataGridView3.Columns(e.Column.Index).Width
        End If

    End Sub


    Private Sub DataGridView4_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView4.ColumnWidthChanged

        If bColmnSize AndAlso e.Column.Index >= 0 AndAlso DataGridView3.Columns.Count > 0 AndAlso DataGridView5.Columns.Count > 0 Then
            DataGridView3.Columns(e.Column.Index).Width = DataGridView4.Columns(e.Column.Index).Width
            DataGridView5.Columns(e.Column.Index).Width = DataGridView4.Columns(e.Column.Index).Width
        End If

    End Sub

    ''' <summary>
    ''' Scrolling DataGridView5 is the only event that moves the other two grids' horizontal offset,
    ''' so it acts as the scroll driver.
    ''' </summary>
    Private Sub DataGridView5_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DataGridView5.Scroll
        DataGridView3.HorizontalScrollingOffset = Me.DataGridView5.HorizontalScrollingOffset
        DataGridView4.HorizontalScrollingOffset = Me.DataGridView5.HorizontalScrollingOffset
    End Sub
End Class
