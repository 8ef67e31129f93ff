Imports System.Reflection
Imports HouseKeepAccountBook2008

''' <summary>
''' 口座残高 (frmAccountForm), 年間収支一覧 (frmYearList) and チャージ管理 (frmCharge): the pages
''' opened from MainWindow over entries set up in a fresh database.
''' </summary>
Public Class ReportPagesTests
    ''' <summary>
    ''' Fixtures are dated in the current year so the pages, which the asserts expect to show this
    ''' year, include them; LastY entries (999 income, 777 expense) fall outside it and separate
    ''' all-time totals from yearly ones, e.g. 銀行 income 1,100,999 against 1,100,000.
    ''' </summary>
    Private Shared ReadOnly Y As String = CStr(Today.Year)
    Private Shared ReadOnly LastY As String = CStr(Today.Year - 1)

    ' Masters: accounts 1 銀行, 2 財布; expense 11 食費, 12 光熱費; income 21 給与, 22 賞与;
    ' family 31 太郎, 32 花子, 33 次郎.
    Private Const Bank As Integer = 1, Wallet As Integer = 2
    Private Const Food As Integer = 11, Power As Integer = 12
    Private Const Salary As Integer = 21, Bonus As Integer = 22
    ''' <summary>
    ''' Family ids also serve as their display order in Masters, so members sort 太郎, 花子, 次郎.
    ''' </summary>
    Private Const Taro As Integer = 31, Hanako As Integer = 32, Jiro As Integer = 33

    ''' <summary>
    ''' Every master row gets True in c3, False in c7 and 1 January of the current year in c4, so it
    ''' is dated no later than any fixture entry; kubun sets the kind, with "40" for the accounts,
    ''' "1" for the expense categories and "20" for the income categories.
    ''' </summary>
    Private Shared Sub Master(ByVal id As Integer, ByVal name As String, ByVal order As Integer, ByVal kubun As String)
        Db("INSERT INTO M3(c1,c2,c3,c4,c5,c7,c20) VALUES(?,?,?,?,?,?,?)", id, name, True, Y & "/01/01", order, False, kubun)
    End Sub

    ''' <summary>
    ''' The order values put 銀行 before 財布, so 財布 is row 1 on the account page and index 1 in
    ''' cmbC12sub.
    ''' </summary>
    Private Shared Sub Masters()
        Master(Bank, "銀行", 1, "40")
        Master(Wallet, "財布", 2, "40")
        Master(Food, "食費", 1, "1")
        Master(Power, "光熱費", 2, "1")
        Master(Salary, "給与", 1, "20")
        Master(Bonus, "賞与", 2, "20")
        For Each member As Object() In {New Object() {Taro, "太郎"}, New Object() {Hanako, "花子"}, New Object() {Jiro, "次郎"}}
            ' disporder reuses the id, so members order as 31, 32, 33.
            Db("INSERT INTO M4(id,kubun,name,disporder) VALUES(?,'F',?,?)", member(0), member(1), member(0))
        Next
    End Sub

    ''' <summary>
    ''' The amount goes into both c4 and c6 with 1 in c5, and the item text "品" &amp; amount makes
    ''' each row recognisable in a detail grid, e.g. 品3000; user and online default to 0 and "", and
    ''' only rows given "○" count as online purchases on the charge page, as 花子's 700 shows.
    ''' </summary>
    Private Shared Sub Pay(ByVal category As Integer, ByVal amount As Integer, ByVal day As String, ByVal account As Integer, Optional ByVal user As Integer = 0, Optional ByVal online As String = "")
        Db("INSERT INTO M2(c2,c3,c4,c5,c6,c7,c8,c9,c10,c11,c12,online) VALUES(?,?,?,1,?,?,?,0,0,'',?,?)", category, "品" & amount, amount, amount, day, user, account, online)
    End Sub

    ''' <summary>
    ''' Same pattern as Pay for the income table, with "入" &amp; amount as the item text and the
    ''' account in c12.
    ''' </summary>
    Private Shared Sub Income(ByVal category As Integer, ByVal amount As Integer, ByVal day As String, ByVal account As Integer)
        Db("INSERT INTO M21(c2,c3,c4,c5,c6,c7,c8,c9,c10,c11,c12,c13) VALUES(?,?,?,1,?,?,0,0,0,'',?,0)", category, "入" & amount, amount, amount, day, account)
    End Sub

    ''' <summary>
    ''' The year's entries: income 給与 300,000 in January and February and 賞与 500,000 in July
    ''' into 銀行, 賞与 20,000 in July into 財布; expenses 食費 3,000 (財布) and 2,000 (銀行) in
    ''' January and 1,500 (財布) in February, 光熱費 8,000 (銀行) in January; and one entry of each
    ''' kind from last year.
    ''' </summary>
    Private Shared Sub Entries()
        ' Masters must come first so that every category and account id used below resolves to a
        ' name.
        Masters()
        Income(Salary, 300000, Y & "/01/25", Bank)
        Income(Salary, 300000, Y & "/02/25", Bank)
        ' The July bonus is split across two accounts: 520,000 on the year list, but 500,000 and
        ' 20,000 per account on the account page.
        Income(Bonus, 500000, Y & "/07/10", Bank)
        Income(Bonus, 20000, Y & "/07/15", Wallet)
        ' Last year's entries, one income and one expense, count only where a page shows all-time
        ' balances.
        Income(Salary, 999, LastY & "/12/25", Bank)
        Pay(Food, 3000, Y & "/01/10", Wallet)
        Pay(Food, 2000, Y & "/01/20", Bank)
        Pay(Food, 1500, Y & "/02/05", Wallet)
        Pay(Power, 8000, Y & "/01/31", Bank)
        Pay(Food, 777, LastY & "/12/31", Wallet)
    End Sub

    ''' <summary>Opens a page from MainWindow's toolbar; Seen then holds only what the page shows.</summary>
    Private Shared Function Open(Of T As Form)(ByVal button As ToolStripButton) As T
        ' Seen is emptied before the click, so anything shown during login or setup is not counted
        ' against the page.
        Seen.Clear()
        button.PerformClick()
        Pump()
        ' Single fails when the click opened no form of type T or more than one, so each test
        ' works on exactly one page.
        Return Application.OpenForms.OfType(Of T).Single()
    End Function

    ''' <summary>The visible cells of a grid row as the user sees them, joined by "|".</summary>
    Private Shared Function Row(ByVal grid As DataGridView, ByVal index As Integer) As String
        ' FormattedValue gives the text as displayed, currency included, and hidden columns are
        ' skipped, so the cells line up with Headers.
        Return String.Join("|", From c As DataGridViewColumn In grid.Columns.Cast(Of DataGridViewColumn)()
                                Where c.Visible Select CStr(grid.Rows(index).Cells(c.Index).FormattedValue))
    End Function

    Private Shared Function Headers(ByVal grid As DataGridView) As String
        Return String.Join("|", From c As DataGridViewColumn In grid.Columns.Cast(Of DataGridViewColumn)()
                                Where c.Visible Select c.HeaderText)
    End Function

    ''' <summary>
    ''' Expected amounts go through the same current-culture currency format the grids and prints
    ''' use, so no symbol or separator is hard-coded.
    ''' </summary>
    Private Shared Function C(ByVal amount As Long) As String
        Return Format(amount, "c")
    End Function

    ''' <summary>Double-clicks a cell as the user does: the cell becomes current, then the event.</summary>
    Private Shared Sub DoubleClick(ByVal grid As DataGridView, ByVal rowIndex As Integer, ByVal columnIndex As Integer)
        grid.CurrentCell = grid.Rows(rowIndex).Cells(columnIndex)
        ' A left-button event with a click count of 2, at point (1,1) inside the cell.
        Dim args As New DataGridViewCellMouseEventArgs(columnIndex, rowIndex, 1, 1, New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0))
        ' OnCellMouseDoubleClick is Protected, so reflection is the way to raise
        ' CellMouseDoubleClick as a real double-click would.
        GetType(DataGridView).GetMethod("OnCellMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {args})
        ' Pumping lets the page's handlers finish before the test reads the grids.
        Pump()
    End Sub

    Private Shared Function RowNamed(ByVal grid As DataGridView, ByVal column As Integer, ByVal name As String) As Integer
        ' Single fails if the name is missing or appears twice in that cell column, which keeps
        ' the lookup unambiguous.
        Return grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(column).Value) = name).Index
    End Function

    ''' <summary>The leading cells, then the months shown (amount or 0), then the total, as the row shows them.</summary>
    Private Shared Function Months(ByVal label As String, ByVal first As Integer, ByVal last As Integer, ByVal amounts As Dictionary(Of Integer, Long)) As String
        ' Example: Months("給与", 1, 12, {1: 300000, 2: 300000}) gives 給与, two 300,000 cells, ten
        ' zero cells, then 600,000.
        Dim cells As New List(Of String) From {label}
        For m As Integer = first To last
            cells.Add(C(If(amounts.ContainsKey(m), amounts(m), 0L)))
        Next
        ' The total sums every value in the dictionary, not only months first..last, so callers
        ' pass only months inside the range.
        cells.Add(C(amounts.Values.Sum()))
        Return String.Join("|", cells)
    End Function

    Private Shared Function Column(ByVal grid As DataGridView, ByVal header As String) As Integer
        ' The index found by header text can be passed straight to DoubleClick or used to read
        ' cells.
        Return grid.Columns.Cast(Of DataGridViewColumn)().Single(Function(c) c.HeaderText = header).Index
    End Function

    ' ---------------------------------------------------------------- 口座残高

    <Fact>
    Public Sub AccountPageShowsTheCurrentBalancePerAccountWithATotalRow()
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                Entries()
                ' An account with income and no expense.
                Master(3, "現金", 3, "40")
                ' Account 3 has income and no expense, so its balance equals its 10,000 income;
                ' only the row's ending is checked.
                Income(Salary, 10000, Y & "/03/01", 3)
                Dim page As frmAccountForm = Open(Of frmAccountForm)(main.ToolStripAccount)
                Dim grid As DataGridView = page.DataGridView2
                Assert.Equal("口座名称|入金|出金|残高", Headers(grid))
                ' 銀行: income 300,000 + 300,000 + 500,000 + last year's 999 = 1,100,999; expense
                ' 2,000 + 8,000 = 10,000; balance 1,090,999, so this tab counts every year.
                Assert.Equal("銀行|" & C(1100999) & "|" & C(10000) & "|" & C(1090999), Row(grid, 0))
                ' 財布: income 20,000; expense 3,000 + 1,500 + last year's 777 = 5,277; balance
                ' 14,723.
                Assert.Equal("財布|" & C(20000) & "|" & C(5277) & "|" & C(14723), Row(grid, 1))
                Assert.EndsWith("|" & C(10000), Row(grid, 2))
                ' The total row adds the three accounts: 1,130,999 income, 15,277 expense, balance
                ' 1,115,722.
                Assert.Equal("合計|" & C(1130999) & "|" & C(15277) & "|" & C(1115722), Row(grid, 3))
                Assert.Empty(Seen)
            End Sub)
    End Sub

    <Fact>
    Public Sub AccountPageListsTheYearPerAccountAndAMonthsDetailOnDoubleClick()
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                Entries()
                Master(3, "現金", 3, "40")
                Income(Salary, 10000, Y & "/03/01", 3)
                Dim page As frmAccountForm = Open(Of frmAccountForm)(main.ToolStripAccount)
                ' The yearly tab is selected before its query runs.
                page.TabControl1.SelectedIndex = 1
                page.btnQueryPlan.PerformClick()
                ' Without last year's 999, 銀行's yearly income is 1,100,000; 財布's expense drops to
                ' 4,500 without the 777.
                Assert.Equal("銀行|" & C(1100000) & "|" & C(10000) & "|" & C(1090000), Row(page.DataGridView1, 0))
                Assert.Equal("財布|" & C(20000) & "|" & C(4500) & "|" & C(15500), Row(page.DataGridView1, 1))
                Assert.EndsWith("|" & C(10000), Row(page.DataGridView1, 2))
                Assert.Equal("合計|" & C(1130000) & "|" & C(14500) & "|" & C(1115500), Row(page.DataGridView1, 3))
                ' The first account's months come with the query.
                Assert.Equal("銀行", page.lblAccount.Text)
                Assert.Equal("月次|収入実績|支出実績|残高実績", Headers(page.DataGridView3))
                ' Twelve month rows plus a total row, so July is at index 6 and the total at 12.
                Assert.Equal(13, page.DataGridView3.Rows.Count)
                ' 銀行 in January: 300,000 in, 2,000 + 8,000 out, balance 290,000; the balance is
                ' per month, which is why July's balance is 500,000 and not cumulative.
                Assert.Equal("1月|" & C(300000) & "|" & C(10000) & "|" & C(290000), Row(page.DataGridView3, 0))
                Assert.Equal("7月|" & C(500000) & "|" & C(0) & "|" & C(500000), Row(page.DataGridView3, 6))
                Assert.Equal("合計|" & C(1100000) & "|" & C(10000) & "|" & C(1090000), Row(page.DataGridView3, 12))

                ' Row 1 is 財布, so the month detail switches to that account.
                DoubleClick(page.DataGridView1, 1, 1)
                Assert.Equal("財布", page.lblAccount.Text)
                ' 財布's January has only the 3,000 expense, so that month's balance is negative.
                Assert.Equal("1月|" & C(0) & "|" & C(3000) & "|" & C(-3000), Row(page.DataGridView3, 0))
                Assert.Equal("2月|" & C(0) & "|" & C(1500) & "|" & C(-1500), Row(page.DataGridView3, 1))
                Assert.Equal("7月|" & C(20000) & "|" & C(0) & "|" & C(20000), Row(page.DataGridView3, 6))
                Assert.Equal("合計|" & C(20000) & "|" & C(4500) & "|" & C(15500), Row(page.DataGridView3, 12))
                ' The total row stands for no account: the months shown stay.
                DoubleClick(page.DataGridView1, 3, 1)
                ' Row 3 is 合計; after that double-click the label and months still belong to 財布.
                Assert.Equal("財布", page.lblAccount.Text)
                Assert.Equal("合計|" & C(20000) & "|" & C(4500) & "|" & C(15500), Row(page.DataGridView3, 12))
                Assert.Empty(Seen)
            End Sub)
    End Sub

    <Fact>
    Public Sub AccountPagePrintsBothTabsWithTheirHeaderAndFirstRow()
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                Entries()
                Dim page As frmAccountForm = Open(Of frmAccountForm)(main.ToolStripAccount)
                ' Printed is attached before any print, and the asserts read each captured page as
                ' lines of "[row,col]=value".
                Dim printed As New Printed(page.PrintDocument1, page.PrintControl1)
                ' Printing from the menu covers the current, first tab: one page.
                main.ToolStripMenuItem.PerformClick()
                Assert.Single(printed.Pages)
                Dim current As String = printed.Pages(0)
                ' On that page the header is row 1 and the accounts start at row 2; with only 銀行
                ' and 財布, 合計 lands in row 4.
                Assert.StartsWith("AccountT" & vbLf, current)
                Assert.Contains("AccountName=" & page.TabControl1.TabPages(0).Text & vbLf, current)
                Assert.Contains("[1,0]=口座名称" & vbLf & "[1,1]=入金" & vbLf & "[1,2]=出金" & vbLf & "[1,3]=残高" & vbLf, current)
                Assert.Contains("[2,0]=銀行" & vbLf & "[2,1]=" & Format(1100999L, "C") & vbLf, current)
                Assert.Contains("[4,0]=合計" & vbLf, current)

                ' The yearly tab, from its own 印刷 button, then the preview from the menu.
                page.TabControl1.SelectedIndex = 1
                page.btnQueryPlan.PerformClick()
                page.btnPrint.PerformClick()
                ' The preview answer is set up before the menu click that opens the preview.
                AnswerPreview()
                main.PToolStripMenuItem.PerformClick()
                ' Three pages: one from the first print, one from btnPrint, one from the preview.
                Assert.Equal(3, printed.Pages.Count)
                For Each yearly As String In printed.Pages.Skip(1)
                    Assert.StartsWith("Account" & vbLf, yearly)
                    Assert.Contains("AccountName=銀行" & vbLf & "Year=" & Y & "年" & vbLf, yearly)
                    Assert.Contains("[1,0]=口座名称" & vbLf, yearly)
                    ' The yearly page prints the accounts in columns 0–3 and the selected
                    ' account's months in columns 4–7 of the same rows.
                    Assert.Contains("[1,4]=月次" & vbLf & "[1,5]=収入実績" & vbLf & "[1,6]=支出実績" & vbLf & "[1,7]=残高実績" & vbLf, yearly)
                    Assert.Contains("[2,0]=銀行" & vbLf, yearly)
                    Assert.Contains("[2,4]=1月" & vbLf & "[2,5]=" & C(300000) & vbLf, yearly)
                Next
                ' Exactly one item counts as shown here, where tests without a preview expect
                ' none.
                Assert.Single(Seen)
            End Sub)
    End Sub

    ' ---------------------------------------------------------------- 年間収支一覧

    <Fact>
    Public Sub YearListShowsTheYearsIncomeExpenseAndBalanceWithTheCategoryGrids()
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                Entries()
                Dim page As frmYearList = Open(Of frmYearList)(main.tsbYearList)
                Dim summary As DataGridView = page.DataGridView1
                Assert.Equal("収支決算-項目|" & String.Join("|", Enumerable.Range(1, 12).Select(Function(m) m & "月合計")) & "|総合計", Headers(summary))
                ' July sums both bonus entries, 500,000 + 20,000; last year's 999 is left out.
                Assert.Equal(Months("収入合計", 1, 12, New Dictionary(Of Integer, Long) From {{1, 300000}, {2, 300000}, {7, 520000}}), Row(summary, 0))
                ' January expense: 3,000 + 2,000 + 8,000 = 13,000.
                Assert.Equal(Months("支出合計", 1, 12, New Dictionary(Of Integer, Long) From {{1, 13000}, {2, 1500}}), Row(summary, 1))
                ' Each month's balance is income minus expense: 300,000 − 13,000 = 287,000,
                ' 300,000 − 1,500 = 298,500, and July 520,000.
                Assert.Equal(Months("収支決算(残高)", 1, 12, New Dictionary(Of Integer, Long) From {{1, 287000}, {2, 298500}, {7, 520000}}), Row(summary, 2))
                ' One row per income category that has entries this year.
                Assert.Equal(2, page.DataGridView2.Rows.Count)
                Assert.Equal(Months("給与", 1, 12, New Dictionary(Of Integer, Long) From {{1, 300000}, {2, 300000}}), Row(page.DataGridView2, 0))
                Assert.Equal(Months("賞与", 1, 12, New Dictionary(Of Integer, Long) From {{7, 520000}}), Row(page.DataGridView2, 1))
                Assert.Equal(2, page.DataGridView4.Rows.Count)
                Assert.Equal(Months("食費", 1, 12, New Dictionary(Of Integer, Long) From {{1, 5000}, {2, 1500}}), Row(page.DataGridView4, 0))
                Assert.Equal(Months("光熱費", 1, 12, New Dictionary(Of Integer, Long) From {{1, 8000}}), Row(page.DataGridView4, 1))
                Assert.Empty(Seen)
            End Sub)
    End Sub

    <Fact>
    Public Sub YearListShowsTheLaterHalfOnlyAndKeepsOneHalfChecked()
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                Entries()
                Dim page As frmYearList = Open(Of frmYearList)(main.tsbYearList)
                page.chkFistHalf.Checked = False
                ' The query reruns after the first half is unchecked, leaving months 7–12.
                page.btnQuery.PerformClick()
                Assert.Equal("収支決算-項目|7月合計|8月合計|9月合計|10月合計|11月合計|12月合計|総合計", Headers(page.DataGridView1))
                Assert.Equal(Months("収入合計", 7, 12, New Dictionary(Of Integer, Long) From {{7, 520000}}), Row(page.DataGridView1, 0))
                ' No expense falls in July–December, so the expense row is all zeros and the
                ' expense grid has no rows.
                Assert.Equal(Months("支出合計", 7, 12, New Dictionary(Of Integer, Long)), Row(page.DataGridView1, 1))
                Assert.Equal(Months("収支決算(残高)", 7, 12, New Dictionary(Of Integer, Long) From {{7, 520000}}), Row(page.DataGridView1, 2))
                Assert.Equal(1, page.DataGridView2.Rows.Count)
                Assert.Equal(Months("賞与", 7, 12, New Dictionary(Of Integer, Long) From {{7, 520000}}), Row(page.DataGridView2, 0))
                Assert.Equal(0, page.DataGridView4.Rows.Count)
                ' Unchecking the other half too is refused: it checks itself again.
                page.chkLaterHalf.Checked = False
                ' The page re-checks the box, so at least one half stays selected.
                Assert.True(page.chkLaterHalf.Checked)
                Assert.Empty(Seen)
            End Sub)
    End Sub

    <Fact>
    Public Sub YearListBreaksDownByAccountAndKeepsToTheChosenOne()
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                Entries()
                Dim page As frmYearList = Open(Of frmYearList)(main.tsbYearList)
                ' Turning on the breakdown adds a 取引口座 column, and only the chosen account's
                ' entries are counted.
                page.chkC12.Checked = True
                page.cmbC12sub.SelectedIndex = 1
                Assert.Equal("財布", page.cmbC12sub.Text)
                page.btnQuery.PerformClick()
                Assert.Equal("収支決算-項目|取引口座|" & String.Join("|", Enumerable.Range(1, 12).Select(Function(m) m & "月合計")) & "|総合計", Headers(page.DataGridView1))
                ' The sums start after the breakdown column.
                Assert.Equal(Months("収支決算(残高)|", 1, 12, New Dictionary(Of Integer, Long) From {{1, -3000}, {2, -1500}, {7, 20000}}), Row(page.DataGridView1, 2))
                Assert.Equal(1, page.DataGridView2.Rows.Count)
                ' Category rows carry the account in the breakdown cell.
                Assert.Equal(Months("賞与|財布", 1, 12, New Dictionary(Of Integer, Long) From {{7, 20000}}), Row(page.DataGridView2, 0))
                Assert.Equal(1, page.DataGridView4.Rows.Count)
                Assert.Equal(Months("食費|財布", 1, 12, New Dictionary(Of Integer, Long) From {{1, 3000}, {2, 1500}}), Row(page.DataGridView4, 0))
                Assert.Empty(Seen)
            End Sub)
    End Sub

    <Fact>
    Public Sub YearListShowsAnExpenseMonthsEntriesOnDoubleClickAndKeepsThemOnAnIncomeDoubleClick()
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                Entries()
                Dim page As frmYearList = Open(Of frmYearList)(main.tsbYearList)
                Dim expense As DataGridView = page.DataGridView4
                ' The income grid's months no longer replace the expense grid.
                DoubleClick(page.DataGridView2, 0, Column(page.DataGridView2, "1月合計"))
                Assert.StartsWith("支払-分類項目|", Headers(expense))
                Assert.Equal(Months("食費", 1, 12, New Dictionary(Of Integer, Long) From {{1, 5000}, {2, 1500}}), Row(expense, 0))

                ' A month cell in the expense grid replaces it with that month's entries: 食費 in
                ' January is 3,000 (財布) and 2,000 (銀行), while 光熱費 is left out.
                DoubleClick(expense, 0, Column(expense, "1月合計"))
                Assert.Equal("分類項目|内訳内容|単価|数|単位|総合計|購入日|利用者|購入先|支払口座|備考", Headers(expense))
                Assert.Equal(2, expense.Rows.Count)
                ' Cells are read by grid column index, which need not match positions in Headers;
                ' these five hold category, item, amount, date and account.
                Assert.Equal({"食費", "品3000", C(3000), Y & "/01/10", "財布"}, {1, 2, 6, 7, 11}.Select(Function(i) CStr(expense.Rows(0).Cells(i).FormattedValue)))
                Assert.Equal({"食費", "品2000", C(2000), Y & "/01/20", "銀行"}, {1, 2, 6, 7, 11}.Select(Function(i) CStr(expense.Rows(1).Cells(i).FormattedValue)))
                ' The detail's own columns are not months: a double-click on them changes nothing.
                DoubleClick(expense, 1, Column(expense, "数"))
                Assert.Equal(2, expense.Rows.Count)
                Assert.Equal("食費", CStr(expense.Rows(1).Cells(1).Value))
                Assert.Empty(Seen)
            End Sub)
    End Sub

    <Fact>
    Public Sub YearListPrintsAndPreviewsTheSummaryIncomeAndExpenseSections()
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                Entries()
                Dim page As frmYearList = Open(Of frmYearList)(main.tsbYearList)
                Dim printed As New Printed(page.PrintDocument1, page.PrintControl1)
                main.ToolStripMenuItem.PerformClick()
                AnswerPreview()
                main.PToolStripMenuItem.PerformClick()
                ' Two pages: one printed, one previewed.
                Assert.Equal(2, printed.Pages.Count)
                For Each sheet As String In printed.Pages
                    Assert.StartsWith("FramPayA4" & vbLf, sheet)
                    ' Both halves are checked, so each carries the ■ mark.
                    Assert.Contains("Year=" & Y & "年" & vbLf & "FistHalf=1～6月■" & vbLf & "LaterHalf=7～12月■" & vbLf, sheet)
                    Assert.Contains("[0,0]=収支決算-項目" & vbLf & "[0,1]=1月合計" & vbLf, sheet)
                    Assert.Contains("[1,0]=収入合計" & vbLf & "[1,1]=" & C(300000) & vbLf, sheet)
                    ' Row 3 is the balance, 287,000 in January; row 4 is left as a gap.
                    Assert.Contains("[3,0]=収支決算(残高)" & vbLf & "[3,1]=" & C(287000) & vbLf, sheet)
                    ' The income section header is row 5 with its categories from row 6; after
                    ' another gap at row 8, the expense header is row 9.
                    Assert.Contains("[5,0]=収入-分類項目" & vbLf, sheet)
                    Assert.Contains("[6,0]=給与" & vbLf, sheet)
                    Assert.Contains("[7,0]=賞与" & vbLf, sheet)
                    Assert.Contains("[9,0]=支払-分類項目" & vbLf, sheet)
                    ' 食費 in January: 3,000 + 2,000 = 5,000.
                    Assert.Contains("[10,0]=食費" & vbLf & "[10,1]=" & C(5000) & vbLf, sheet)
                    Assert.Contains("[11,0]=光熱費" & vbLf, sheet)
                Next
                Assert.Single(Seen)
            End Sub)
    End Sub

    <Fact>
    Public Sub YearListPrintsEveryCategoryWhenTheListRunsOntoASecondPage()
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                ' Only 銀行 is needed as an account here; the categories are made in the loops.
                Master(Bank, "銀行", 1, "40")
                ' 10 income and 9 expense categories: with the summary, the gaps and the section
                ' headers the list takes 27 lines, two more than a page holds.
                For i As Integer = 1 To 10
                    ' Income categories 101–110, with amounts 1,000 up to 10,000.
                    Master(100 + i, "収入" & i, i, "20")
                    Income(100 + i, 1000 * i, Y & "/03/01", Bank)
                Next
                For i As Integer = 1 To 9
                    ' Expense categories 201–209, with amounts 100 up to 900.
                    Master(200 + i, "支出" & i, i, "1")
                    Pay(200 + i, 100 * i, Y & "/03/01", Bank)
                Next
                Dim page As frmYearList = Open(Of frmYearList)(main.tsbYearList)
                Dim printed As New Printed(page.PrintDocument1, page.PrintControl1)
                main.ToolStripMenuItem.PerformClick()
                ' The pages are joined so each name is found whichever page it landed on.
                Dim all As String = String.Join("", printed.Pages)
                For i As Integer = 1 To 10
                    Assert.Contains("=収入" & i & vbLf, all)
                Next
                For i As Integer = 1 To 9
                    Assert.Contains("=支出" & i & vbLf, all)
                Next
                ' 27 lines against 25 per page spill onto exactly a second page from one print.
                Assert.Equal(2, printed.Pages.Count)
                Assert.Empty(Seen)
            End Sub)
    End Sub

    <Fact>
    Public Sub YearListGraphOpensWithTheMonthlyTotals()
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                Entries()
                Dim page As frmYearList = Open(Of frmYearList)(main.tsbYearList)
                Dim income As New List(Of Integer)
                Dim expense As New ArrayList, balance As New ArrayList
                Dim whole As Integer = -1
                ' The handler runs on the graph form when it is shown, reads its values, then
                ' clicks its Button1.
                Answer(Sub(f)
                           Dim graph As frmGraphicAnly = CType(f, frmGraphicAnly)
                           Pump(300)
                           income.AddRange({graph.P_Jan, graph.P_Feb, graph.P_Jul, graph.P_Dec})
                           expense = graph.p_ary
                           balance = graph.p_aryBl
                           whole = graph.P_Month
                           graph.Button1.PerformClick()
                       End Sub)
                page.Button2.PerformClick()
                Assert.Equal({"グラフ表示"}, Seen)
                ' January and February are 300,000, July 520,000 with both bonuses, and December
                ' 0.
                Assert.Equal({300000, 300000, 520000, 0}, income)
                Assert.Equal(0, whole)
                ' The expense and balance lists hold twelve months each; their items are converted
                ' to Long for comparison.
                Assert.Equal({13000L, 1500L, 0L, 0L, 0L, 0L, 0L, 0L, 0L, 0L, 0L, 0L}, expense.Cast(Of Object).Select(Function(v) CLng(v)))
                ' The graph's balances match the year list's summary row: 287,000, 298,500 and
                ' 520,000 in July.
                Assert.Equal({287000L, 298500L, 0L, 0L, 0L, 0L, 520000L, 0L, 0L, 0L, 0L, 0L}, balance.Cast(Of Object).Select(Function(v) CLng(v)))
            End Sub)
    End Sub

    ' ---------------------------------------------------------------- チャージ管理

    ''' <summary>
    ''' Charges: 太郎 10,000 in March and 5,000 in August, 花子 2,000 in March, 次郎 none.
    ''' Online purchases: 太郎 3,000 in March, 花子 500 in March; 花子 700 not online.
    ''' </summary>
    Private Shared Sub Charges()
        ' Masters supplies the family members and 財布 and 食費 for the purchases.
        Masters()
        For Each charge As Object() In {New Object() {Taro, 10000, Y & "/03/05"}, New Object() {Taro, 5000, Y & "/08/01"}, New Object() {Hanako, 2000, Y & "/03/20"}}
            ' Charges are stored with an empty online value.
            Db("INSERT INTO T_CHARGE(familyid,amount,amountdate,online) VALUES(?,?,?,'')", charge(0), charge(1), charge(2))
        Next
        ' Only purchases marked "○" count as a member's use of charge.
        Pay(Food, 3000, Y & "/03/10", Wallet, Taro, "○")
        Pay(Food, 500, Y & "/03/12", Wallet, Hanako, "○")
        ' This 700 has no member set and is not online, so it stays out of 花子's usage.
        Pay(Food, 700, Y & "/03/13", Wallet, Hanako)
    End Sub

    <Fact>
    Public Sub ChargePageOpensBehindItsLoadingNoticeAndListsEveryMember()
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                Charges()
                Dim page As frmCharge = Open(Of frmCharge)(main.ToolStripButton1)
                ' By the time Open returns, the loading notice is no longer open.
                Assert.Empty(Application.OpenForms.OfType(Of frmShow))
                Dim grid As DataGridView = page.DataGridView2
                Assert.Equal("氏名|チャージ合計|利用合計|チャージ残高|" & String.Join("|", Enumerable.Range(1, 12).Select(Function(m) m & "月チャージ")), Headers(grid))
                ' Every member gets a row, including 次郎 with no charges.
                Assert.Equal(3, grid.Rows.Count)
                ' Builds the twelve month cells: March and August amounts, zero elsewhere.
                Dim charged As Func(Of Integer, Integer, String) = Function(march, august) String.Join("|", Enumerable.Range(1, 12).Select(Function(m) C(If(m = 3, march, If(m = 8, august, 0)))))
                ' 太郎: 10,000 + 5,000 = 15,000 charged, 3,000 used online, 12,000 left.
                Assert.Equal("太郎|" & C(15000) & "|" & C(3000) & "|" & C(12000) & "|" & charged(10000, 5000), Row(grid, RowNamed(grid, 1, "太郎")))
                ' 花子: 2,000 charged, only the 500 online purchase used, leaving 1,500.
                Assert.Equal("花子|" & C(2000) & "|" & C(500) & "|" & C(1500) & "|" & charged(2000, 0), Row(grid, RowNamed(grid, 1, "花子")))
                Assert.Equal("次郎|" & C(0) & "|" & C(0) & "|" & C(0) & "|" & charged(0, 0), Row(grid, RowNamed(grid, 1, "次郎")))
                Assert.Empty(Seen)
            End Sub)
    End Sub

    <Fact>
    Public Sub ChargePageShowsAMonthsChargesAndOnlinePurchasesOnDoubleClick()
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                Charges()
                Dim page As frmCharge = Open(Of frmCharge)(main.ToolStripButton1)
                Dim grid As DataGridView = page.DataGridView2
                DoubleClick(grid, RowNamed(grid, 1, "花子"), Column(grid, "3月チャージ"))
                ' The month appears zero-padded in both labels.
                Assert.Equal("03月チャージ履歴詳細一覧", page.Label1.Text)
                Assert.Equal("03月利用状況詳細一覧", page.Label2.Text)
                Assert.Equal(1, page.DataGridView1.Rows.Count)
                ' One charge for 花子 in March; its third cell is empty.
                Assert.Equal(Y & "/03/20|" & C(2000) & "|", Row(page.DataGridView1, 0))
                Assert.Equal(1, page.DataGridView4.Rows.Count)
                ' Only the online 500 purchase is listed; the 700 one is not.
                Assert.Equal({"食費", C(500), Y & "/03/12"}, {1, 6, 7}.Select(Function(i) CStr(page.DataGridView4.Rows(0).Cells(i).FormattedValue)))
                ' A double-click outside the month columns leaves the detail as it is.
                DoubleClick(grid, RowNamed(grid, 1, "太郎"), Column(grid, "チャージ合計"))
                ' The チャージ合計 column is not a month, so the March detail stays.
                Assert.Equal("03月チャージ履歴詳細一覧", page.Label1.Text)
                Assert.Equal(Y & "/03/20|" & C(2000) & "|", Row(page.DataGridView1, 0))
                Assert.Empty(Seen)
            End Sub)
    End Sub

    <Fact>
    Public Sub ChargePagePrintsAndPreviewsEveryMember()
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                Charges()
                Dim page As frmCharge = Open(Of frmCharge)(main.ToolStripButton1)
                Dim printed As New Printed(page.PrintDocument1, page.PrintControl1)
                main.ToolStripMenuItem.PerformClick()
                Dim shown As New List(Of Bitmap)
                ' The preview's page images are collected in shown.
                AnswerPreview(shown)
                main.PToolStripMenuItem.PerformClick()
                ' The preview's page shows text in every row of its table, the header's two lines
                ' (its titles wrap) in a row of their height.
                Dim ink As List(Of Integer) = Printed.TableRowInk(shown.Single())
                Assert.Equal(4, ink.Count)
                ' A zero would mean a blank row.
                Assert.DoesNotContain(0, ink)
                ' Example: a member row of 200 needs a header above 300.
                Assert.True(ink(0) > ink(1) * 3 / 2, "header row ink " & ink(0) & ", member row " & ink(1))
                ' Two pages: one printed, one previewed.
                Assert.Equal(2, printed.Pages.Count)
                For Each sheet As String In printed.Pages
                    Assert.StartsWith("FramPayA3_3" & vbLf, sheet)
                    Assert.Contains("Year=" & Y & "年" & vbLf, sheet)
                    Assert.Contains("[0,0]=氏名" & vbLf & "[0,1]=チャージ合計" & vbLf, sheet)
                    For Each name As String In {"太郎", "花子", "次郎"}
                        ' Each member appears in rows 1–3, in whatever order the page puts them.
                        Assert.Matches("\[[123],0\]=" & name & "\n", sheet)
                    Next
                    ' 太郎's charge total 15,000 and online use 3,000 follow his name in columns 1
                    ' and 2.
                    Assert.Matches("\[\d,0\]=太郎\n\[\d,1\]=" & C(15000) & "\n\[\d,2\]=" & C(3000) & "\n", sheet)
                Next
                ' Again, only one item is expected in Seen after the preview.
                Assert.Single(Seen)
            End Sub)
    End Sub
End Class
