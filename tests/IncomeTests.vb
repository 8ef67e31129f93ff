' These tests drive the income page end to end through its own controls, on the UI thread that Run
' supplies. Open logs in on fresh data, seeds the category, account, family, vendor and salary
' masters, and opens the page from the toolbar. Every modal dialog must have its answer queued
' with Answer, Pick or AnswerMessage before the click that opens it, because queued answers are
' consumed in the order dialogs appear. Results are read from grid cells, from the database
' through Db, from the dialog captions collected in Seen, and from printed pages recorded by
' Printed. Entries are dated in the current month, so MonthColumn finds them in this month's
' column.
Imports System.Globalization
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports HouseKeepAccountBook2008

''' <summary>収入管理 (frmMainIncome) and its entry dialog frmMainInput.</summary>
Public Class IncomeTests
    ''' <summary>
    ''' Set by Open so tests can press MainWindow's toolbar buttons and print menu items.
    ''' </summary>
    Private main As MainWindow

    <Fact>
    Public Sub RegisterShowsTheEntriesInTheListTheMonthlyListAndTheSalaryTab()
        Run(Sub()
                Dim page As frmMainIncome = Open()
                ' The two pay and two deduction amounts fill the dialog's grid rows in master
                ' order: 基本給, 残業手当, then 所得税, 健康保険.
                Register(page, "給与", "給与振込", 300000, 1, "甲商事", "普通預金", {280000, 20000}, {10000, 15000})
                Register(page, "雑収入", "フリマ", 5000, 2, "乙工業", "定期預金")

                ' Cell 6 holds price times count: the second entry's 5000 × 2 gives 10000. Cells
                ' 10 and 11 hold the vendor and account names.
                Assert.Equal({"給与|給与振込|300000|甲商事|普通預金", "雑収入|フリマ|10000|乙工業|定期預金"},
                             page.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells(1).Value, r.Cells(2).Value, r.Cells(6).Value, r.Cells(10).Value, r.Cells(11).Value)))
                ' The list total is 300000 + 10000 = 310000, shown in the currency format.
                Assert.Equal(Format(310000, "c"), page.txtDtlSum.Text)

                ClickTab(page.TabControl1, 1)
                ' The monthly tab gives one row per category plus a 合計 row, all in this month's
                ' column.
                Assert.Equal({"給与=300000", "雑収入=10000", "合計=310000"}, MonthColumn(page.DataGridView2))

                ClickTab(page.TabControl1, 2)
                ' Pay is 280000 + 20000 = 300000, deductions are 10000 + 15000 = 25000, and
                ' take-home is 300000 − 25000 = 275000.
                Assert.Equal({"支給項目合計=300000", "控除項目合計=25000", "手取額合計=275000"}, MonthColumn(page.DataGridView5))
                Assert.Equal({"基本給=280000", "残業手当=20000"}, MonthColumn(page.DataGridView3))
                Assert.Equal({"所得税=10000", "健康保険=15000"}, MonthColumn(page.DataGridView4))
                ' The first caption comes from the licence dialog answered during Login. Each
                ' registration adds one 追加登録画面.
                Assert.Equal({"製品登録", "追加登録画面", "追加登録画面"}, Seen)
            End Sub)
    End Sub

    <Fact>
    Public Sub RegisteredItemTextIsOfferedByTheKeywordAutoComplete()
        Run(Sub()
                ' This page is not kept. The page opened again from the toolbar must still offer
                ' the item text, and Single fails if two pages are open.
                Register(Open(), "雑収入", "フリマ", 5000, 1, "乙工業", "定期預金")
                main.tsbIncome.PerformClick()
                Dim page As frmMainIncome = Application.OpenForms.OfType(Of frmMainIncome).Single()
                Assert.Contains("フリマ", page.txtC3.AutoCompleteCustomSource.Cast(Of String))
            End Sub)
    End Sub

    <Fact>
    Public Sub EditChangesTheAmountAndTheCategory()
        Run(Sub()
                Dim page As frmMainIncome = Open()
                Register(page, "雑収入", "フリマ", 5000, 2, "乙工業", "定期預金")
                Dim loaded As String = Nothing
                ' The dialog opens filled with the selected row. Button1 opens the category dialog
                ' from inside this handler, and that dialog takes the next queued answer (Pick).
                ' Only then is the price changed and committed.
                Answer(Sub(f)
                           Dim d As frmMainInput = CType(f, frmMainInput)
                           loaded = d.txtC2Name.Text & "|" & d.txtC3.Text & "|" & d.txtC6.Text & "|" & d.cmbC9.Text
                           d.Button1.PerformClick()
                           d.txtC4.Text = "8000"
                           d.btnCommit.PerformClick()
                       End Sub)
                Answer(Sub(f) Pick(CType(f, frmMasterCatg), "賞与"))
                page.DataGridView1.CurrentCell = page.DataGridView1.Rows(0).Cells(1)
                page.btnEdit.PerformClick()

                ' txtC6 shows the stored total in currency form: 5000 × 2 = 10000.
                Assert.Equal("雑収入|フリマ|" & Format(10000, "c") & "|乙工業", loaded)
                Dim row As DataGridViewRow = page.DataGridView1.Rows.Cast(Of DataGridViewRow).Single()
                ' With the new price the total is 8000 × 2 = 16000, and the category is now 賞与.
                Assert.Equal("賞与|フリマ|8000|16000", String.Join("|", row.Cells(1).Value, row.Cells(2).Value, row.Cells(3).Value, row.Cells(6).Value))
                Assert.Equal(Format(16000, "c"), page.txtDtlSum.Text)
                ' Index 2 skips the licence dialog and the registration dialog that opened before
                ' the edit.
                Assert.Equal("修正画面", Seen(2))
            End Sub)
    End Sub

    <Fact>
    Public Sub EditOfASalaryEntryLoadsAndSavesItsPayItemsAndDeductions()
        Run(Sub()
                Dim page As frmMainIncome = Open()
                Register(page, "給与", "給与振込", 300000, 1, "甲商事", "普通預金", {280000, 20000}, {10000, 15000})
                Dim loaded As String = Nothing
                Answer(Sub(f)
                           Dim d As frmMainInput = CType(f, frmMainInput)
                           ' In the edit dialog, each pay row and then each deduction row is read
                           ' as cell 2 = cell 3.
                           loaded = String.Join(",", d.DataGridView1.Rows.Cast(Of DataGridViewRow).Concat(d.DataGridView2.Rows.Cast(Of DataGridViewRow)).
                                                       Select(Function(r) r.Cells(2).Value & "=" & r.Cells(3).Value))
                           ' Row 0 of the deduction grid is 所得税. Deductions become 12000 + 15000 =
                           ' 27000 and take-home 300000 − 27000 = 273000.
                           d.DataGridView2.Rows(0).Cells(3).Value = 12000
                           d.btnCommit.PerformClick()
                       End Sub)
                page.DataGridView1.CurrentCell = page.DataGridView1.Rows(0).Cells(1)
                page.btnEdit.PerformClick()

                Assert.Equal("基本給=280000,残業手当=20000,所得税=10000,健康保険=15000", loaded)
                ClickTab(page.TabControl1, 2)
                Assert.Equal({"所得税=12000", "健康保険=15000"}, MonthColumn(page.DataGridView4))
                Assert.Equal({"支給項目合計=300000", "控除項目合計=27000", "手取額合計=273000"}, MonthColumn(page.DataGridView5))
            End Sub)
    End Sub

    <Fact>
    Public Sub EntryWithoutCategoryOrAmountIsRefused()
        Run(Sub()
                Dim page As frmMainIncome = Open()
                ' No message-box answers are queued, so both warnings fall to the default Cancel
                ' and are still recorded as title|text in Seen.
                Answer(Sub(f)
                           Dim d As frmMainInput = CType(f, frmMainInput)
                           d.txtC4.Text = "5000"
                           d.btnInput.PerformClick()
                           d.txtC2.Text = CStr(IdOf("雑収入"))
                           d.txtC2Name.Text = "雑収入"
                           d.txtC4.Text = ""
                           d.btnInput.PerformClick()
                           d.btnClose.PerformClick()
                       End Sub)
                page.btnInput.PerformClick()

                Assert.Equal({"製品登録", "追加登録画面", "入力不足|分類項目を選択してください", "入力不足|金額を入力してください"}, Seen)
                ' Neither refused attempt may leave a row in M21, the table the entries are
                ' written to.
                Assert.Equal(0, Db("SELECT * FROM M21").Rows.Count)
                Assert.Equal(0, page.DataGridView1.Rows.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub CategoryVendorAndAccountFiltersNarrowTheListAndItsTotal()
        Run(Sub()
                Dim page As frmMainIncome = Open()
                Register(page, "給与", "給与振込", 300000, 1, "甲商事", "普通預金")
                Register(page, "雑収入", "フリマ", 5000, 1, "乙工業", "定期預金")
                Register(page, "賞与", "冬季賞与", 100000, 1, "甲商事", "定期預金")

                ' Button1 opens the category dialog, and Pick chooses 給与 in it. btnToday then
                ' reloads the list with the filter applied.
                Answer(Sub(f) Pick(CType(f, frmMasterCatg), "給与"))
                page.Button1.PerformClick()
                page.btnToday.PerformClick()
                Assert.Equal({"給与振込"}, Items(page))
                Assert.Equal(Format(300000, "c"), page.txtDtlSum.Text)

                ' Clearing the category name drops that filter, so the vendor filter alone gives
                ' 300000 + 100000 = 400000.
                page.txtC2Name.Text = ""
                page.txtC9.SelectedValue = IdOf("甲商事")
                page.btnToday.PerformClick()
                Assert.Equal({"給与振込", "冬季賞与"}, Items(page))
                Assert.Equal(Format(400000, "c"), page.txtDtlSum.Text)

                ' Only the account filter is left: 100000 + 5000 = 105000.
                page.txtC9.Text = ""
                page.cmbC12.SelectedValue = IdOf("定期預金")
                page.btnToday.PerformClick()
                Assert.Equal({"冬季賞与", "フリマ"}, Items(page))
                Assert.Equal(Format(105000, "c"), page.txtDtlSum.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub DelKeyDeletesTheEntryAfterConfirmationAndKeepsItOnNo()
        Run(Sub()
                Dim page As frmMainIncome = Open()
                Register(page, "給与", "給与振込", 300000, 1, "甲商事", "普通預金")
                Register(page, "雑収入", "フリマ", 5000, 1, "乙工業", "定期預金")

                ' The confirmation box gets No, so the row and its M21 record stay.
                AnswerMessage(DialogResult.No)
                PressDel(page.DataGridView1, 1)
                Assert.Equal({"給与振込", "フリマ"}, Items(page))
                Assert.Equal(2, Db("SELECT * FROM M21").Rows.Count)

                AnswerMessage(DialogResult.Yes)
                PressDel(page.DataGridView1, 1)
                Assert.Equal({"給与振込"}, Items(page))
                Assert.Equal({"給与振込"}, Db("SELECT c3 FROM M21").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
                ' Skip(3) passes over the licence dialog and the two registrations, leaving the
                ' two confirmations.
                Assert.Equal({"行の削除|本当に削除しますか？", "行の削除|本当に削除しますか？"}, Seen.Skip(3))
            End Sub)
    End Sub

    <Fact>
    Public Sub DetailPrintAndPreviewShowEveryRowAndTheFilterLabels()
        Run(Sub()
                Dim page As frmMainIncome = Open()
                ' Thirty rows go straight into M21 with a line total of i × 100, dated this month,
                ' for vendor 甲商事. No dialogs are involved.
                For i As Integer = 1 To 30
                    Db("INSERT INTO M21(c2,c3,c4,c5,c6,c7,c8,c9,c10,c11,c12,c13) VALUES(?,?,?,1,?,?,0,?,0,' ',?,0)",
                       IdOf("雑収入"), "品目" & i, i * 100, i * 100, ThisMonth(1), IdOf("甲商事"), IdOf("普通預金"))
                Next
                ' This entry's vendor 乙工業 puts it outside the 甲商事 filter, so exactly the 30
                ' inserted rows should print.
                Register(page, "給与", "給与振込", 300000, 1, "乙工業", "普通預金")
                page.txtC9.SelectedValue = IdOf("甲商事")
                page.txtC9.Select(page.txtC9.Text.Length, 0)
                ' The recorder is attached before any printing, so each page drawn by the preview
                ' and by the print that follows is captured.
                Dim recorder As New Printed(page.PrintDocument1, page.PrintControl1)
                AnswerPreview()
                main.PToolStripMenuItem.PerformClick()
                Dim preview As List(Of String) = recorder.Pages.ToList()
                recorder.Pages.Clear()
                ' Printing directly opens no dialog. Its pages are compared with the preview's
                ' once the PrintDay line is removed.
                main.ToolStripMenuItem.PerformClick()

                Assert.Equal(2, preview.Count)
                ' The first page holds 25 data rows, so 30 rows need two pages. Column skips
                ' header row 0.
                Assert.Equal(25, Column(preview(0), 1).Count)
                Assert.Equal(Enumerable.Range(1, 30).Select(Function(i) "品目" & i).OrderBy(Function(s) s),
                             preview.SelectMany(Function(p) Column(p, 1)).OrderBy(Function(s) s))
                Assert.Contains(vbLf & "Title=収入項目詳細" & vbLf, preview(1))
                Assert.Contains(vbLf & "Vender=取引先：甲商事" & vbLf, preview(1))
                Assert.Equal(preview.Select(AddressOf WithoutTime), recorder.Pages.Select(AddressOf WithoutTime))
                ' Only message boxes get a "|" in their Seen text, so no warning appeared.
                Assert.DoesNotContain(Seen, Function(s) s.Contains("|"))
            End Sub)
    End Sub

    <Fact>
    Public Sub MonthlyListFiltersAndPrintsWithItsOwnControls()
        Run(Sub()
                Dim page As frmMainIncome = Open()
                Register(page, "給与", "給与振込", 300000, 1, "甲商事", "普通預金")
                Register(page, "雑収入", "フリマ", 5000, 1, "乙工業", "定期預金")
                Register(page, "雑収入", "古本", 2000, 1, "甲商事", "定期預金")
                ClickTab(page.TabControl1, 1)

                ' btnC2sub picks the monthly tab's own category and btnQuery reruns it: 5000 +
                ' 2000 = 7000.
                Answer(Sub(f) Pick(CType(f, frmMasterCatg), "雑収入"))
                page.btnC2sub.PerformClick()
                page.btnQuery.PerformClick()
                Assert.Equal({"雑収入=7000", "合計=7000"}, MonthColumn(page.DataGridView2))

                page.chkC9.Checked = True
                page.txtC9sub.SelectedValue = IdOf("乙工業")
                page.txtC9sub.Select(page.txtC9sub.Text.Length, 0)
                Dim preview As New Printed(page.PrintDocument1, page.PrintControl1)
                AnswerPreview()
                main.PToolStripMenuItem.PerformClick()

                ' The grid shows the vendor filter's result after printing, so the print path
                ' reran the query with chkC9's vendor. Only フリマ's 5000 remains.
                Assert.Equal({"雑収入=5000", "合計=5000"}, MonthColumn(page.DataGridView2))
                Dim sheet As String = preview.Pages.Single()
                For Each label As String In {"Title=収入項目月次一覧", "Year=" & Today.Year & "年", "Bunrui=分類項目：雑収入", "Vender=取引先：乙工業",
                                             "[1,0]=雑収入", "[1,1]=乙工業", "[2,0]=合計"}
                    Assert.Contains(vbLf & label & vbLf, sheet)
                Next
                Assert.DoesNotContain(Seen, Function(s) s.Contains("|"))
            End Sub)
    End Sub

    <Fact>
    Public Sub SalaryTabReadsItsOwnYearAndHalves()
        Run(Sub()
                Dim page As frmMainIncome = Open()
                Register(page, "給与", "給与振込", 300000, 1, "甲商事", "普通預金", {280000, 20000}, {10000, 15000})
                ' The list tab's year moves away from the entry, and the salary tab still shows
                ' it, so that tab reads txtYear2.
                page.txtYear.Value = Today.Year - 1
                ClickTab(page.TabControl1, 2)
                Assert.Equal({"基本給=280000", "残業手当=20000"}, MonthColumn(page.DataGridView3))

                page.chkFistHalf2.Checked = True
                page.chkLaterHalf2.Checked = True
                page.Button5.PerformClick()
                ' With both halves chosen the grid has 15 columns, six more than the 9 that one
                ' half gives.
                Assert.Equal(15, page.DataGridView5.Columns.Count)
                Assert.Equal({"支給項目合計=300000", "控除項目合計=25000", "手取額合計=275000"}, MonthColumn(page.DataGridView5))

                page.txtYear.Value = Today.Year
                ' The salary tab's own year now points at last year, so it finds no entry and its
                ' totals are 0.
                page.txtYear2.Value = Today.Year - 1
                page.Button5.PerformClick()
                Assert.Equal(0, page.DataGridView3.Rows.Count)
                Assert.Equal({"支給項目合計=0", "控除項目合計=0", "手取額合計=0"}, MonthColumn(page.DataGridView5))

                ' Clearing both halves keeps the first one, as on the list tab.
                page.chkFistHalf2.Checked = False
                page.chkLaterHalf2.Checked = False
                page.Button5.PerformClick()
                Assert.True(page.chkFistHalf2.Checked)
                Assert.Equal(9, page.DataGridView5.Columns.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub SalaryPrintLongerThanAPagePrintsEveryRowOfAllThreeGrids()
        Run(Sub()
                Dim page As frmMainIncome = Open()
                For i As Integer = 1 To 15
                    ' Fifteen pay items (c6 = 0) and fifteen deductions (c6 = 1) join the two of
                    ' each from Open, for 17 of each.
                    Db("INSERT INTO t_salary_mas(c2,c3,c4,c5,c6) VALUES(?,1,'2026/01/01',?,0)", "手当" & i, 100 + i)
                    Db("INSERT INTO t_salary_mas(c2,c3,c4,c5,c6) VALUES(?,1,'2026/01/01',?,1)", "控除" & i, 200 + i)
                Next
                ' 1000 through 17000 sum to 17 × 18 / 2 × 1000 = 153000, the registered price.
                Dim amounts() As Integer = Enumerable.Range(1, 17).Select(Function(i) i * 1000).ToArray()
                Register(page, "給与", "給与振込", 153000, 1, "甲商事", "普通預金", amounts, amounts)
                page.txtYear.Value = Today.Year - 1
                ClickTab(page.TabControl1, 2)
                Dim preview As New Printed(page.PrintDocument1, page.PrintControl1)
                Dim shown As New List(Of Bitmap)
                AnswerPreview(shown)
                main.PToolStripMenuItem.PerformClick()

                ' The tab's print routine draws each page twice: the preview still shows it once,
                ' as many table rows as the page holds, each with its text.
                For i As Integer = 0 To 1
                    ' Each distinct table row index recorded for a page must appear in the page
                    ' image as one inked row, and none may be blank.
                    Dim ink As List(Of Integer) = Printed.TableRowInk(shown(i))
                    Assert.Equal(Regex.Matches(preview.Pages(i), "^\[(\d+),", RegexOptions.Multiline).Cast(Of Match).Select(Function(m) m.Groups(1).Value).Distinct().Count(), ink.Count)
                    Assert.DoesNotContain(0, ink)
                Next
                Dim names As New List(Of String) From {"給与明細項目", "支給項目合計", "控除項目合計", "手取額合計", "収入-支給項目", "基本給", "残業手当", "支払-控除項目", "所得税", "健康保険"}
                names.AddRange(Enumerable.Range(1, 15).Select(Function(i) "手当" & i))
                names.AddRange(Enumerable.Range(1, 15).Select(Function(i) "控除" & i))
                ' Starting at row 0 keeps the group headings. Every master name and heading must
                ' reach one of the two pages.
                Assert.Equal(names.OrderBy(Function(s) s), preview.Pages.SelectMany(Function(p) Column(p, 0, 0)).Distinct().OrderBy(Function(s) s))
                Assert.Equal(2, preview.Pages.Count)
                Assert.Contains(vbLf & "Year=" & Today.Year & "年" & vbLf, preview.Pages(0))
                Assert.Contains(vbLf & "Title=給与明細集計" & vbLf, preview.Pages(0))
                Assert.DoesNotContain(Seen, Function(s) s.Contains("|"))
            End Sub)
    End Sub

    <Fact>
    Public Sub IncomeListGraphShowsTheMonthlyTotals()
        Run(Sub()
                Dim page As frmMainIncome = Open()
                Register(page, "給与", "給与振込", 300000, 1, "甲商事", "普通預金")
                Register(page, "雑収入", "フリマ", 5000, 2, "乙工業", "定期預金")
                ClickTab(page.TabControl1, 1)
                Dim shown As String = Nothing
                Answer(Sub(f)
                           Dim g As frmGraphicAnly = CType(f, frmGraphicAnly)
                           ' CallByName reads this month's property by name. The handler counts
                           ' pages when Button3 prints.
                           shown = g.p_label & "|" & CallByName(g, MonthProperty(), CallType.Get)
                           Dim pages As Integer = 0
                           AddHandler g.PrintDocument1.PrintPage, Sub(s, e) pages += 1
                           g.Button3.PerformClick()
                           shown &= "|" & pages
                           g.Close()
                       End Sub)
                page.Button2.PerformClick()

                ' The graph receives the monthly list's title and this month's total of 310000,
                ' and it prints one page.
                Assert.Equal("収入項目月次一覧|310000|1", shown)
                Assert.Equal({"製品登録", "追加登録画面", "追加登録画面", "グラフ表示"}, Seen)
            End Sub)
    End Sub

    <Fact>
    Public Sub SalaryGraphShowsPayDeductionsAndTakeHomeForTheSalaryTabHalves()
        Run(Sub()
                Dim page As frmMainIncome = Open()
                Register(page, "給与", "給与振込", 300000, 1, "甲商事", "普通預金", {280000, 20000}, {10000, 15000})
                page.chkFistHalf.Checked = True
                page.chkLaterHalf.Checked = True
                ClickTab(page.TabControl1, 2)
                Dim shown As String = Nothing
                Answer(Sub(f)
                           Dim g As frmGraphicAnly = CType(f, frmGraphicAnly)
                           ' This is the month's index within its half: August gives (8 − 1) Mod 6
                           ' = 1.
                           Dim i As Integer = (Today.Month - 1) Mod 6
                           shown = String.Join("|", g.P_Month, CallByName(g, MonthProperty(), CallType.Get), g.p_ary.Count, g.p_ary(i), g.p_aryBl(i))
                           g.Close()
                       End Sub)
                page.Button4.PerformClick()

                ' P_Month is 2 in the second half and 1 in the first. The graph gets six months,
                ' with 25000 deducted and 275000 taken home this month.
                Assert.Equal(String.Join("|", If(Today.Month > 6, 2, 1), 300000, 6, 25000, 275000), shown)
                Assert.Equal({"製品登録", "追加登録画面", "グラフ表示"}, Seen)
            End Sub)
    End Sub

    ' --- helpers ---

    ''' <summary>The id of a category/account (M3) or a family member/vendor (M4) by its name.</summary>
    Private Shared Function IdOf(ByVal name As String) As Integer
        ' Both master tables are searched with one UNION. Rows(0) throws when the name is in
        ' neither table.
        Return CInt(Db("SELECT c1 FROM M3 WHERE c2 = ? UNION SELECT id FROM M4 WHERE name = ?", name, name).Rows(0)(0))
    End Function

    ''' <summary>Logs in on fresh data, adds the masters and opens 収入管理 from the toolbar.</summary>
    Private Function Open() As frmMainIncome
        main = Fresh.Login()
        ' One counter runs across all three masters, so each inserted row gets a larger order
        ' value than the one before.
        Dim order As Integer = 0
        For Each m As String() In {({"給与", "20"}), ({"賞与", "20"}), ({"雑収入", "20"}), ({"普通預金", "40"}), ({"定期預金", "40"}), ({"円", "30"})}
            order += 1
            Db("INSERT INTO M3(c2,c3,c4,c5,c7,c20) VALUES(?,1,'2026/01/01',?,0,?)", m(0), order, m(1))
        Next
        For Each m As String() In {({"F", "太郎"}), ({"V", "甲商事"}), ({"V", "乙工業"})}
            order += 1
            Db("INSERT INTO M4(kubun,name,disporder) VALUES(?,?,?)", m(0), m(1), order)
        Next
        For Each m As String() In {({"基本給", "0"}), ({"残業手当", "0"}), ({"所得税", "1"}), ({"健康保険", "1"})}
            order += 1
            ' c6 separates pay items (0) from deductions (1). The salary tab's pay grid and
            ' deduction grid follow it.
            Db("INSERT INTO t_salary_mas(c2,c3,c4,c5,c6) VALUES(?,1,'2026/01/01',?,?)", m(0), order, CInt(m(1)))
        Next
        main.tsbIncome.PerformClick()
        Return Application.OpenForms.OfType(Of frmMainIncome).Single()
    End Function

    Private Shared Function ThisMonth(ByVal day As Integer) As String
        ' The invariant culture keeps "/" as the date separator under any current culture. For
        ' example, day 10 of July gives yyyy/07/10.
        Return New Date(Today.Year, Today.Month, day).ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>登録: fills the entry dialog as a user does and presses its 登録.</summary>
    Private Shared Sub Register(ByVal page As frmMainIncome, ByVal category As String, ByVal item As String, ByVal price As Integer, ByVal count As Integer,
                                ByVal vendor As String, ByVal account As String, Optional ByVal pay() As Integer = Nothing, Optional ByVal deduct() As Integer = Nothing)
        ' The answer is queued before btnInput is pressed, so the entry dialog is filled as soon
        ' as it shows.
        Answer(Sub(f)
                   Dim d As frmMainInput = CType(f, frmMainInput)
                   d.txtC2.Text = CStr(IdOf(category))
                   d.txtC2Name.Text = category
                   d.txtC3.Text = item
                   d.txtC4.Text = CStr(price)
                   d.txtC5.Text = CStr(count)
                   d.txtC7.Text = ThisMonth(10)
                   d.cmbC8.SelectedValue = IdOf("太郎")
                   d.cmbC9.SelectedValue = IdOf(vendor)
                   d.cmbC12.SelectedValue = IdOf(account)
                   ' If(pay, {}) turns a missing array into zero iterations. More values than grid
                   ' rows would throw.
                   For i As Integer = 0 To If(pay, {}).Length - 1
                       d.DataGridView1.Rows(i).Cells(2).Value = pay(i)
                   Next
                   For i As Integer = 0 To If(deduct, {}).Length - 1
                       d.DataGridView2.Rows(i).Cells(2).Value = deduct(i)
                   Next
                   d.btnInput.PerformClick()
               End Sub)
        page.btnInput.PerformClick()
    End Sub

    ''' <summary>選択 in the category dialog: the row with this name, then its 選択 button.</summary>
    Private Shared Sub Pick(ByVal dialog As frmMasterCatg, ByVal name As String)
        ' Single throws when the name is missing from the dialog's grid or appears more than once.
        dialog.DataGridView1.CurrentCell = dialog.DataGridView1.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(1).Value) = name).Cells(1)
        dialog.btnSelect.PerformClick()
    End Sub

    ''' <summary>The 内訳内容 of the detail grid's rows.</summary>
    Private Shared Function Items(ByVal page As frmMainIncome) As IEnumerable(Of String)
        ' ToList takes the values at call time, so later changes to the grid do not change what is
        ' asserted.
        Return page.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)).ToList()
    End Function

    ''' <summary>"first cell=value of this month's column" for each row of a monthly grid.</summary>
    Private Shared Function MonthColumn(ByVal grid As DataGridView) As IEnumerable(Of String)
        ' In July the header matched is "7月合計". Single throws if the grid has no such column.
        Dim c As Integer = grid.Columns.Cast(Of DataGridViewColumn).Single(Function(col) col.HeaderText = Today.Month & "月合計").Index
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Concat(r.Cells(0).Value, "=", r.Cells(c).Value)).ToList()
    End Function

    ''' <summary>The frmGraphicAnly property of this month (P_Jan .. P_Dec).</summary>
    Private Shared Function MonthProperty() As String
        ' The invariant culture gives English abbreviations: August becomes "P_Aug".
        Return "P_" & CultureInfo.InvariantCulture.DateTimeFormat.GetAbbreviatedMonthName(Today.Month)
    End Function

    ''' <summary>The printed cells of one column, from table row firstRow on.</summary>
    Private Shared Function Column(ByVal sheet As String, ByVal col As Integer, Optional ByVal firstRow As Integer = 1) As IEnumerable(Of String)
        ' The pattern matches lines such as "[3,1]=品目7". Rows below firstRow and empty cells are
        ' dropped, leaving 品目7.
        Return Regex.Matches(sheet, "^\[(\d+)," & col & "\]=(.*)$", RegexOptions.Multiline).Cast(Of Match).
            Where(Function(m) CInt(m.Groups(1).Value) >= firstRow AndAlso m.Groups(2).Value <> "").Select(Function(m) m.Groups(2).Value).ToList()
    End Function

    Private Shared Function WithoutTime(ByVal sheet As String) As String
        ' The PrintDay line carries the print time, so it is blanked before two printings are
        ' compared.
        Return Regex.Replace(sheet, "^PrintDay=.*$", "", RegexOptions.Multiline)
    End Function
End Class
