Imports HouseKeepAccountBook2008

''' <summary>
''' Each test logs in, opens the master-management page and drives one of its dialogs, checking grid
''' contents and the messages recorded as two texts split by a bar.
''' </summary>
Public Class MasterTests
    ''' <summary>
    ''' Expected entries join two texts with a bar; validation refusals leave the part before the
    ''' bar empty, as in the per-field messages below.
    ''' </summary>
    Private Const Duplicate As String = "登録不可|同じ名称の基本項目が登録されているので、2重登録は不可です。"
    Private Const Saved As String = "保存処理|保存に成功しました。"

    ''' <summary>Logs in and opens マスター管理 from the side menu.</summary>
    Private Shared Function OpenManage() As frmManage
        Dim main As MainWindow = Fresh.Login()
        main.tsbCharge.PerformClick()
        ' Single fails unless exactly one frmManage is open after the menu click.
        Return Application.OpenForms.OfType(Of frmManage).Single()
    End Function

    Private Shared Function ButtonOf(ByVal parent As Control, ByVal caption As String) As Scheduler.GraphicalButtonCtrl
        ' Single fails if no button, or more than one, anywhere under parent carries the caption.
        Return Buttons(parent).Single(Function(b) b.Text = caption)
    End Function

    Private Shared Function Buttons(ByVal parent As Control) As List(Of Scheduler.GraphicalButtonCtrl)
        ' The search is depth-first, each control before its children; hidden buttons are
        ' included, which is why the visible ones are filtered later.
        Dim found As New List(Of Scheduler.GraphicalButtonCtrl)
        For Each c As Control In parent.Controls
            If TypeOf c Is Scheduler.GraphicalButtonCtrl Then found.Add(CType(c, Scheduler.GraphicalButtonCtrl))
            found.AddRange(Buttons(c))
        Next
        Return found
    End Function

    ''' <summary>
    ''' Clicks the manage button and works the master dialog it opens through body; Seen then holds
    ''' only the messages shown while the dialog was open. The dialog is closed afterwards.
    ''' </summary>
    Private Shared Sub Work(Of T As Form)(ByVal page As frmManage, ByVal caption As String, ByVal body As Action(Of T))
        ' body runs inside the dialog handler, so a failed assertion is caught here and rethrown
        ' after the click, keeping the original as InnerException.
        Dim failure As Exception = Nothing
        Answer(Sub(f)
                   ' Clearing at the dialog's start drops messages from logging in and from
                   ' earlier dialogs.
                   Seen.Clear()
                   Try
                       body(CType(f, T))
                   Catch ex As Exception
                       failure = ex
                   End Try
                   ' Close runs whether or not body threw, so a failure never leaves the dialog
                   ' open.
                   f.Close()
               End Sub)
        ButtonOf(page, caption).PerformClick()
        ' Rethrowing here makes the test fail with the assertion's own message.
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Types a value into a grid cell as the user does, and leaves the cell.</summary>
    Private Shared Sub EditCell(ByVal grid As DataGridView, ByVal row As Integer, ByVal column As Integer, ByVal value As String)
        ' Making the cell current first lets BeginEdit(True) open it with its text selected, so
        ' the new value replaces it; EndEdit then commits the text into the cell as a user leaving
        ' it would.
        grid.CurrentCell = grid.Rows(row).Cells(column)
        grid.BeginEdit(True)
        grid.EditingControl.Text = value
        grid.EndEdit()
    End Sub

    ''' <summary>The text of one column, row by row.</summary>
    Private Shared Function Column(ByVal grid As DataGridView, ByVal index As Integer) As String()
        ' The new-row placeholder is skipped, and FormattedValue gives the text the grid shows,
        ' for example a date as 1980/01/01, so results compare as strings.
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(index).FormattedValue)).ToArray()
    End Function

    ''' <summary>
    ''' In a name-and-order master dialog: saves name twice (the second is refused as a duplicate),
    ''' renames it through the grid in edit mode, and checks the list and the messages.
    ''' </summary>
    Private Shared Sub SaveTwiceAndRename(ByVal f As Form, ByVal name As String, ByVal renamed As String)
        ' Controls are found by name at any depth; Single fails unless the name is unique, so one
        ' helper serves every dialog with these control names.
        Dim find As Func(Of String, Control) = Function(n) f.Controls.Find(n, True).Single()
        Dim grid As DataGridView = CType(find("DataGridView1"), DataGridView)
        ' The same name is saved with orders 1 and 2; the second save must be refused, leaving a
        ' single row.
        For Each order As String In {"1", "2"}
            find("txtCatgory").Text = name
            find("txtOrder").Text = order
            CType(find("btnSave"), Button).PerformClick()
        Next
        Assert.Equal({name}, Column(grid, 1))

        ' Edit mode lets the grid cell be changed and committed; switching back to new mode
        ' follows, and the grid must then show the new name.
        CType(find("rdbEdit"), RadioButton).Checked = True
        EditCell(grid, 0, 1, renamed)
        CType(find("btnCommit"), Button).PerformClick()
        CType(find("rdbNew"), RadioButton).Checked = True
        Assert.Equal({renamed}, Column(grid, 1))
        ' Exactly two messages: the duplicate refusal, then one saved message.
        Assert.Equal({Duplicate, Saved}, Seen)
    End Sub

    <Fact>
    Public Sub ManageShowsTenButtonsEachOpeningItsMasterDialog()
        Run(Sub()
                Dim page As frmManage = OpenManage()
                ' Each caption maps to the dialog's type name and window text, the same form the
                ' handler below records.
                Dim expected As New Dictionary(Of String, String) From {
                    {"家族マスター登録", "frmPerson 家族マスター登録"},
                    {"口座マスター登録", "frmAccountList 口座登録"},
                    {"取引先マスター登録", "frmVender 取引先マスター登録"},
                    {"収入項目マスター登録", "frmMasterCatg 収入項目マスター登録"},
                    {"支出項目マスター登録", "frmMasterCatg 支出項目マスター登録"},
                    {"項目単位マスター登録", "frmItemUnit 項目単位マスター登録"},
                    {"給与（支給項目）マスター登録", "frmSalaryDetail 給与（支給項目）マスター登録"},
                    {"給与（控除項目）マスター登録", "frmSalaryDetail2 給与（控除項目）マスター登録"},
                    {"オンライン基本マスター設定", "frmOnlineMaster オンライン基本マスターの設定"},
                    {"オンラインユーザー設定", "frmOnlineUser オンラインユーザーの設定"}}
                Assert.True(page.Visible)
                ' Both sides are sorted, so only the set of visible captions matters.
                Assert.Equal(expected.Keys.OrderBy(Function(k) k), Buttons(page).Where(Function(b) b.Visible).Select(Function(b) b.Text).OrderBy(Function(k) k))
                Dim opened As New List(Of String)
                For Each caption As String In expected.Keys
                    ' The handler records the opened form and closes it before the next caption is
                    ' tried.
                    Answer(Sub(f)
                               opened.Add(f.GetType().Name & " " & f.Text)
                               f.Close()
                           End Sub)
                    ButtonOf(page, caption).PerformClick()
                Next
                ' Values enumerate in the same order as the Keys loop above, so each dialog is
                ' paired with its own button.
                Assert.Equal(expected.Values, opened)
            End Sub)
    End Sub

    <Fact>
    Public Sub FamilyRegistersListsAndEditsWithAgeFromTheBirthDate()
        Run(Sub()
                Work(Of frmPerson)(OpenManage(), "家族マスター登録",
                    Sub(f)
                        f.txtName.Text = "山田花子"
                        f.txtRelation.Text = "妻"
                        f.dtpBirthDate.Value = New Date(1980, 1, 1)
                        f.txtTel.Text = "03-1234-5678"
                        f.txtEmail.Text = "hanako@example.com"
                        f.txtPost.Text = "100-0001"
                        f.txtAddr.Text = "東京都千代田区"
                        f.txtDispOrder.Text = "1"
                        f.btnSave.PerformClick()
                        Assert.Equal({"山田花子"}, Column(f.DataGridView1, 1))
                        ' The birth date shows as yyyy/MM/dd; the age is the plain year
                        ' difference, because 1 January has always passed.
                        Assert.Equal({"1980/01/01"}, Column(f.DataGridView1, 3))
                        Assert.Equal({CStr(Today.Year - 1980)}, Column(f.DataGridView1, 4))
                        ' A successful save clears the entry fields.
                        Assert.Equal("", f.txtName.Text)

                        f.rdbEdit.Checked = True
                        Assert.True(f.btnCommit.Visible)
                        ' The name and the birth date are both edited before one commit saves the
                        ' row.
                        EditCell(f.DataGridView1, 0, 1, "山田華子")
                        ' A birthday later in this month is not reached yet.
                        Dim birthday As New Date(1990, Today.Month, Date.DaysInMonth(1990, Today.Month))
                        EditCell(f.DataGridView1, 0, 3, birthday.ToString("yyyy/MM/dd"))
                        f.btnCommit.PerformClick()
                        f.rdbNew.Checked = True
                        Assert.Equal({"山田華子"}, Column(f.DataGridView1, 1))
                        ' The age subtracts one unless today is that last day; on the 15th of a
                        ' 30-day month, 15 < 30 gives the year difference minus one.
                        Assert.Equal({CStr(Today.Year - 1990 - If(Today.Day < birthday.Day, 1, 0))}, Column(f.DataGridView1, 4))
                        ' Across the save and the commit, only one saved message is recorded.
                        Assert.Equal({Saved}, Seen)
                    End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub FamilyRefusesMissingEntries()
        Run(Sub()
                Work(Of frmPerson)(OpenManage(), "家族マスター登録",
                    Sub(f)
                        ' The first click has every field empty; each later click fills one more
                        ' box, so each refusal names the next empty field.
                        f.btnSave.PerformClick()
                        For Each box As TextBox In {f.txtName, f.txtRelation, f.txtTel, f.txtEmail, f.txtPost, f.txtAddr}
                            box.Text = "x"
                            f.btnSave.PerformClick()
                        Next
                        ' Seven refusals: six for the text boxes, and the last for the display
                        ' order, which is never filled.
                        Assert.Equal({"|氏名を入力してください", "|間柄を入力してください", "|電話番号を入力してください", "|E-mailを入力してください",
                                      "|郵便番号を入力してください", "|住所を入力してください", "|表示順を入力してください"}, Seen)
                        Assert.Empty(Column(f.DataGridView1, 1))
                    End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub AccountsRegisterListEditAndRefuseADuplicateNameSavingOnlyWhatChanged()
        Run(Sub()
                Work(Of frmAccountList)(OpenManage(), "口座マスター登録",
                    Sub(f)
                        ' An empty save must be refused with the registration-item message, the
                        ' first entry in Seen.
                        f.btnSave.PerformClick()
                        f.txtCatgory.Text = "普通預金"
                        f.txtOrder.Text = "1"
                        f.btnSave.PerformClick()
                        f.txtCatgory.Text = "普通預金"
                        f.txtOrder.Text = "2"
                        f.btnSave.PerformClick()
                        Assert.Equal({"普通預金"}, Column(f.DataGridView1, 1))

                        f.rdbEdit.Checked = True
                        ' This commit comes before any edit; even with it, Seen must end with a
                        ' single saved message.
                        f.btnCommit.PerformClick()
                        EditCell(f.DataGridView1, 0, 1, "定期預金")
                        f.btnCommit.PerformClick()
                        f.rdbNew.Checked = True
                        Assert.Equal({"定期預金"}, Column(f.DataGridView1, 1))
                        Assert.Equal({"登録不可|登録項目を入力してください", Duplicate, Saved}, Seen)
                    End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub VendorsRegisterWithOnlyANameAndEdit()
        Run(Sub()
                Work(Of frmVender)(OpenManage(), "取引先マスター登録",
                    Sub(f)
                        f.btnSave.PerformClick()
                        f.txtName.Text = "スーパー丸山"
                        f.btnSave.PerformClick()
                        Assert.Equal({"スーパー丸山"}, Column(f.DataGridView1, 1))
                        ' With no display order entered, column 7 shows 99.
                        Assert.Equal({"99"}, Column(f.DataGridView1, 7))

                        f.rdbEdit.Checked = True
                        ' Only the phone column is edited and committed.
                        EditCell(f.DataGridView1, 0, 2, "03-0000-1111")
                        f.btnCommit.PerformClick()
                        f.rdbNew.Checked = True
                        Assert.Equal({"03-0000-1111"}, Column(f.DataGridView1, 2))
                        Assert.Equal({"|取引先名称を入力してください", Saved}, Seen)
                    End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub ExpenseCategoriesRegisterTheFixedFlagListEditAndRefuseADuplicateName()
        Run(Sub()
                Work(Of frmMasterCatg)(OpenManage(), "支出項目マスター登録",
                    Sub(f)
                        f.txtCatgory.Text = "家賃"
                        f.txtOrder.Text = "1"
                        ' RegularItem sets the flag that the grid shows in column 2.
                        f.RegularItem.Checked = True
                        f.btnSave.PerformClick()
                        f.txtCatgory.Text = "家賃"
                        f.txtOrder.Text = "2"
                        f.btnSave.PerformClick()
                        Assert.Equal({"家賃"}, Column(f.DataGridView1, 1))
                        ' Column 2 is read as its raw Value and converted with CBool, since it
                        ' holds a flag rather than text.
                        Assert.Equal({True}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CBool(r.Cells(2).Value)))

                        f.rdbEdit.Checked = True
                        EditCell(f.DataGridView1, 0, 1, "住居費")
                        f.btnCommit.PerformClick()
                        f.rdbNew.Checked = True
                        Assert.Equal({"住居費"}, Column(f.DataGridView1, 1))
                        Assert.Equal({Duplicate, Saved}, Seen)
                    End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub IncomeCategoriesRegisterListEditAndRefuseADuplicateOnlyWithinIncome()
        Run(Sub()
                Dim page As frmManage = OpenManage()
                ' A name first saved as an expense category must not count as a duplicate among
                ' income categories, which start empty.
                Work(Of frmMasterCatg)(page, "支出項目マスター登録",
                    Sub(f)
                        f.txtCatgory.Text = "雑収入"
                        f.txtOrder.Text = "1"
                        f.btnSave.PerformClick()
                    End Sub)
                Work(Of frmMasterCatg)(page, "収入項目マスター登録",
                    Sub(f)
                        Assert.Empty(Column(f.DataGridView1, 1))
                        SaveTwiceAndRename(f, "雑収入", "給与")
                    End Sub)
                ' The expense list still holds the original name, so the income rename did not
                ' touch it.
                Work(Of frmMasterCatg)(page, "支出項目マスター登録",
                    Sub(f) Assert.Equal({"雑収入"}, Column(f.DataGridView1, 1)))
            End Sub)
    End Sub

    <Fact>
    Public Sub UnitsRegisterListEditAndRefuseADuplicateName()
        Run(Sub()
                Work(Of frmItemUnit)(OpenManage(), "項目単位マスター登録",
                    Sub(f)
                        ' Units follow the same name-and-order pattern that the shared helper
                        ' expects.
                        SaveTwiceAndRename(f, "個", "本")
                    End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub SalaryPayItemsRegisterListEditAndRefuseADuplicateName()
        Run(Sub()
                Work(Of frmSalaryDetail)(OpenManage(), "給与（支給項目）マスター登録",
                    Sub(f)
                        SaveTwiceAndRename(f, "基本給", "本給")
                    End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub SalaryDeductionsRegisterListEditAndRefuseADuplicateOnlyWithinDeductions()
        Run(Sub()
                Dim page As frmManage = OpenManage()
                ' As in the income test, the pay-item save must not make the deduction save a
                ' duplicate, and renaming in deductions must leave the pay item unchanged.
                Work(Of frmSalaryDetail)(page, "給与（支給項目）マスター登録",
                    Sub(f)
                        f.txtCatgory.Text = "調整額"
                        f.txtOrder.Text = "1"
                        f.btnSave.PerformClick()
                    End Sub)
                Work(Of frmSalaryDetail2)(page, "給与（控除項目）マスター登録",
                    Sub(f)
                        Assert.Empty(Column(f.DataGridView1, 1))
                        SaveTwiceAndRename(f, "調整額", "所得税")
                    End Sub)
                Work(Of frmSalaryDetail)(page, "給与（支給項目）マスター登録",
                    Sub(f) Assert.Equal({"調整額"}, Column(f.DataGridView1, 1)))
            End Sub)
    End Sub
End Class
