' Shows, for a chosen year and half-year, each family's charge total, usage total, balance and
' per-month charges, built from one UNION query over M4, T_CHARGE and M2. Double-clicking a month
' cell loads that family's usage lines and charge entries for that month into two detail grids.
' The grid can be exported to CSV or printed page by page through PrintControl1, using a report
' file picked from the half-year checkboxes. Each query replaces the shared cn and da fields with
' a fresh connection and adapter. btnPrint_Click must set iPageNumber, iReport and strReport
' before PrintReport runs once per page.
Option Explicit On

Imports SimpleDictVB


Public Class frmCharge
    ''' <summary>
    ''' Print mode flag: set to "tbDetail" on load and when tab 0 is clicked, and to "tbList" for
    ''' tab 1. PrintReport fills the report table only when it is "tbDetail".
    ''' </summary>
    Dim strTb As String
    Dim strToday As String
    ''' <summary>
    ''' Year and month number held as strings. The month buttons join them as "yyyy/m/01", parse
    ''' that and step it with DateAdd.
    ''' </summary>
    Dim strYear As String
    Dim strMonth As String
    ''' <summary>
    ''' Replaced by a new connection in every query method, and closed at the end of that method or
    ''' in its Catch block.
    ''' </summary>
    Dim cn As OleDb.OleDbConnection
    Dim da As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Read by SetDate: "1" or an empty value selects the current month, and "2" selects the
    ''' previous month.
    ''' </summary>
    Dim strThisMonth As String
    Dim strPrevMonth As String
    Dim strNextMonth As String
    Dim bDetail As Boolean
    ''' <summary>
    ''' Filled from CommonString.strCon in New before InitializeComponent, so it is ready before the
    ''' Load handler runs queries.
    ''' </summary>
    Dim CONNSTRING As String
    Dim bTab As Boolean

    ''' <summary>
    ''' Runs once from the Load handler before QueryMain. SetYear must come before QueryMain because
    ''' it fills txtYear and both half-year checkboxes, which the query text and its parameters are
    ''' built from. The frmShow instance is shown and closed at once.
    ''' </summary>
    Private Sub InitLoad()

        Dim frmsub As New frmShow
        frmsub.Show()
        frmsub.Close()

        Call SetDate()
        Call SetYear()
        Call SetupDataGridView()
        Call PopulateDataGridView()
        Call QueryMainDv3()
        Call QueryMainDv4()
    End Sub

    ''' <summary>
    ''' Paints one tab header. It fills the tab bounds with the page's back color, then draws the
    ''' page title vertically (DirectionVertical) in the page's fore color. Both brushes are
    ''' disposed after drawing.
    ''' </summary>
    Private Sub TabControl1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)

        'インデックスiのタブについて処理
        Dim bColorBrush As Brush, fColorBrush As Brush
        Dim tabCtl As TabControl = _
         CType(sender, TabControl)
        ' e.Index is the tab currently being drawn, so each tab is painted with its own page's
        ' colors and text.
        Dim tp As TabPage = tabCtl.TabPages(e.Index)
        Dim strTitle As String = tp.Text
        Dim drawFormat As New StringFormat()
        drawFormat.FormatFlags = StringFormatFlags.DirectionVertical

        'タブの背景を塗る
        bColorBrush = New SolidBrush(tp.BackColor)
        e.Graphics.FillRectangle(bColorBrush, e.Bounds)

        '文字列を描く
        fColorBrush = New SolidBrush(tp.ForeColor)
        e.Graphics.DrawString(strTitle, tp.Font, fColorBrush, e.Bounds, drawFormat)

        fColorBrush.Dispose()
        bColorBrush.Dispose()

    End Sub
    Private Sub SetYear()
        ' Today.Year and Today.Month are converted implicitly to strings for the month-step
        ' buttons. txtYear.Value then converts the year string back to a number.
        strYear = Today.Year
        strMonth = Today.Month
        txtYear.Value = strYear
        ' Both halves start checked, so the first query covers January to December. The checkbox
        ' handlers then keep at least one of them checked.
        chkLaterHalf.Checked = True
        chkFistHalf.Checked = True
    End Sub
    ''' <summary>
    ''' Sets strToday to the first day of the selected month, formatted as "yyyy/MM/01". It also
    ''' works out the last day of that month by subtracting one day from the first of the next
    ''' month.
    ''' </summary>
    Private Sub SetDate()

        Dim dayfrom As String
        Dim dayTo As String
        Dim curmonth As Integer
        Dim curyear As Integer
        Dim sday As Integer

        ' Example for 2019-03-15: dayfrom "03" gives strToday "2019/03/01". curmonth 4 gives
        ' "2019/4/01", one day back is 2019/03/31, so sday is 31 and dayTo becomes "2019/03/31".
        If strThisMonth = "1" Or strThisMonth = "" Then
            dayfrom = Today.Month
            ' Len works on the month text, so a single digit gets a leading zero: "3" becomes
            ' "03", while "11" stays as it is.
            dayfrom = IIf(Len(dayfrom) < 2, "0" & dayfrom, dayfrom)
            strToday = Today.Year & "/" & dayfrom & "/01"

            curmonth = Today.Month + 1
            curyear = Today.Year

            ' When the next month passes 12, it wraps to January of the following year before the
            ' month is parsed.
            If (curmonth > 12) Then
                curmonth = 1
                curyear = curyear + 1
            End If
            dayTo = curyear & "/" & curmonth & "/01"

            dayTo = DateAdd(DateInterval.Day, -1, CDate(dayTo))
            curmonth = CType(dayTo, Date).Month
            sday = CType(dayTo, Date).Day


            dayfrom = IIf(Len(curmonth.ToString) < 2, "0" & curmonth.ToString, curmonth)
            dayTo = curyear & "/" & dayfrom & "/" & sday

        ElseIf strThisMonth = "2" Then

            ' Previous-month branch. January goes back to 12 of the prior year. Example for
            ' 2019-03-15: strToday "2019/02/01", and "2019/3/01" minus one day gives sday 28.
            curmonth = Today.Month - 1
            curyear = Today.Year
            If (curmonth = 0) Then
                curmonth = 12
                curyear = curyear - 1
            End If

            dayfrom = IIf(Len(curmonth.ToString) < 2, "0" & curmonth, curmonth)

            strToday = curyear & "/" & dayfrom & "/01"
            dayTo = Today.Year & "/" & Today.Month & "/01"

            dayTo = DateAdd(DateInterval.Day, -1, CDate(dayTo))
            curmonth = CType(dayTo, Date).Month
            sday = CType(dayTo, Date).Day


            dayfrom = IIf(Len(curmonth.ToString) < 2, "0" & curmonth.ToString, curmonth)
            dayTo = curyear & "/" & dayfrom & "/" & sday

        End If

    End Sub
    
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Load sequence: the initial lists and checkbox state, then the main grid, then an empty
    ''' window caption and detail print mode. Last, the keyword list is filled for autocompletion.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitLoad()
        QueryMain()
        Dim sSum As Integer
        sSum = QuerySum()
        Me.Text = ""

        strTb = "tbDetail"

        Dim dsKeyword As DataSet
        Dim comDP As ComDataProc
        'オートコンプリート機能　用のコレクション作成

        autoCompList = New AutoCompleteStringCollection()
        Dim iRow As Integer
        ' Each row's first column from GetKeyWorld becomes one autocomplete entry. Any exception
        ' is swallowed, so the form still opens without keywords.
        Try
            dsKeyword = New DataSet
            comDP = New ComDataProc
            dsKeyword = comDP.GetKeyWorld()
            If Not (dsKeyword Is Nothing) Then
                While (iRow < (dsKeyword.Tables(0).Rows.Count()))
                    autoCompList.Add(dsKeyword.Tables(0).Rows(iRow).Item(0).ToString)
                    iRow = iRow + 1
                End While
            End If
        Catch excp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds a two-part UNION query. The first part lists M4 families (KUBUN 'F') that have no
    ''' T_CHARGE rows, with zeros in every amount column. The second part sums each family's
    ''' T_CHARGE amounts for the chosen range, with per-month sums and a usage total taken from M2.
    ''' Both parts must yield the same number of columns, so each zero placeholder is added under
    ''' the same checkbox conditions as its matching real column.
    ''' </summary>
    Private Sub QueryMain()
        Dim ds As New DataSet()


        Dim yearIndex As Integer = 2


        ds.Clear()
        ' Binds the grid to an empty DataSet first, so the previous column layout is dropped
        ' before columns that may differ are bound.
        DataGridView2.DataSource = ds
        ds = New DataSet("M2")
        Dim strCn2 As String
        Dim iCountTo As Integer
        Dim iRow As Integer
        Dim prmList As New ArrayList
        Try
            '全ての家族を表示するためにSQLを組み替えた　20080705
            strCn2 = "SELECT F.id,F.name "
            If chkFistHalf.Checked And chkLaterHalf.Checked Then
                strCn2 = strCn2 & ",0 AS Total"
            ElseIf chkFistHalf.Checked Then
                strCn2 = strCn2 & ",0 AS Total"
            ElseIf chkLaterHalf.Checked Then
                strCn2 = strCn2 & ",0 AS Total"
            End If
            strCn2 = strCn2 & ",0 AS PAYTOTAL"
            ' Placeholder for the balance column that the second part computes as Total minus
            ' PAYTOTAL.
            strCn2 = strCn2 & ",0 "


            If chkFistHalf.Checked Then
                strCn2 = strCn2 & ",0 AS S1"
                strCn2 = strCn2 & ",0 AS S2"
                strCn2 = strCn2 & ",0 AS S3"
                strCn2 = strCn2 & ",0 AS S4"
                strCn2 = strCn2 & ",0 AS S5"
                strCn2 = strCn2 & ",0 AS S6"

            End If

            If chkLaterHalf.Checked Then
                strCn2 = strCn2 & ",0  AS S7"
                strCn2 = strCn2 & ",0 AS S8"
                strCn2 = strCn2 & ",0 AS S9"
                strCn2 = strCn2 & ",0 AS S10"
                strCn2 = strCn2 & ",0 AS S11"
                strCn2 = strCn2 & ",0 AS S12"
            End If
            strCn2 = strCn2 & " FROM M4 F WHERE  F.KUBUN ='F' AND F.ID NOT IN (SELECT FAMILYID FROM T_CHARGE GROUP BY FAMILYID)"

            'チャージしているデータ抽出
            strCn2 = strCn2 & " UNION "


            ' The family name comes from a correlated subquery on M4, which keeps the GROUP BY
            ' down to FAMILYID alone.
            strCn2 = strCn2 & " SELECT A.FAMILYID,( SELECT B.name FROM M4 B WHERE B.ID = A.FAMILYID AND B.KUBUN ='F') "
            If chkFistHalf.Checked And chkLaterHalf.Checked Then
                strCn2 = strCn2 & ",SUM(amount) AS Total"
            ElseIf chkFistHalf.Checked Then
                ' MID(amountdate,6,2) takes the month digits from text stored as "yyyy/MM/dd", so
                ' "2019/03/05" gives "03". These string comparisons rely on months being
                ' zero-padded.
                strCn2 = strCn2 & ",SUM(IIF( MID(amountdate,6,2) <= '06' ,amount,0)) AS Total"
            ElseIf chkLaterHalf.Checked Then
                strCn2 = strCn2 & ",SUM(IIF( MID(amountdate,6,2) >= '07' ,amount,0)) AS Total"
            End If


            ' PAYTOTAL sums M2.C6 for the family (C8) over the same date range on C7. This
            ' subquery always ends with the online = '○' condition, the same condition the detail
            ' query uses.
            strCn2 = strCn2 & ",( "
            strCn2 = strCn2 & " SELECT sum(C.C6) FROM M2 C WHERE C.C8 = A.FAMILYID "
            If chkFistHalf.Checked And chkLaterHalf.Checked Then
                ' OleDb parameters are positional, so prmList must follow the order in which "?"
                ' appears in the text. Here that means the subquery's two dates first, then the
                ' outer WHERE's two.
                strCn2 = strCn2 & " AND C7 >= ?"
                prmList.Add(txtYear.Text & "/01/01")
                strCn2 = strCn2 & " AND C7 < ?"
                ' Here + binds before &, and the year text is converted to a number. For year
                ' "2019" this gives 2020 and then "2020/01/01", an exclusive upper bound.
                prmList.Add(txtYear.Text + 1 & "/01/01")
            ElseIf chkFistHalf.Checked Then
                strCn2 = strCn2 & " AND C7 >= ?"
                prmList.Add(txtYear.Text & "/01/01")
                strCn2 = strCn2 & " AND C7 < ?"
                prmList.Add(txtYear.Text & "/07/01")
            ElseIf chkLaterHalf.Checked Then
                strCn2 = strCn2 & " AND C7 >= ?"
                prmList.Add(txtYear.Text & "/07/01")
                strCn2 = strCn2 & " AND C7 < ?"
                prmList.Add(txtYear.Text + 1 & "/01/01")
            End If
            ' rbtnJyogai keeps only rows whose online mark is not '○', and rbtnOnly keeps only
            ' rows with '○'. With neither selected, no online filter is added.
            If rbtnJyogai.Checked Then
                strCn2 = strCn2 & " AND online <> '○'"
            ElseIf rbtnOnly.Checked Then
                strCn2 = strCn2 & " AND online = '○'"
            End If
            strCn2 = strCn2 & " AND online = '○'"
            strCn2 = strCn2 & ") AS PAYTOTAL"
            ' IIF turns a missing PAYTOTAL (a family with no M2 rows gives Null) into 0, so the
            ' balance equals Total.
            strCn2 = strCn2 & ",Total - IIF(PAYTOTAL,PAYTOTAL,0)"

            If chkFistHalf.Checked Then
                strCn2 = strCn2 & ",SUM(IIF(MID(amountdate,6,2) = '01',amount,0)) AS S1"
                strCn2 = strCn2 & ",SUM(IIF(MID(amountdate,6,2) = '02',amount,0)) AS S2"
                strCn2 = strCn2 & ",SUM(IIF(MID(amountdate,6,2) = '03',amount,0)) AS S3"
                strCn2 = strCn2 & ",SUM(IIF(MID(amountdate,6,2) = '04',amount,0)) AS S4"
                strCn2 = strCn2 & ",SUM(IIF(MID(amountdate,6,2) = '05',amount,0)) AS S5"
                strCn2 = strCn2 & ",SUM(IIF(MID(amountdate,6,2) = '06',amount,0)) AS S6"
            End If

            If chkLaterHalf.Checked Then
                strCn2 = strCn2 & ",SUM(IIF(MID(amountdate,6,2) = '07',amount,0)) AS S7"
                strCn2 = strCn2 & ",SUM(IIF(MID(amountdate,6,2) = '08',amount,0)) AS S8"
                strCn2 = strCn2 & ",SUM(IIF(MID(amountdate,6,2) = '09',amount,0)) AS S9"
                strCn2 = strCn2 & ",SUM(IIF(MID(amountdate,6,2) = '10',amount,0)) AS S10"
                strCn2 = strCn2 & ",SUM(IIF(MID(amountdate,6,2) = '11',amount,0)) AS S11"
                strCn2 = strCn2 & ",SUM(IIF(MID(amountdate,6,2) = '12',amount,0)) AS S12"
            End If


            ' The WHERE clause always gets a date range, because the checkbox handlers never allow
            ' both halves to be unchecked.
            strCn2 = strCn2 & " FROM T_CHARGE A  WHERE "
            If chkFistHalf.Checked And chkLaterHalf.Checked Then
                strCn2 = strCn2 & " amountdate >= ?"
                prmList.Add(txtYear.Text & "/01/01")
                strCn2 = strCn2 & " AND amountdate < ?"
                prmList.Add(txtYear.Text + 1 & "/01/01")
            ElseIf chkFistHalf.Checked Then
                strCn2 = strCn2 & " amountdate >= ?"
                prmList.Add(txtYear.Text & "/01/01")
                strCn2 = strCn2 & " AND amountdate < ?"
                prmList.Add(txtYear.Text & "/07/01")
            ElseIf chkLaterHalf.Checked Then
                strCn2 = strCn2 & " amountdate >= ?"
                prmList.Add(txtYear.Text & "/07/01")
                strCn2 = strCn2 & " AND amountdate < ?"
                prmList.Add(txtYear.Text + 1 & "/01/01")
            End If

            If rbtnJyogai.Checked Then
                strCn2 = strCn2 & " AND online <> '○'"
            ElseIf rbtnOnly.Checked Then
                strCn2 = strCn2 & " AND online = '○'"
            End If
            strCn2 = strCn2 & " GROUP BY FAMILYID"

            cn = New OleDb.OleDbConnection(CONNSTRING)
            cn.Open()
            da = New OleDb.OleDbDataAdapter(strCn2, cn)
            For Each prmValue As Object In prmList
                da.SelectCommand.Parameters.AddWithValue("?", prmValue)
            Next
            da.Fill(ds, "M2")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            Return
        End Try

        ' Columns are set up by position, so this sequence must match the SELECT order: id
        ' (hidden), name, Total, PAYTOTAL, balance, then the month columns. Both halves give 17
        ' columns (last index 16), and one half gives 11 (last index 10).
        DataGridView2.DataSource = ds.Tables("M2")
        DataGridView2.ReadOnly = True
        DataGridView2.ColumnHeadersHeight = 40
        iCountTo = 0
        ' The hidden id column is still read by the double-click handler and Button1_Click_2 as
        ' the family id.
        DataGridView2.Columns(iCountTo).Visible = False
        iCountTo = iCountTo + 1
        DataGridView2.Columns(iCountTo).HeaderText = "氏名"
        DataGridView2.Columns(iCountTo).Width = 100
        iCountTo = iCountTo + 1
        DataGridView2.Columns(iCountTo).HeaderText = "チャージ合計"
        DataGridView2.Columns(iCountTo).Width = 80
        
        
        DataGridView2.Columns(iCountTo).DefaultCellStyle.Format = "c"

        iCountTo = iCountTo + 1
        DataGridView2.Columns(iCountTo).HeaderText = "利用合計"
        DataGridView2.Columns(iCountTo).Width = 80
        DataGridView2.Columns(iCountTo).DefaultCellStyle.Format = "c"

        iCountTo = iCountTo + 1
        DataGridView2.Columns(iCountTo).HeaderText = "チャージ残高"
        DataGridView2.Columns(iCountTo).Width = 80
        DataGridView2.Columns(iCountTo).DefaultCellStyle.Format = "c"
        If chkFistHalf.Checked Then
            'Charge
            iCountTo = iCountTo + 1
            DataGridView2.Columns(iCountTo).HeaderText = "1月チャージ"
            DataGridView2.Columns(iCountTo).Width = 68
            DataGridView2.Columns(iCountTo).DefaultCellStyle.Format = "c"

            iCountTo = iCountTo + 1
            DataGridView2.Columns(iCountTo).HeaderText = "2月チャージ"
            DataGridView2.Columns(iCountTo).Width = 68
            DataGridView2.Columns(iCountTo).DefaultCellStyle.Format = "c"

            iCountTo = iCountTo + 1
            DataGridView2.Columns(iCountTo).HeaderText = "3月チャージ"
            DataGridView2.Columns(iCountTo).Width = 68
            DataGridView2.Columns(iCountTo).DefaultCellStyle.Format = "c"

            iCountTo = iCountTo + 1
            DataGridView2.Columns(iCountTo).HeaderText = "4月チャージ"
            DataGridView2.Columns(iCountTo).Width = 68

            DataGridView2.Columns(iCountTo).DefaultCellStyle.Format = "c"

            iCountTo = iCountTo + 1
            DataGridView2.Columns(iCountTo).HeaderText = "5月チャージ"
            DataGridView2.Columns(iCountTo).Width = 68
            DataGridView2.Columns(iCountTo).DefaultCellStyle.Format = "c"

            iCountTo = iCountTo + 1
            DataGridView2.Columns(iCountTo).HeaderText = "6月チャージ"
            DataGridView2.Columns(iCountTo).Width = 68
            DataGridView2.Columns(iCountTo).DefaultCellStyle.Format = "c"
   
        End If

        If chkLaterHalf.Checked Then
            ''後期分
            iCountTo = iCountTo + 1
            DataGridView2.Columns(iCountTo).HeaderText = "7月チャージ"
            DataGridView2.Columns(iCountTo).Width = 68
            DataGridView2.Columns(iCountTo).DefaultCellStyle.Format = "c"
            iCountTo = iCountTo + 1
            DataGridView2.Columns(iCountTo).HeaderText = "8月チャージ"
            DataGridView2.Columns(iCountTo).Width = 68
            DataGridView2.Columns(iCountTo).DefaultCellStyle.Format = "c"
            iCountTo = iCountTo + 1
            DataGridView2.Columns(iCountTo).HeaderText = "9月チャージ"
            DataGridView2.Columns(iCountTo).Width = 68
            DataGridView2.Columns(iCountTo).DefaultCellStyle.Format = "c"
            iCountTo = iCountTo + 1
            DataGridView2.Columns(iCountTo).HeaderText = "10月チャージ"
            DataGridView2.Columns(iCountTo).Width = 75
            DataGridView2.Columns(iCountTo).DefaultCellStyle.Format = "c"
            iCountTo = iCountTo + 1
            DataGridView2.Columns(iCountTo).HeaderText = "11月チャージ"
            DataGridView2.Columns(iCountTo).Width = 75
            DataGridView2.Columns(iCountTo).DefaultCellStyle.Format = "c"
            iCountTo = iCountTo + 1
            DataGridView2.Columns(iCountTo).HeaderText = "12月チャージ"
            DataGridView2.Columns(iCountTo).Width = 75
            DataGridView2.Columns(iCountTo).DefaultCellStyle.Format = "c"

        End If
        DataGridView2.RowHeadersWidth = 4

        DataGridView2.ColumnHeadersHeight = 25
        ' Every column is made non-sortable. This keeps grid row order equal to DataTable row
        ' order, which the double-click handler relies on when it indexes the table by grid row.
        For iRow = 0 To iCountTo
            DataGridView2.Columns(iRow).SortMode = DataGridViewColumnSortMode.NotSortable

        Next

        Dim iTentou As Integer
        iTentou = DataGridView2.Rows.GetLastRow(DataGridViewElementStates.Visible)

        DataGridView2.ScrollBars = ScrollBars.Both


        cn.Close()
    End Sub
    Function QuerySumPerDay() As ArrayList
        Dim ds As New ArrayList

        Return ds

    End Function
    Function QuerySum() As Integer
        Dim iySum As Integer

        Return iySum
    End Function

    Private Sub SetupDataGridView()
    End Sub

    Private Sub PopulateDataGridView()
    End Sub
    Private Sub QueryMainDtl()
    End Sub
    ''' <summary>
    ''' parmAryLst holds the family id, an inclusive start date and an exclusive end date, all built
    ''' by the double-click handler. It lists M2 usage lines joined to M3 on c2 = c1 with M3.c20 =
    ''' '1', limited to online '○' rows and ordered by date and M3.c5.
    ''' </summary>
    Private Sub QueryMainDtlbyMonth(ByVal parmAryLst As ArrayList)
        Dim ds As New DataSet()
 
        ds.Clear()
        DataGridView4.DataSource = ds
        DataGridView4.ReadOnly = True
        ds = New DataSet("M2")
        Dim strCn2 As String
        Dim iRow As Integer
        Try

            strCn2 = "SELECT M2.c1,M3.c2,M2.c3,M2.c4,M2.c5,M2.c10,M2.c6,M2.c7,M3.c5 AS m3c5,M2.c8"
            strCn2 = strCn2 & ",(SELECT NAME FROM M4 WHERE M4.ID=  M2.c9)"
            strCn2 = strCn2 & ",(SELECT M3.C2 FROM M3 WHERE M3.C1=M2.c12)"
            strCn2 = strCn2 & ",M2.c11 FROM M2,M3 "
            strCn2 = strCn2 & " WHERE M2.c2 = M3.c1 AND M3.c20 ='1' "
            strCn2 = strCn2 & " AND M2.c8 = ?"
            strCn2 = strCn2 & " AND M2.c7 >= ?"
            strCn2 = strCn2 & " AND M2.c7 < ?"
            strCn2 = strCn2 & " AND online = '○'"
            strCn2 = strCn2 & " ORDER BY M2.c7,M3.c5"

            cn = New OleDb.OleDbConnection(CONNSTRING)
            cn.Open()
            da = New OleDb.OleDbDataAdapter(strCn2, cn)
            ' The three values are added in the same order as the three "?" markers: family, then
            ' start, then end.
            da.SelectCommand.Parameters.AddWithValue("?", parmAryLst(0))
            da.SelectCommand.Parameters.AddWithValue("?", parmAryLst(1))
            da.SelectCommand.Parameters.AddWithValue("?", parmAryLst(2))
            da.Fill(ds, "M2")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            Return
        End Try

        DataGridView4.DataSource = ds.Tables("M2")

        ' The SELECT yields 13 columns, indexed 0 to 12. The m3c5 column (8) exists only for
        ' ordering and is hidden, as are the id (0) and column 9.
        DataGridView4.Columns(0).Visible = False
        DataGridView4.Columns(1).HeaderText = "分類項目"
        DataGridView4.Columns(2).HeaderText = "内訳内容"
        DataGridView4.Columns(3).HeaderText = "単価"
        DataGridView4.Columns(3).DefaultCellStyle.Format = "c"
        DataGridView4.Columns(4).HeaderText = "数"
        DataGridView4.Columns(4).Width = 25
        DataGridView4.Columns(5).HeaderText = "単位"
        DataGridView4.Columns(5).Width = 35
        DataGridView4.Columns(6).HeaderText = "合計"
        DataGridView4.Columns(6).DefaultCellStyle.Format = "c"
        DataGridView4.Columns(7).HeaderText = "購入日"
        DataGridView4.Columns(8).Visible = False
        DataGridView4.Columns(9).HeaderText = "利用者"
        DataGridView4.Columns(9).Visible = False
        DataGridView4.Columns(10).HeaderText = "購入先"
        DataGridView4.Columns(11).HeaderText = "支払口座"
        DataGridView4.Columns(12).HeaderText = "備考"
        DataGridView4.ColumnHeadersHeight = 30
        DataGridView4.RowHeadersVisible = False
        For iRow = 0 To 12
            DataGridView4.Columns(iRow).SortMode = DataGridViewColumnSortMode.NotSortable
        Next


        cn.Close()
    End Sub
    ''' <summary>
    ''' Takes the same three values as QueryMainDtlbyMonth and lists that family's T_CHARGE entries
    ''' in the range, oldest first. It applies the same online radio-button filter as the main
    ''' query.
    ''' </summary>
    Private Sub QueryMainDtlbyMonthPay(ByVal parmAryLst As ArrayList)
        Dim ds As New DataSet()

        ds.Clear()
        DataGridView1.DataSource = ds
        DataGridView1.ReadOnly = True
        ds = New DataSet("M2")
        Dim strCn2 As String
        Dim iRow As Integer
        Try

            strCn2 = "SELECT amountdate,amount,online"
            strCn2 = strCn2 & " FROM T_CHARGE "
            strCn2 = strCn2 & " WHERE "
            strCn2 = strCn2 & " familyid = ?"
            strCn2 = strCn2 & " AND amountdate >= ?"
            strCn2 = strCn2 & " AND amountdate < ?"
            If rbtnJyogai.Checked Then
                strCn2 = strCn2 & " AND online <> '○'"
            ElseIf rbtnOnly.Checked Then
                strCn2 = strCn2 & " AND online = '○'"
            End If
            strCn2 = strCn2 & " ORDER BY amountdate"

            cn = New OleDb.OleDbConnection(CONNSTRING)
            cn.Open()
            da = New OleDb.OleDbDataAdapter(strCn2, cn)
            da.SelectCommand.Parameters.AddWithValue("?", parmAryLst(0))
            da.SelectCommand.Parameters.AddWithValue("?", parmAryLst(1))
            da.SelectCommand.Parameters.AddWithValue("?", parmAryLst(2))
            da.Fill(ds, "M2")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            Return
        End Try

        DataGridView1.DataSource = ds.Tables("M2")

        DataGridView1.Columns(0).HeaderText = "チャージ日付"
        DataGridView1.Columns(0).Width = 80
        DataGridView1.Columns(1).HeaderText = "チャージ金額"
        DataGridView1.Columns(1).DefaultCellStyle.Format = "c"
        DataGridView1.Columns(1).Width = 120
        DataGridView1.Columns(2).HeaderText = "オンラインチャージ"
        DataGridView1.Columns(2).Width = 80
        DataGridView1.RowHeadersVisible = False
        ' Only the date and amount columns are made non-sortable, so the online column keeps its
        ' default sort mode.
        For iRow = 0 To 1
            DataGridView1.Columns(iRow).SortMode = DataGridViewColumnSortMode.NotSortable
        Next


        cn.Close()
    End Sub
    ''' <summary>
    ''' Tab 1 switches print mode to "tbList", reloads the M4 'V' list and reruns the main query.
    ''' Tab 0 restores "tbDetail".
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        If Me.TabControl1.SelectedIndex = 1 Then
            strTb = "tbList"
            Call QueryMainDv4sub()
            If bTab Then

            End If
            Call btnQuery_Click(sender, e)

        ElseIf Me.TabControl1.SelectedIndex = 0 Then
            strTb = "tbDetail"
        ElseIf Me.TabControl1.SelectedIndex = 3 Then

        End If
    End Sub
    ''' <summary>
    ''' sKakutei is a local that defaults to False, so the block always runs. frmMainInput is hosted
    ''' as a child control inside this form, placed 100 and 80 pixels in from the bottom-right
    ''' corner.
    ''' </summary>
    Private Sub btnInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sKakutei As Boolean
        If Not (sKakutei) Then
       
            Dim frm2 As New frmMainInput
            frm2.TopLevel = False
            Me.Controls.Add(frm2)
            frm2.Location = New Point(Me.Width - frm2.Width - 100, Me.Height - frm2.Height - 80)

            frm2.ControlBox = False
            frm2.Text = ""
            frm2.Show()
            frm2.BringToFront()
        End If
    End Sub
    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Opens the category form in "Select" mode as a modal dialog.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm2 As New frmMasterCatg
        frm2.SetMode("Select")

        frm2.ShowDialog()
    End Sub
    Private Sub txtC2Name_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

    End Sub
    ''' <summary>
    ''' Marks every key except backspace (Chr(8)) as handled, so characters typed into this box
    ''' never appear.
    ''' </summary>
    Private Sub txtC2Namesub_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If e.KeyChar <> Chr(8) Then
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Both radio handlers recompute strToday from the current value of strThisMonth.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Call SetDate()
    End Sub
    Private Sub rbnPreMonth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call SetDate()
    End Sub
    ''' <summary>
    ''' Returns the date as "yyyy/MM/dd", e.g. "2019/3/5" gives "2019/03/05". Unparseable input
    ''' shows a format hint and returns "".
    ''' </summary>
    Function convDate(ByVal prmDay As String) As String
        Dim strdate As String
        Dim month As String
        Dim day As String
        Dim year As String
        Dim datesub As String

        Try
            ' The text is parsed as a Date with the current culture. Any text that cannot be
            ' parsed raises an exception and goes to the Catch block.
            year = CType(prmDay, Date).Year
            month = CType(prmDay, Date).Month
            day = CType(prmDay, Date).Day

            month = IIf(Len(month) < 2, "0" & month, month)
            day = IIf(Len(day) < 2, "0" & day, day)
            datesub = year & "/" & month & "/" & day
            strdate = datesub

        Catch excp As Exception
            ' The hint's example is the first day of the current month, built in the same
            ' zero-padded form that is expected as input.
            month = Today.Month
            month = IIf(Len(month) < 2, "0" & month, month)
            datesub = Today.Year & "/" & month & "/01"
            MessageBox.Show("日付の入力は必ず(YYYY/MM/DD)形式で入力してください。例：" & datesub, "入力エラー")
            Return ""
        End Try
        Return strdate

    End Function
    Private Sub txtC7_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub txtC7sub_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub chkC3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        
    End Sub
    Private Sub chkC10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
       
    End Sub
    Private Sub chkC9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    
    End Sub
    Private Sub btnC2sub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm2 As New frmMasterCatg
        frm2.SetMode("Select")

        frm2.ShowDialog()
    End Sub

    ''' <summary>
    ''' Rebuilds the main grid using the current year, checkboxes and radio buttons.
    ''' </summary>
    Private Sub btnQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery.Click
        QueryMain()
    End Sub
    Private Sub 基本項目設定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm2 As New frmMasterCatg
        frm2.Show()
    End Sub

    ''' <summary>
    ''' Opens the plan input form in "Add" mode as a modal dialog.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm2 As New frmPlanInput

        frm2.SetMode("Add")
        frm2.ShowDialog()

    End Sub

    ''' <summary>
    ''' Gets the month from the clicked column's header: "3月チャージ" becomes "3", then "03" after
    ''' padding. Headers such as the name or total columns do not reduce to "01" through "12", so
    ''' their string comparison fails and the handler exits.
    ''' </summary>
    Private Sub DataGridView2_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView2.CellMouseDoubleClick
        Dim ListAry As System.Collections.ArrayList = New System.Collections.ArrayList()
        Dim iMonth, iToday As Date
        Dim ids As DataTable
        Dim strRep As String = DataGridView2.Columns(DataGridView2.CurrentCell.ColumnIndex).HeaderText

        strRep = strRep.Replace("月チャージ", "")
        strRep = strRep.PadLeft(2, "0"c)
        If strRep > "12" Or strRep < "01" Then
            Exit Sub
        End If
        ' The DataSource is the DataTable bound by QueryMain. Because sorting is disabled, the
        ' grid row index points to the same table row.
        ids = DataGridView2.DataSource
        ListAry.Add(ids.Rows(DataGridView2.CurrentRow.Index).Item(0))

        ' For year 2019 and "03" the range is 2019/03/01 up to, but not including, 2019/04/01. For
        ' "12" the end rolls over to 2020/01/01.
        iMonth = CDate(txtYear.Text & "/" & strRep & "/01")
        iToday = DateAdd(DateInterval.Month, 1, iMonth)
        ListAry.Add(Format(iMonth, "yyyy/MM/dd"))
        ListAry.Add(Format(iToday, "yyyy/MM/dd"))

        ' Both detail grids are filled from the same family id and date range.
        QueryMainDtlbyMonth(ListAry)
        Call QueryMainDtlbyMonthPay(ListAry)

        Label1.Text = strRep + "月チャージ履歴詳細一覧"
        Label2.Text = strRep + "月利用状況詳細一覧"
        If bDetail Then
    
        End If

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
       
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    
    End Sub

    Private Sub tbDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    
    End Sub
    ''' <summary>
    ''' Resets the month state to today's year and month by way of the first day of the current
    ''' month.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim screat As Date
        screat = CDate(Today.Year & "/" & Today.Month & "/01")
        strYear = screat.Year
        strMonth = screat.Month

        Call RewPaintDv()
    End Sub
    ''' <summary>
    ''' Steps forward one month through DateAdd, so the year rolls over. "2019" and "12" become 2020
    ''' and 1.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim screat, sneyt As Date
        screat = CDate(strYear & "/" & strMonth & "/01")
        sneyt = DateAdd(DateInterval.Month, 1, screat)
        strYear = sneyt.Year
        strMonth = sneyt.Month

        Call RewPaintDv()
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strYear = Today.Year
        strMonth = Today.Month

    End Sub
    Private Sub DataGridViewDate_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub
    ''' <summary>
    ''' Steps back one month the same way. "2019" and "1" become 2018 and 12.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim screat, sneyt As Date
        screat = CDate(strYear & "/" & strMonth & "/01")
        sneyt = DateAdd(DateInterval.Month, -1, screat)
        strYear = sneyt.Year
        strMonth = sneyt.Month
        Call RewPaintDv()
    End Sub
    Private Sub RewPaintDv()

    End Sub
    ''' <summary>
    ''' Writes the main grid, then the usage detail grid, to a file chosen by the user. Only visible
    ''' columns are written, separated by commas with a trailing comma.
    ''' </summary>
    Public Sub btnCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim fileWriter As System.IO.StreamWriter
        Dim sFileContense As String
        Dim sKkt As New SaveFileDialog
        Dim iCnt As Integer


        sKkt.FileName = "支出.csv"
        sKkt.InitialDirectory = "C:\"
        sKkt.Filter = _
            "HTMLファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
        ' FilterIndex 2 selects the second filter entry, which shows all files.
        sKkt.FilterIndex = 2
        'タイトルを設定する
        sKkt.Title = "保存先のファイルを選択してください"
        'ダイアログボックスを閉じる前に現在のディレクトリを復元する
        sKkt.RestoreDirectory = True
        '既存のファイル名を指定した時に警告する
        sKkt.OverwritePrompt = True
        '存在しないパスを指定した時に警告する
        sKkt.CheckPathExists = True


        'ダイアログを表示する
        If sKkt.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'OKボタンがクリックされたとき
            fileWriter = New System.IO.StreamWriter(sKkt.FileName, _
            False, System.Text.Encoding.GetEncoding(932))

            Dim iCnt2 As Integer


            ' The branch depends on which TabPage accepts focus. If tab 0 accepts it, nothing is
            ' written and the file stays empty.
            If TabControl1.TabPages(0).Focus() Then

            ElseIf TabControl1.TabPages(1).Focus() Then

                ' The header line is written only before row 0. Every row is written after a line
                ' break, so rows never end with their own newline.
                For iCnt = 0 To (DataGridView2.Rows.Count - 1)
                    sFileContense = ""
                    If iCnt = 0 Then
                        For iCnt2 = 0 To DataGridView2.ColumnCount - 1
                            If DataGridView2.Columns(iCnt2).Visible Then
                                sFileContense = sFileContense + DataGridView2.Columns(iCnt2).HeaderText + ","

                            End If
                        Next
                    End If
                    fileWriter.Write(sFileContense + vbCrLf)
                    sFileContense = ""
                    For iCnt2 = 0 To DataGridView2.ColumnCount - 1
                        If DataGridView2.Columns(iCnt2).Visible Then
                            sFileContense = sFileContense & (DataGridView2.Rows(iCnt).Cells(iCnt2).Value) & ","
                        End If
                    Next
                    fileWriter.Write(sFileContense)
                Next


                ' Adds a line break after the last summary row so the detail section starts on a
                ' new line.
                If DataGridView2.Rows.Count > 0 Then
                    fileWriter.Write(vbCrLf)
                End If
                ' The usage detail grid goes in the same file directly after the summary, with its
                ' own header line.
                For iCnt = 0 To (DataGridView4.Rows.Count - 1)
                    sFileContense = ""
                    If iCnt = 0 Then
                        For iCnt2 = 0 To DataGridView4.ColumnCount - 1
                            If DataGridView4.Columns(iCnt2).Visible Then
                                sFileContense = sFileContense + DataGridView4.Columns(iCnt2).HeaderText + ","
                                
                            End If
                        Next
                    End If
                    fileWriter.Write(sFileContense + vbCrLf)
                    sFileContense = ""
                    For iCnt2 = 0 To DataGridView4.ColumnCount - 1
                        If DataGridView4.Columns(iCnt2).Visible Then
                            sFileContense = sFileContense & (DataGridView4.Rows(iCnt).Cells(iCnt2).Value) & ","
                        End If
                    Next
                    fileWriter.Write(sFileContense)
                Next
                
            End If
            fileWriter.Close()

        End If

    End Sub
    ''' <summary>
    ''' Number of data rows per printed page. It is set to 25 in New, and both the page count and
    ''' the per-page row limit in PrintReport use it.
    ''' </summary>
    Dim CONSTPAGE As Integer

    Public Sub New()

        CONNSTRING = CommonString.strCon
        CONSTPAGE = 25
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Opens its own connection and reads M3 rows where c20 is '40', ordered by c5. Each row is
    ''' wrapped as an ArrayListC of c2 and c1.
    ''' </summary>
    Private Sub QueryMainDv3()
        Dim c4data As ArrayList = New ArrayList()
        cn = New OleDb.OleDbConnection(CONNSTRING)
        cn.Open()
        Dim strCn4 As String
        Dim cmd4 As OleDb.OleDbCommand
        Dim myReader As OleDb.OleDbDataReader


        strCn4 = "SELECT c1,c2,c3,c4,c5 FROM M3 where c20='40'"
        strCn4 = strCn4 & " Order by c5"

        cmd4 = New OleDb.OleDbCommand(strCn4, cn)
        myReader = cmd4.ExecuteReader()

        While myReader.Read()
            c4data.Add(New ArrayListC((myReader("c2")), myReader("c1")))

        End While
        cn.Close()

    End Sub
    ''' <summary>
    ''' Reads M4 rows of kubun 'V' in disporder order and wraps each as an ArrayListC of name and
    ''' id.
    ''' </summary>
    Private Sub QueryMainDv4()


        Dim c4data As ArrayList = New ArrayList()
        cn = New OleDb.OleDbConnection(CONNSTRING)
        cn.Open()
        Dim strCn4 As String
        Dim cmd4 As OleDb.OleDbCommand
        Dim myReader As OleDb.OleDbDataReader


        strCn4 = "SELECT id,name FROM M4 where kubun='V'"
        strCn4 = strCn4 & " Order by disporder"

        cmd4 = New OleDb.OleDbCommand(strCn4, cn)
        myReader = cmd4.ExecuteReader()

        While myReader.Read()
            c4data.Add(New ArrayListC((myReader("name")), myReader("id")))

        End While
        cn.Close()
    End Sub

#Region "Form内PrintPageイベント対応"
    ''' <summary>
    ''' Runs the same M4 'V' read as QueryMainDv4 and is called when tab 1 is clicked.
    ''' </summary>
    Private Sub QueryMainDv4sub()


        Dim c4data As ArrayList = New ArrayList()
        cn = New OleDb.OleDbConnection(CONNSTRING)
        cn.Open()
        Dim strCn4 As String
        Dim cmd4 As OleDb.OleDbCommand
        Dim myReader As OleDb.OleDbDataReader


        strCn4 = "SELECT id,name FROM M4 where kubun='V'"
        strCn4 = strCn4 & " Order by disporder"

        cmd4 = New OleDb.OleDbCommand(strCn4, cn)
        myReader = cmd4.ExecuteReader()

        While myReader.Read()
            c4data.Add(New ArrayListC((myReader("name")), myReader("id")))

        End While
        cn.Close()
    End Sub
    Private strKubun As String
    ''' <summary>
    ''' "V" makes btnPrint_Click show a preview dialog, and any other value prints straight to the
    ''' printer.
    ''' </summary>
    Public Sub SetKubun(ByVal pValue As String)
        strKubun = pValue
    End Sub

    ''' <summary>
    ''' Resets the page counters and reruns the query so the printout matches the current filters.
    ''' It then picks the report file and works out the page count.
    ''' </summary>
    Public Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        iPageNumber = 1
        iReport = 0
        Call btnQuery_Click(sender, e)

        Dim iTentou As Integer
        iTentou = DataGridView2.Rows.Count()

        Call SetReportFile()
        If iTentou = 0 Then
            Return
        End If
        If 0 < iTentou Then
            ' Pages are the row count divided by the page size, rounded up: 30 rows at 25 per page
            ' gives 2 pages, 50 rows gives 2. PrintReport counts this down once per page.
            iPageNumber = (iTentou + CONSTPAGE - 1) \ CONSTPAGE
        End If
        ' Both paths raise PrintPage once per page, which runs PrintReport.
        If strKubun = "V" Then
            '表示だけの場合
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()

        Else
            PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController ' a preview leaves its own on the document
            PrintDocument1.Print()
        End If
    End Sub
    '--------------------------------
    ' 帳票ファイル
    '--------------------------------
    Private strReport As String
    Private iPageNumber As Integer
    Private iReport As Integer
    ''' <summary>
    ''' Picks the report layout from the half-year checkboxes. Both checked raises iA3Report to 3,
    ''' giving "Report\FramPayA3_3.rpr". Exactly one checked raises iA4Report from 1 to 5, giving
    ''' "Report\FramPayA4_3.rpr".
    ''' </summary>
    Private Sub SetReportFile()
        Dim iA3Report As Integer
        Dim iA4Report As Integer = 1


        If chkFistHalf.Checked And chkLaterHalf.Checked Then
            iA3Report = iA3Report + 1
            iA3Report = iA3Report + 1
            iA3Report = iA3Report + 1
        ElseIf chkFistHalf.Checked Or chkLaterHalf.Checked Then
            iA4Report = iA4Report + 1
            iA4Report = iA4Report + 1
            iA4Report = iA4Report + 1
            iA4Report = iA4Report + 1
        End If

        '* データ件数により帳票ファイル SET


        If iA3Report = 1 Then
            strReport = "Report\FramPayA3_1.rpr"
        ElseIf iA3Report = 2 Then
            strReport = "Report\FramPayA3_2.rpr"
        ElseIf iA3Report = 3 Then
            strReport = "Report\FramPayA3_3.rpr"
        ElseIf iA4Report = 1 Then
            strReport = "Report\FramPayA4.rpr"
        ElseIf iA4Report = 2 Then
            strReport = "Report\FramPayA4_0.rpr"
        ElseIf iA4Report = 3 Then
            strReport = "Report\FramPayA4_1.rpr"
        ElseIf iA4Report = 4 Then
            strReport = "Report\FramPayA4_2.rpr"
        ElseIf iA4Report = 5 Then
            strReport = "Report\FramPayA4_3.rpr"
        End If
    End Sub
    '--------------------------------
    ' 帳票印刷
    '--------------------------------
    Public Sub PrintReport(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try

            ' Each PrintPage call prints one page while pages remain. i and iLine are locals, so
            ' each page starts a fresh header and line count, while iReport carries the next grid
            ' row across calls.
            If iPageNumber > 0 Then

                Dim i As Integer
                Dim iLine As Integer
                Dim iCnt As Integer
                Dim strData As String
                Dim iCnt2 As Integer


                ' In "d" mode the report file is opened but no fields or rows are filled.
                If strTb = "d" Then

                    '* 帳票ファイルオープン
                    PrintControl1.OpenFile(strReport)

                ElseIf strTb = "tbDetail" Then
                    '* 帳票ファイルオープン
                    PrintControl1.OpenFile(strReport)

                    '* 各項目セット
                    '- 出力日付
                    PrintControl1.SetText("PrintDay", Today.ToString.Substring(0, 10) & TimeOfDay.ToString.Substring(10))
                    '- タイトル
                    PrintControl1.SetText("Title", TabControl1.TabPages(0).Text)

                    '- 引渡し項目
                    PrintControl1.SetText("Year", txtYear.Value.ToString & "年")
                    ' A filled box marks a selected half and an empty box an unselected one.
                    PrintControl1.SetText("FistHalf", IIf(chkFistHalf.Checked, "1～6月■", "1～6月□"))
                    PrintControl1.SetText("LaterHalf", IIf(chkLaterHalf.Checked, "7～12月■", "7～12月□"))

                    '* データセット

                    While iReport <= (DataGridView2.Rows.Count - 1)

                        strData = ""
                        iCnt2 = 0
                        ' Writes visible headers to row 0 of Table1 once per page. i then becomes
                        ' -1 so the header is not written again on the same page.
                        If i = 0 Then
                            For iCnt = 0 To DataGridView2.ColumnCount - 1
                                If DataGridView2.Columns(iCnt).Visible Then
                                    strData = DataGridView2.Columns(iCnt).HeaderText
                                    PrintControl1.SetTableCellText("Table1", 0, iCnt2, strData)
                                    iCnt2 = iCnt2 + 1
                                End If
                            Next
                            i = -1
                        End If
                        strData = ""
                        iCnt2 = 0

                        For iCnt = 0 To DataGridView2.ColumnCount - 1
                            If DataGridView2.Columns(iCnt).Visible Then
                                strData = (DataGridView2.Rows(iReport).Cells(iCnt).Value).ToString
                                ' Numeric text after the first column is printed as currency. CLng
                                ' rounds any fraction before formatting.
                                If iCnt > 0 And IsNumeric(strData) Then
                                    strData = Format(CLng(strData), "C")
                                End If
                                ' Data rows start at table row 1 because row 0 holds the header.
                                PrintControl1.SetTableCellText("Table1", (iLine + 1), iCnt2, strData)
                                iCnt2 = iCnt2 + 1
                            End If
                        Next
                        iReport = iReport + 1
                        iLine = iLine + 1

                        '* 1consts想定-指定件数と同じ明細行の場合
                        If iLine = CONSTPAGE Then
                            Exit While
                        End If
                    End While
                    i = 0
                End If
                ' With 2 pages, the first call leaves 1 and sets HasMorePages, and the second
                ' reaches 0 and ends the job.
                iPageNumber = iPageNumber - 1
                If iPageNumber > 0 Then
                    e.HasMorePages = True
                Else
                    e.HasMorePages = False
                    iPageNumber = 0
                End If

            End If


            '* 帳票印刷
            Dim g As System.Drawing.Graphics = e.Graphics
            ' The page is rendered even when no rows were filled, for example in "tbList" mode.
            PrintControl1.PrintPage(g)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' If both halves end up unchecked, the one just cleared is checked again. Setting it raises
    ''' this event once more, but the condition is then false. QueryMain and SetReportFile depend on
    ''' at least one half being checked.
    ''' </summary>
    Private Sub chkLaterHalf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLaterHalf.CheckedChanged
        If Not chkLaterHalf.Checked And Not chkFistHalf.Checked Then
            chkLaterHalf.Checked = True
        End If
    End Sub

    Private Sub chkFistHalf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFistHalf.CheckedChanged
        If Not chkLaterHalf.Checked And Not chkFistHalf.Checked Then
            chkFistHalf.Checked = True
        End If
    End Sub

    Private autoCompList As AutoCompleteStringCollection

    ''' <summary>
    ''' Opens the charge input dialog for the selected family id (cell 0). The totals are requeried
    ''' only when the dialog returns OK.
    ''' </summary>
    Private Sub Button1_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frm2 As New SubInputCharge
        If Not DataGridView2.CurrentRow Is Nothing Then
            Call frm2.SetV(DataGridView2.Rows(DataGridView2.CurrentRow.Index).Cells(0).Value)
            If frm2.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Call QueryMain()
            End If
        End If
    End Sub

    '列固定
    Private Sub Button2_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Freezes the grid up to the column index typed in FronzCol, which must be 1 to column
        ' count minus 1. FronzColHide remembers the last frozen index so its columns can be
        ' unfrozen first. Example: previous "4" and new "2" unfreeze columns 4 to 1, then freeze
        ' column 2 with a 1-pixel divider.
        Dim iCnt As Integer

        Try

            If FronzCol.Text = "" Then
                Return
            End If
            If (CInt(FronzCol.Text) >= 1) And (CDbl(FronzCol.Text) < DataGridView2.Columns.Count) Then
                If Not FronzColHide.Text = "" Then
                    For iCnt = CInt(FronzColHide.Text) To 1 Step -1
                        DataGridView2.Columns(iCnt).DividerWidth = 0
                        DataGridView2.Columns(iCnt).Frozen = False
                    Next
                End If
                DataGridView2.Columns(CInt(FronzCol.Text)).DividerWidth = 1
                DataGridView2.Columns(CInt(FronzCol.Text)).Frozen = True


                FronzColHide.Text = FronzCol.Text
            End If

            ' Entering 0 unfreezes column 1 and removes its divider.
            If CInt(FronzCol.Text) = 0 Then
                DataGridView2.Columns(1).DividerWidth = 0
                DataGridView2.Columns(1).Frozen = False

            End If

        Catch excp As Exception

            ' Text that is not numeric makes CInt throw, and the handler then exits without
            ' changing any column.
            Exit Sub
        End Try
    End Sub
End Class
