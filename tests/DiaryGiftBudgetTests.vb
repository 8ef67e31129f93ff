Imports System.Reflection
Imports HouseKeepAccountBook2008

''' <summary>日記管理, 贈答一覧 and 収支予算・実績, opened from MainWindow's side tool strip.</summary>
Public Class DiaryGiftBudgetTests

    ' ---------------- 日記管理 ----------------

    <Fact>
    Public Sub DiarySavesAnEntryForADateAndShowsItAgainWhenThatDateIsPicked()
        ' Saves an entry on a past day, moves to the next day and back, then saves again with
        ' changed text. The expected Seen list holds only 製品登録, so neither save may add a message
        ' to it.
        Run(Sub()
                Dim page As frmDairy = Open(Of frmDairy)(Fresh.Login(), Function(m) m.tsbMSDN)
                Dim day As Date = Today.AddDays(-3)
                page.MonthCalendar1.SetDate(day)
                page.txtTitle.Text = "運動会"
                page.txtText.Text = "晴れ。"
                page.Button2.PerformClick()
                page.MonthCalendar1.SetDate(day.AddDays(1))
                ' The next day has no entry, so both boxes must be emptied rather than keep the
                ' previous day's title and text.
                Assert.Equal({"", ""}, {page.txtTitle.Text, page.txtText.Text})
                page.MonthCalendar1.SetDate(day)
                ' Picking the saved day again reloads it, and txtToday shows the date in the
                ' yyyy/MM/dd form used for storage.
                Assert.Equal({day.ToString("yyyy/MM/dd"), "運動会", "晴れ。"}, {page.txtToday.Text, page.txtTitle.Text, page.txtText.Text})
                page.txtText.Text = "雨。"
                page.Button2.PerformClick()
                ' Two saves on one date leave a single row holding the second text, so saving
                ' updates that day's entry instead of adding a row. The image column holds a
                ' single space when no photo was chosen.
                Assert.Equal({day.ToString("yyyy/MM/dd") & "|運動会|雨。| "}, Diary())
                Assert.Equal({"製品登録"}, Seen)
            End Sub)
    End Sub

    <Fact>
    Public Sub DiaryPhotoIsAddedShownWhenThePageOpensAndRemoved()
        ' Adds a photo, saves, leaves for the gift page and reopens the diary, so the image is
        ' loaded by the new page instance from the stored path and not kept from the old one.
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                Dim page As frmDairy = Open(Of frmDairy)(main, Function(m) m.tsbMSDN)
                Dim png As String = SmallPng()
                ' The answer is registered before the click because the file dialog opens inside
                ' txtAdd's click.
                AnswerFile(png)
                page.txtAdd.PerformClick()
                ' SmallPng makes a 4×3 picture, so this size shows the chosen file was loaded into
                ' PictureBox2.
                Assert.Equal(New Size(4, 3), page.PictureBox2.Image.Size)
                page.txtTitle.Text = "花"
                page.txtText.Text = "咲いた"
                page.Button2.PerformClick()
                Open(Of frmGift)(main, Function(m) m.tsbPrecent)
                ' Open skips the disposed first instance, so page now refers to the newly created
                ' diary page.
                page = Open(Of frmDairy)(main, Function(m) m.tsbMSDN)
                Assert.Equal({"花", png}, {page.txtTitle.Text, page.txtImg.Text})
                Assert.Equal(New Size(4, 3), page.PictureBox2.Image.Size)
                page.txtDelete.PerformClick()
                Assert.Null(page.PictureBox2.Image)
                page.Button2.PerformClick()
                ' Moving to yesterday and back makes the page reload today from the database. The
                ' title is still there but the image is gone, and Diary shows the image column
                ' back at a single space.
                page.MonthCalendar1.SetDate(Today.AddDays(-1))
                page.MonthCalendar1.SetDate(Today)
                Assert.Equal("花", page.txtTitle.Text)
                Assert.Null(page.PictureBox2.Image)
                Assert.Equal({Today.ToString("yyyy/MM/dd") & "|花|咲いた| "}, Diary())
            End Sub)
    End Sub

    <Fact>
    Public Sub DiaryEntryIsDeletedAndAMissingOneIsReported()
        ' Saves an entry with a photo, deletes the photo file, then deletes the entry twice. The
        ' second delete finds no entry and must say so.
        Run(Sub()
                Dim page As frmDairy = Open(Of frmDairy)(Fresh.Login(), Function(m) m.tsbMSDN)
                Dim png As String = SmallPng()
                AnswerFile(png)
                page.txtAdd.PerformClick()
                page.txtTitle.Text = "買い物"
                page.txtText.Text = "駅前"
                page.Button2.PerformClick()
                ' The photo's file is gone: the entry is still shown, without it.
                IO.File.Delete(png)
                page.MonthCalendar1.SetDate(Today.AddDays(-1))
                page.MonthCalendar1.SetDate(Today)
                ' The stored path is still shown in txtImg even though the file is missing; only
                ' the picture is left empty.
                Assert.Equal({"買い物", png}, {page.txtTitle.Text, page.txtImg.Text})
                Assert.Null(page.PictureBox2.Image)
                page.Button1.PerformClick()
                ' After Button1 the boxes are cleared and M_DAIRY has no rows left.
                Assert.Equal({"", "", ""}, {page.txtTitle.Text, page.txtText.Text, page.txtImg.Text})
                Assert.Empty(Diary())
                page.Button1.PerformClick()
                Pump()
                ' Seen is expected in this order: the file dialog's entry, the deletion notice,
                ' then the notice that there is nothing to delete.
                Assert.Equal({"製品登録", "開くファイルを選択してください", "|日記を削除しました", "|削除する日記は存在しません"}, Seen)
            End Sub)
    End Sub

    <Fact>
    Public Sub DiarySaveRefusesAnEntryWithoutTitleOrText()
        ' First saves with both boxes empty, then with a title only. The title is checked before
        ' the text, so each click reports one missing field in that order, and nothing is stored.
        Run(Sub()
                Dim page As frmDairy = Open(Of frmDairy)(Fresh.Login(), Function(m) m.tsbMSDN)
                page.Button2.PerformClick()
                page.txtTitle.Text = "題だけ"
                page.Button2.PerformClick()
                Pump()
                Assert.Equal({"製品登録", "|日記タイトルを入力してください", "|日記本文を入力してください"}, Seen)
                Assert.Empty(Diary())
            End Sub)
    End Sub

    ' ---------------- 贈答一覧 ----------------

    <Fact>
    Public Sub GiftAddedThroughTheDialogIsListedWithTheTotals()
        ' Adds two gifts out of date order through one dialog. The list is sorted by date (01/20
        ' before 03/05), and the totals are split by kind: 贈り物 5000 is sent and 頂き物 3000 is
        ' received.
        Run(Sub()
                Dim page As frmGift = Open(Of frmGift)(Fresh.Login(), Function(m) m.tsbPrecent)
                Dim cleared As New List(Of String)
                AddGifts(page, cleared, {"贈り物", Y("03/05"), "田中", "ハム", "5000"}, {"頂き物", Y("01/20"), "佐藤", "ビール", "3000"})
                ' Each "||" shows that the party, goods and amount boxes are emptied after every
                ' commit, ready for the next gift.
                Assert.Equal({"||", "||"}, cleared)
                Assert.Equal({Y("01/20") & "|頂き物|佐藤|ビール|" & C(3000), Y("03/05") & "|贈り物|田中|ハム|" & C(5000)}, Listed(page))
                Assert.Equal({C(5000), C(3000)}, {page.txtSendSum.Text, page.txtReciveSum.Text})
                Assert.Equal(2, Db("SELECT * FROM GIFT").Rows.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub GiftDialogRefusesMissingEntries()
        ' Fills the dialog one field at a time and commits after each step. The messages come out
        ' as party, amount, then goods, which is the order the checks run when the earlier fields
        ' are filled.
        Run(Sub()
                Dim page As frmGift = Open(Of frmGift)(Fresh.Login(), Function(m) m.tsbPrecent)
                Answer(Sub(f)
                           Dim d As frmGiftSub = CType(f, frmGiftSub)
                           d.btnCommit.PerformClick()
                           d.txtName.Text = "田中"
                           d.btnCommit.PerformClick()
                           d.txtAmount.Text = "5000"
                           d.btnCommit.PerformClick()
                           d.btnClose.PerformClick()
                       End Sub)
                page.btnSave.PerformClick()
                Assert.Equal({"製品登録", "", "入力不足|相手を入力してください", "入力不足|金額を入力してください", "入力不足|商品名を入力してください"}, Seen)
                Assert.Empty(Listed(page))
                Assert.Equal(0, Db("SELECT * FROM GIFT").Rows.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub GiftListFollowsTheYearTheKindAndTheTextFilters()
        Run(Sub()
                Dim page As frmGift = Open(Of frmGift)(Fresh.Login(), Function(m) m.tsbPrecent)
                ' Built in the same yyyy/MM/dd form as Y, but for the previous year, so only the
                ' year filter separates it from the others.
                Dim lastYear As String = (Today.Year - 1) & "/12/20"
                AddGifts(page, Nothing, {"贈り物", Y("12/01"), "田中", "お歳暮ハム", "5000"}, {"頂き物", Y("07/10"), "佐藤", "お中元ビール", "3000"},
                         {"贈り物", Y("12/05"), "田村", "お歳暮カニ", "8000"}, {"贈り物", lastYear, "田中", "お歳暮", "2000"})
                ' The year filter starts at this year, so the 2000 gift from last year is left
                ' out. The rest are listed by date: 07/10 佐藤, 12/01 田中, 12/05 田村. The sent total
                ' is 5000 + 8000 = 13000.
                Assert.Equal({"佐藤", "田中", "田村"}, Listed(page).Select(Function(r) r.Split("|"c)(2)))
                Assert.Equal({C(13000), C(3000)}, {page.txtSendSum.Text, page.txtReciveSum.Text})
                ' With chkRecive cleared, the 頂き物 row (佐藤) disappears; clearing chkGift below
                ' hides the 贈り物 rows in the same way.
                page.chkRecive.Checked = False
                page.btnQuery.PerformClick()
                Assert.Equal({"田中", "田村"}, Listed(page).Select(Function(r) r.Split("|"c)(2)))
                page.chkRecive.Checked = True
                page.chkGift.Checked = False
                page.btnQuery.PerformClick()
                Assert.Equal({"佐藤"}, Listed(page).Select(Function(r) r.Split("|"c)(2)))
                page.chkGift.Checked = True
                ' The goods filter matches from the start of the text: お歳暮 finds お歳暮ハム and お歳暮カニ,
                ' while ハム below finds nothing even though お歳暮ハム contains it.
                page.txtQgoods.Text = "お歳暮"
                page.btnQuery.PerformClick()
                Assert.Equal({"田中", "田村"}, Listed(page).Select(Function(r) r.Split("|"c)(2)))
                ' The name and goods filters apply together, leaving only 田中's お歳暮ハム.
                page.txtQname.Text = "田中"
                page.btnQuery.PerformClick()
                Assert.Equal({"田中"}, Listed(page).Select(Function(r) r.Split("|"c)(2)))
                page.txtQname.Text = ""
                page.txtQgoods.Text = "ハム"
                page.btnQuery.PerformClick()
                Assert.Empty(Listed(page))
                page.txtQgoods.Text = ""
                ' Changing nupYear and querying again lists only last year's gift; its totals are
                ' 2000 sent and 0 received.
                page.nupYear.Value = Today.Year - 1
                page.btnQuery.PerformClick()
                Assert.Equal({lastYear & "|贈り物|田中|お歳暮|" & C(2000)}, Listed(page))
                Assert.Equal({C(2000), C(0)}, {page.txtSendSum.Text, page.txtReciveSum.Text})
            End Sub)
    End Sub

    <Fact>
    Public Sub GiftEditedThroughTheDialogIsListedChanged()
        ' Cell 1 of row 0 selects the 03/05 gift, which sorts first. Button1 opens the dialog
        ' loaded with it, and the edit changes the kind, the goods and the amount.
        Run(Sub()
                Dim page As frmGift = Open(Of frmGift)(Fresh.Login(), Function(m) m.tsbPrecent)
                AddGifts(page, Nothing, {"頂き物", Y("03/05"), "田中", "ハム", "3000"}, {"贈り物", Y("04/01"), "佐藤", "花", "2000"})
                page.DataGridView1.CurrentCell = page.DataGridView1.Rows(0).Cells(1)
                Dim loaded As String = Nothing
                Answer(Sub(f)
                           Dim d As frmGiftSub = CType(f, frmGiftSub)
                           loaded = String.Join("|", d.rbnKubun2.Checked, d.txtDate.Text, d.txtName.Text, d.txtGoods.Text, d.txtAmount.Text, d.btnCommit.Text)
                           d.rbtnKubun.Checked = True
                           d.txtGoods.Text = "ビール"
                           ' A non-numeric amount is committed first, then 3000. The list still
                           ' has two rows afterwards, so the edit replaces the gift rather than
                           ' adding one.
                           d.txtAmount.Text = "三千円"
                           d.btnCommit.PerformClick()
                           d.txtAmount.Text = "3000"
                           d.btnCommit.PerformClick()
                           d.btnClose.PerformClick()
                       End Sub)
                page.Button1.PerformClick()
                ' The dialog opens with 頂き物 selected, the amount in currency form and the commit
                ' button reading 保存.
                Assert.Equal(String.Join("|", True, Y("03/05"), "田中", "ハム", C(3000), "保存"), loaded)
                Assert.Equal({Y("03/05") & "|贈り物|田中|ビール|" & C(3000), Y("04/01") & "|贈り物|佐藤|花|" & C(2000)}, Listed(page))
                ' Both gifts are now 贈り物, so the sent total is 3000 + 2000 = 5000 and nothing is
                ' received.
                Assert.Equal({C(5000), C(0)}, {page.txtSendSum.Text, page.txtReciveSum.Text})
            End Sub)
    End Sub

    <Fact>
    Public Sub GiftIsDeletedWithTheDelKeyOnlyWhenConfirmed()
        ' Del on row 1 (佐藤, 04/01) is pressed twice. The first confirmation is answered No and
        ' keeps the row; the second is answered Yes and removes it from both the grid and GIFT.
        Run(Sub()
                Dim page As frmGift = Open(Of frmGift)(Fresh.Login(), Function(m) m.tsbPrecent)
                AddGifts(page, Nothing, {"頂き物", Y("03/05"), "田中", "ハム", "3000"}, {"贈り物", Y("04/01"), "佐藤", "花", "2000"})
                AnswerMessage(DialogResult.No)
                PressDel(page.DataGridView1, 1)
                AnswerMessage(DialogResult.Yes)
                PressDel(page.DataGridView1, 1)
                Pump()
                Assert.Equal({"製品登録", "", "行の削除|本当に削除しますか？", "行の削除|本当に削除しますか？"}, Seen)
                Assert.Equal({"田中"}, Listed(page).Select(Function(r) r.Split("|"c)(2)))
                Assert.Equal({"田中"}, Db("SELECT name FROM GIFT").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
            End Sub)
    End Sub

    <Fact>
    Public Sub GiftPrintAndPreviewShowEveryGiftOnTwoPages()
        ' Inserts 27 gifts straight through ComDataProc, dated 2 to 28 January (AddDays(1) on 1
        ' January is the 2nd), so all fall in this year's list.
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                Dim ins As New ComDataProc
                For i As Integer = 1 To 27
                    ins.InsertGift(New ArrayList From {"贈り物", "相手" & i.ToString("00"), New Date(Today.Year, 1, 1).AddDays(i).ToString("yyyy/MM/dd"), "品", 1000, " "})
                Next
                Dim page As frmGift = Open(Of frmGift)(main, Function(m) m.tsbPrecent)
                ' Printed is created before the menu click so it sees the pages of page's
                ' PrintDocument1 and PrintControl1.
                Dim printed As New Printed(page.PrintDocument1, page.PrintControl1)
                main.ToolStripMenuItem.PerformClick()
                Assert.Equal(2, printed.Pages.Count)
                ' Picks the party cells from every page. Lines ending in "]=相手" are the column
                ' heading and are skipped, so only 相手01…相手27 remain, in print order.
                Dim names As IEnumerable(Of String) = printed.Pages.SelectMany(Function(p) p.Split(CChar(vbLf))).Where(Function(l) l.Contains("]=相手") AndAlso Not l.EndsWith("]=相手")).Select(Function(l) l.Split("="c)(1))
                Assert.Equal(Enumerable.Range(1, 27).Select(Function(i) "相手" & i.ToString("00")), names)
                ' Page one has the heading at row 0 and gifts in rows 1–25. Page two starts again
                ' at row 1 with 相手26, so 27 gifts need exactly two pages.
                Assert.Contains("[0,0]=区分" & vbLf, printed.Pages(0))
                Assert.Contains("[25,2]=相手25" & vbLf, printed.Pages(0))
                Assert.Contains("[1,2]=相手26" & vbLf, printed.Pages(1))
                AnswerPreview()
                main.PToolStripMenuItem.PerformClick()
                ' The preview adds two more pages that must equal the two printed ones.
                Assert.Equal(printed.Pages.Take(2), printed.Pages.Skip(2))
            End Sub)
    End Sub

    ' ---------------- 収支予算・実績 ----------------

    <Fact>
    Public Sub BudgetAddedForAMonthShowsInThatMonthAndTheTotal()
        Run(Sub()
                ' The grid has 13 rows: twelve months and the 合計 row. AddBudget selects row index
                ' 2 for March.
                Dim page As frmIncomeAndPay = Open(Of frmIncomeAndPay)(Fresh.Login(), Function(m) m.tsbIncomePayment)
                Assert.Equal(13, page.DataGridView3.Rows.Count)
                Dim shown As String = AddBudget(page, 3, "300000", "250000")
                ' The dialog shows the balance 300000 − 250000 = 50000 before registering.
                Assert.Equal(Today.Year & "年|3月|" & C(50000), shown)
                ' Month arguments follow the grid order: income budget and actual, expense budget
                ' and actual, balance budget and actual. Actuals are 0 because no records exist.
                Assert.Equal(Month("3月", 300000, 0, 250000, 0, 50000, 0), Budget(page, "3月"))
                Assert.Equal(Month("4月", 0, 0, 0, 0, 0, 0), Budget(page, "4月"))
                Assert.Equal(Month("合計", 300000, 0, 250000, 0, 50000, 0), Budget(page, "合計"))
                ' The stored M5 row holds this year in c3, month 3 in c4, and the two budgets with
                ' their balance in c5, c7 and c9.
                Assert.Equal({"3|" & Today.Year & "|3|300000|250000|50000"}, Db("SELECT c2,c3,c4,c5,c7,c9 FROM M5").Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
            End Sub)
    End Sub

    <Fact>
    Public Sub BudgetForAMonthThatHasOneIsRefused()
        ' Registers March, then tries to register it again. The first attempt fails on the
        ' non-numeric income; the second passes input but is refused because March already has a
        ' budget.
        Run(Sub()
                Dim page As frmIncomeAndPay = Open(Of frmIncomeAndPay)(Fresh.Login(), Function(m) m.tsbIncomePayment)
                AddBudget(page, 3, "300000", "250000")
                page.DataGridView3.CurrentCell = page.DataGridView3.Rows(2).Cells(1)
                Answer(Sub(f)
                           Dim d As frmPlanInput = CType(f, frmPlanInput)
                           TypeAmounts(d, "三十万", "1")
                           d.btnInput.PerformClick()
                           TypeAmounts(d, "1", "1")
                           d.btnInput.PerformClick()
                           ' Cancel closes the dialog without a further registration.
                           d.DialogResult = DialogResult.Cancel
                       End Sub)
                page.Button2.PerformClick()
                Pump()
                ' Only the last two Seen entries are compared, leaving out whatever the earlier
                ' registration and page opening recorded.
                Assert.Equal({"入力不足|収入予算を入力してください", "|すでに登録されています。入力確認してくだい"}, Seen.Skip(Seen.Count - 2))
                Assert.Equal(Month("3月", 300000, 0, 250000, 0, 50000, 0), Budget(page, "3月"))
                Assert.Equal(1, Db("SELECT * FROM M5").Rows.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub BudgetEditedThroughTheDialogChangesItsMonth()
        ' Button3 opens the dialog filled from March's row with btnCommit visible. The expense
        ' text is kept as loaded (its currency form), only the income is changed.
        Run(Sub()
                Dim page As frmIncomeAndPay = Open(Of frmIncomeAndPay)(Fresh.Login(), Function(m) m.tsbIncomePayment)
                AddBudget(page, 3, "300000", "250000")
                page.DataGridView3.CurrentCell = page.DataGridView3.Rows(2).Cells(1)
                Dim loaded As String = Nothing
                Answer(Sub(f)
                           Dim d As frmPlanInput = CType(f, frmPlanInput)
                           loaded = String.Join("|", d.cmbC3.Text, d.cmbC4.Text, d.txtC5.Text, d.txtC7.Text, d.txtC9.Text, d.btnCommit.Visible)
                           TypeAmounts(d, "400000", d.txtC7.Text)
                           d.btnCommit.PerformClick()
                       End Sub)
                page.Button3.PerformClick()
                Assert.Equal(String.Join("|", Today.Year & "年", "3月", C(300000), C(250000), C(50000), True), loaded)
                ' The balance is recomputed as 400000 − 250000 = 150000, and M5 still has one row,
                ' so the edit updated the month.
                Assert.Equal(Month("3月", 400000, 0, 250000, 0, 150000, 0), Budget(page, "3月"))
                Assert.Equal(1, Db("SELECT * FROM M5").Rows.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub BudgetEditOfAMonthWithoutOneAddsIt()
        ' Row index 4 is May, which has no budget. Editing it shows zero amounts, and committing
        ' stores a new row with balance 100000 − 90000 = 10000.
        Run(Sub()
                Dim page As frmIncomeAndPay = Open(Of frmIncomeAndPay)(Fresh.Login(), Function(m) m.tsbIncomePayment)
                page.DataGridView3.CurrentCell = page.DataGridView3.Rows(4).Cells(1)
                Answer(Sub(f)
                           Dim d As frmPlanInput = CType(f, frmPlanInput)
                           Assert.Equal({Today.Year & "年", "5月", C(0)}, {d.cmbC3.Text, d.cmbC4.Text, d.txtC5.Text})
                           TypeAmounts(d, "100000", "90000")
                           d.btnCommit.PerformClick()
                       End Sub)
                page.Button3.PerformClick()
                Assert.Equal(Month("5月", 100000, 0, 90000, 0, 10000, 0), Budget(page, "5月"))
                Assert.Equal(1, Db("SELECT * FROM M5").Rows.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub BudgetStandsAgainstTheYearsActualsPerMonthWithTheTotalRow()
        ' Budgets January and March, then inserts actual records. By the expected numbers, M21
        ' rows count as income and M2 rows as expense, and rows dated in another year (the 99999
        ' ones) are ignored.
        Run(Sub()
                Dim page As frmIncomeAndPay = Open(Of frmIncomeAndPay)(Fresh.Login(), Function(m) m.tsbIncomePayment)
                AddBudget(page, 1, "300000", "200000")
                AddBudget(page, 3, "250000", "150000")
                Dim y As Integer = Today.Year
                Dim actuals As Object(,) = {{"M21", 200000, y & "/01/25"}, {"M21", 100000, y & "/01/31"}, {"M21", 250000, y & "/03/25"},
                                            {"M2", 120000, y & "/01/10"}, {"M2", 80000, y & "/03/02"}, {"M2", 30000, y & "/03/30"},
                                            {"M2", 99999, (y - 1) & "/03/15"}, {"M21", 99999, (y + 1) & "/01/15"}}
                For i As Integer = 0 To actuals.GetUpperBound(0)
                    Db("INSERT INTO " & CStr(actuals(i, 0)) & "(c6, c7) VALUES(?, ?)", actuals(i, 1), actuals(i, 2))
                Next
                ' btnQueryPlan recomputes the grid so it picks up the rows just inserted.
                page.btnQueryPlan.PerformClick()
                ' January: income actual 200000 + 100000 = 300000, expense actual 120000, balance
                ' actual 300000 − 120000 = 180000.
                Assert.Equal(Month("1月", 300000, 300000, 200000, 120000, 100000, 180000), Budget(page, "1月"))
                Assert.Equal(Month("2月", 0, 0, 0, 0, 0, 0), Budget(page, "2月"))
                ' March: expense actual 80000 + 30000 = 110000, balance actual 250000 − 110000 =
                ' 140000. February has no budget or records and stays at zero.
                Assert.Equal(Month("3月", 250000, 250000, 150000, 110000, 100000, 140000), Budget(page, "3月"))
                ' The totals add the months: expense budget 200000 + 150000, expense actual 120000
                ' + 110000, and balance actual 180000 + 140000 = 320000.
                Assert.Equal(Month("合計", 550000, 550000, 350000, 230000, 200000, 320000), Budget(page, "合計"))
                Assert.Equal("合計", page.DataGridView3.Rows(12).Cells(1).Value)
            End Sub)
    End Sub

    <Fact>
    Public Sub BudgetPrintAndPreviewWriteTheHeaderRowAboveTheFirstMonth()
        ' The printed page carries the year, a heading row 0 with empty spacer cells in columns 1,
        ' 4 and 7, January as row 1, and 合計 at row 13 (heading + 12 months).
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                Dim page As frmIncomeAndPay = Open(Of frmIncomeAndPay)(main, Function(m) m.tsbIncomePayment)
                AddBudget(page, 1, "300000", "200000")
                Dim printed As New Printed(page.PrintDocument1, page.PrintControl1)
                main.ToolStripMenuItem.PerformClick()
                Assert.Equal(1, printed.Pages.Count)
                Dim lines As String() = printed.Pages(0).Split(CChar(vbLf))
                Assert.Contains("Year=" & Today.Year & "年", lines)
                Assert.Equal({"[0,0]=月次", "[0,1]=", "[0,2]=収入予算", "[0,3]=収入実績", "[0,4]=", "[0,5]=支出予算", "[0,6]=支出実績", "[0,7]=", "[0,8]=残高予算", "[0,9]=残高実績"},
                             lines.Where(Function(l) l.StartsWith("[0,")))
                Assert.Equal({"[1,0]=1月", "[1,1]=", "[1,2]=" & C(300000), "[1,3]=" & C(0), "[1,4]=", "[1,5]=" & C(200000), "[1,6]=" & C(0), "[1,7]=", "[1,8]=" & C(100000), "[1,9]=" & C(0)},
                             lines.Where(Function(l) l.StartsWith("[1,")))
                Assert.Contains("[13,0]=合計", lines)
                AnswerPreview()
                main.PToolStripMenuItem.PerformClick()
                ' Preview must add one page equal to the printed one.
                Assert.Equal({printed.Pages(0), printed.Pages(0)}, printed.Pages)
            End Sub)
    End Sub

    ' ---------------- helpers ----------------

    ''' <summary>Clicks a side tool strip button of MainWindow and returns the page it embeds.</summary>
    Private Shared Function Open(Of T As Form)(ByVal main As MainWindow, ByVal button As Func(Of MainWindow, ToolStripItem)) As T
        ' Opening runs inside the click; Pump comes before the search for the new page.
        button(main).PerformClick()
        Pump()
        ' Pages opened earlier can stay among OwnedForms once disposed, so only the live one is
        ' taken. Single throws if there is no live page of type T or more than one.
        Return main.OwnedForms.OfType(Of T).Single(Function(f) Not f.IsDisposed)
    End Function

    ''' <summary>Answers Mono's file dialog as the user does: types the path as the file name and clicks Open.</summary>
    Private Shared Sub AnswerFile(ByVal path As String)
        ' Reaches Mono's FileDialog through its private fields owner, fileNameComboBox and
        ' openSaveButton; renaming any of them in Mono breaks this helper at run time.
        Answer(Sub(f)
                   Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
                   Dim dialog As Object = f.GetType().GetField("owner", flags).GetValue(f)
                   CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dialog), ComboBox).Text = path
                   CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dialog), Button).PerformClick()
               End Sub)
    End Sub

    Private Shared Function SmallPng() As String
        ' A new GUID name under hkab-tests keeps each test's picture apart and lets a test delete
        ' its own file.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "hkab-tests", Guid.NewGuid.ToString("N") & ".png")
        ' Tests compare against this 4×3 size to tell the chosen picture from any other image.
        Using picture As New Bitmap(4, 3)
            picture.Save(path, Imaging.ImageFormat.Png)
        End Using
        Return path
    End Function

    ''' <summary>The diary entries as "date|title|text|image" (mds.mdb).</summary>
    Private Shared Function Diary() As IEnumerable(Of String)
        ' ToList runs the query now, so the result reflects the database at the moment of the
        ' call.
        Return DbOn(CommonString.strConMds, "SELECT C_date, C_title, C_text, C_img FROM M_DAIRY").Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).ToList()
    End Function

    ''' <summary>Adds gifts {kind, date, party, goods, amount} through one 登録 dialog, as the user does, then closes it.</summary>
    Private Shared Sub AddGifts(ByVal page As frmGift, ByVal cleared As List(Of String), ByVal ParamArray gifts As String()())
        Answer(Sub(f)
                   Dim d As frmGiftSub = CType(f, frmGiftSub)
                   For Each g As String() In gifts
                       ' Both radio buttons are set from the kind, so either 贈り物 or 頂き物 ends up
                       ' selected whatever the previous gift was.
                       d.rbtnKubun.Checked = g(0) = "贈り物"
                       d.rbnKubun2.Checked = g(0) = "頂き物"
                       d.txtDate.Value = CDate(g(1))
                       d.txtName.Text = g(2)
                       d.txtGoods.Text = g(3)
                       d.txtAmount.Text = g(4)
                       d.btnCommit.PerformClick()
                       ' Records the boxes after each commit only when the caller passes a list;
                       ' Nothing skips it.
                       cleared?.Add(d.txtName.Text & "|" & d.txtGoods.Text & "|" & d.txtAmount.Text)
                   Next
                   d.btnClose.PerformClick()
               End Sub)
        ' The answer is registered first because btnSave opens the dialog inside its click.
        page.btnSave.PerformClick()
    End Sub

    ''' <summary>The gift list as the user sees it: "date|kind|party|goods|amount".</summary>
    Private Shared Function Listed(ByVal page As frmGift) As IEnumerable(Of String)
        ' Columns are read as 2, 1, 3, 4, 5 so each row reads date first. FormattedValue gives the
        ' amount as the grid displays it, in currency form.
        Return page.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", {2, 1, 3, 4, 5}.Select(Function(i) CStr(r.Cells(i).FormattedValue)))).ToList()
    End Function

    ''' <summary>Types the two amounts into frmPlanInput, moving the focus through the boxes as the user does.</summary>
    Private Shared Sub TypeAmounts(ByVal d As frmPlanInput, ByVal income As String, ByVal expense As String)
        ' Each box is made active before and left after typing, so the dialog's focus handlers
        ' run. AddBudget relies on this, since txtC9 shows the balance right after the amounts are
        ' typed.
        d.ActiveControl = d.txtC5
        d.txtC5.Text = income
        d.ActiveControl = d.txtC7
        d.txtC7.Text = expense
        d.ActiveControl = d.cmbC4
    End Sub

    ''' <summary>Selects the month's row, clicks 登録 and registers the budget; returns the dialog's year, month and balance.</summary>
    Private Shared Function AddBudget(ByVal page As frmIncomeAndPay, ByVal month As Integer, ByVal income As String, ByVal expense As String) As String
        Dim shown As String = Nothing
        ' Rows 0–11 are January to December, hence month − 1.
        page.DataGridView3.CurrentCell = page.DataGridView3.Rows(month - 1).Cells(1)
        Answer(Sub(f)
                   Dim d As frmPlanInput = CType(f, frmPlanInput)
                   TypeAmounts(d, income, expense)
                   shown = d.cmbC3.Text & "|" & d.cmbC4.Text & "|" & d.txtC9.Text
                   d.btnInput.PerformClick()
               End Sub)
        page.Button2.PerformClick()
        Return shown
    End Function

    ''' <summary>A row of the budget grid as the user reads it, without the blank spacer columns.</summary>
    Private Shared Function Budget(ByVal page As frmIncomeAndPay, ByVal label As String) As String
        Dim row As DataGridViewRow = page.DataGridView3.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(1).Value) = label)
        ' Takes cells 1, 3, 4, 6, 7, 9 and 10: the label followed by the six amounts, in the order
        ' Month builds them.
        Return String.Join("|", {1, 3, 4, 6, 7, 9, 10}.Select(Function(i) CStr(row.Cells(i).FormattedValue)))
    End Function

    Private Shared Function Month(ByVal label As String, ByVal ParamArray amounts As Integer()) As String
        Return label & "|" & String.Join("|", amounts.Select(Function(a) C(a)))
    End Function

    Private Shared Function C(ByVal amount As Integer) As String
        ' Format with "c" uses the current culture's currency format, so expected texts match
        ' whatever the grid shows on the same machine.
        Return Format(amount, "c")
    End Function

    ''' <summary>"MM/dd" of this year as the program stores dates.</summary>
    Private Shared Function Y(ByVal monthDay As String) As String
        ' For example, Y("03/05") gives this year followed by /03/05, the form compared against
        ' the grid and print output.
        Return Today.Year & "/" & monthDay
    End Function

End Class
