Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports HouseKeepAccountBook2008

''' <summary>
''' The online jobs (import, login, master and user sync, charge) against the stand-in online service,
''' started for each test with one account a@x.jp / secret.
''' </summary>
Public Class OnlineTests

    Private Const Email As String = "a@x.jp"
    Private Const Pass As String = "secret"

    ''' <summary>The stand-in server (stubs/OnlineService), run on a free port over its own folder.</summary>
    Private Class Service
        Implements IDisposable
        ''' <summary>
        ''' Each Service gets its own GUID-named folder under the temp path, so consecutive tests
        ''' never read each other's accounts or entries files.
        ''' </summary>
        Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "hkab-tests", Guid.NewGuid.ToString("N"))
        Private ReadOnly program As Process

        Public Sub New()
            ' The entries subfolder is created before the service starts. accounts.csv then
            ' receives its single account line as "email,password" ended by a line feed.
            Directory.CreateDirectory(Path.Combine(Folder, "entries"))
            File.WriteAllText(Path.Combine(Folder, "accounts.csv"), Email & "," & Pass & vbLf)
            Dim port As Integer = FreePort()
            ' The executable is looked up beside the test assembly and run through mono with two
            ' arguments, the port and the data folder. Both paths are quoted so spaces survive.
            ' Shell execute must be off for standard output to be redirected.
            Dim info As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "OnlineService.exe") & """ " & port & " """ & Folder & """") With {
                .UseShellExecute = False, .RedirectStandardOutput = True}
            ' The constructor blocks on this event until the process reports that it is listening,
            ' so no request can reach the port before the service has bound it.
            Dim listening As New Threading.ManualResetEventSlim
            program = New Process With {.StartInfo = info}
            ' The handler runs on a thread-pool thread. It only sets the event when a line starts
            ' with "Listening on". A Nothing Data arrives when the stream closes and is skipped.
            AddHandler program.OutputDataReceived, Sub(s, e) If e.Data IsNot Nothing AndAlso e.Data.StartsWith("Listening on") Then listening.Set()
            program.Start()
            ' BeginOutputReadLine has to follow Start. Without it OutputDataReceived is never
            ' raised and the wait below would run into its timeout.
            program.BeginOutputReadLine()
            ' The service gets up to 30 seconds to start. On timeout the process is killed so it
            ' does not outlive the failed test, and the constructor throws, so no Using block ever
            ' holds a half-started Service.
            If Not listening.Wait(TimeSpan.FromSeconds(30)) Then
                program.Kill()
                Throw New TimeoutException("online service did not start")
            End If
            ' The application's service URL is pointed at the chosen loopback port only once the
            ' service listens. The setting is process-wide, so each new Service replaces whatever
            ' an earlier test left there.
            Global.HouseKeepAccountBook2008.My.MySettings.Default("OnlineServiceUrl") = "http://127.0.0.1:" & port & "/w/ws/"
        End Sub

        ''' <summary>The account's pending entries: id,buyer,category,item,unit,count,price,vendor,account,comment,date.</summary>
        Public Property Entries As String()
            Get
                ' The file name is the account's e-mail inside the entries folder. Reading it
                ' after a registration shows what the service has left.
                Return File.ReadAllLines(Path.Combine(Folder, "entries", Email & ".csv"))
            End Get
            Set(ByVal value As String())
                ' Assigning replaces the whole file. An empty array leaves an empty file, which
                ' tests use to take entries away behind the application's back.
                File.WriteAllLines(Path.Combine(Folder, "entries", Email & ".csv"), value)
            End Set
        End Property

        ''' <summary>Lines of a file the server writes (master.csv, users.csv, amounts.csv); none when absent.</summary>
        Public Function Lines(ByVal name As String) As String()
            Dim f As String = Path.Combine(Folder, name)
            ' A file the service never wrote gives an empty array, so a test can assert "nothing
            ' sent" with Assert.Empty alone.
            Return If(File.Exists(f), File.ReadAllLines(f), New String() {})
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Kill is followed by WaitForExit so the process has really ended before its handle is
            ' released. The data folder stays on disk.
            program.Kill()
            program.WaitForExit()
            program.Dispose()
        End Sub
    End Class

    ''' <summary>A port nothing listens on.</summary>
    Private Shared Function FreePort() As Integer
        ' Port 0 lets the OS pick any free loopback port. LocalEndpoint is read after Start to
        ' learn the number, and Stop releases it so the service can bind it.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    ''' <summary>Logs in as a fresh user with the online login forgotten (the tests share the process).</summary>
    Private Shared Function Start() As MainWindow
        ' Settings are shared by every test in the process. Clearing bLogin, email and pass stops
        ' a login saved by an earlier test from skipping the online login dialog here.
        Dim settings = Global.HouseKeepAccountBook2008.My.MySettings.Default
        settings.bLogin = False
        settings.email = ""
        settings.pass = ""
        Return Fresh.Login()
    End Function

    ''' <summary>A category, unit or account (M3, c20 = kind); returns its id.</summary>
    Private Shared Function AddCode(ByVal name As String, ByVal kind As String) As Integer
        ' Columns c3, c4, c5 and c7 get fixed values, while name and kind vary. The tests use kind
        ' "1" for categories, "30" for units and "40" for accounts.
        Db("INSERT INTO M3(c2,c3,c4,c5,c7,c20) VALUES(?,1,'2024/01/01',1,0,?)", name, kind)
        ' The new id is taken as MAX(c1), which holds as long as nothing else inserts into M3
        ' between the two statements.
        Return CInt(Db("SELECT MAX(c1) FROM M3").Rows(0)(0))
    End Function

    ''' <summary>A family member ('F') or vendor ('V') in M4; returns its id.</summary>
    Private Shared Function AddPerson(ByVal kind As String, ByVal name As String, Optional ByVal mail As String = Nothing) As Integer
        ' A missing mail is stored as DBNull, so the column is a real NULL rather than an empty
        ' string. The user-settings tests rely on members without an e-mail being refused.
        Db("INSERT INTO M4(kubun,name,email,disporder) VALUES(?,?,?,1)", kind, name, If(mail, CObj(DBNull.Value)))
        Return CInt(Db("SELECT MAX(id) FROM M4").Rows(0)(0))
    End Function

    ''' <summary>Makes the row holding the text current (at the given column), as a click on it does.</summary>
    Private Shared Sub Pick(ByVal grid As DataGridView, ByVal text As String, Optional ByVal column As Integer = 1)
        ' First takes the first row with any cell whose text equals the given text exactly, and
        ' throws when none does, which fails the test. Convert.ToString turns Nothing and DBNull
        ' into an empty string.
        Dim row As DataGridViewRow = grid.Rows.Cast(Of DataGridViewRow).First(
            Function(r) r.Cells.Cast(Of DataGridViewCell).Any(Function(c) Convert.ToString(c.Value) = text))
        grid.CurrentCell = row.Cells(column)
    End Sub

    ''' <summary>A mouse click on a grid cell (its CellClick handlers run).</summary>
    Private Shared Sub ClickCell(ByVal grid As DataGridView, ByVal row As Integer, ByVal column As Integer)
        ' OnCellClick is protected, so it is invoked through reflection. That raises CellClick for
        ' the given column and row without the grid being on screen; setting a cell value alone
        ' raises no click.
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(column, row)})
    End Sub

    ''' <summary>A click on a column's header, which sorts the grid by it when the column is sortable.</summary>
    Private Shared Sub ClickHeader(ByVal grid As DataGridView, ByVal column As Integer)
        ' Row index -1 marks the column header, and the mouse arguments describe a single left
        ' click at offset 5,5. DataGridView then sorts only if the column's sort mode allows it.
        GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid,
            {New DataGridViewCellMouseEventArgs(column, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))})
    End Sub

    ''' <summary>The visible cells of the import page's rows, as "header=value" joined by "|".</summary>
    Private Shared Function Shown(ByVal grid As DataGridView) As String()
        ' Column 0 and hidden columns are left out. FormattedValue yields the text the user sees,
        ' for example "単価=￥198" and a unit's name rather than its id.
        Return grid.Rows.Cast(Of DataGridViewRow).Select(
            Function(r) String.Join("|", grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible AndAlso c.Index > 0).Select(
                Function(c) c.HeaderText & "=" & r.Cells(c.Index).FormattedValue.ToString()))).ToArray()
    End Function

    ''' <summary>The login dialog answered with the account's e-mail and password.</summary>
    Private Shared Sub AnswerLogin(Optional ByVal password As String = Pass)
        ' The answer is queued before the click that opens the login dialog, because that dialog
        ' is modal. Passing "wrong" makes the service refuse the login.
        Answer(Sub(f)
                   Dim login As frmOnlineImport = CType(f, frmOnlineImport)
                   login.txtEmail.Text = Email
                   login.txtPass.Text = password
                   login.btnLogin.PerformClick()
               End Sub)
    End Sub

    ''' <summary>A pending entry line of the service: id,buyer,category,item,unit,count,price,vendor,account,comment,date.</summary>
    Private Shared Function Entry(ByVal ParamArray cells() As Object) As String
        ' Each cell is turned into text, so Entry(3, 0, 0, "パン", …) yields "3,0,0,パン,…". Lines
        ' must match the service's file exactly for Equal on svc.Entries to pass.
        Return String.Join(",", cells)
    End Function

    ''' <summary>The next dialog is the category master in Select mode: the named category is chosen.</summary>
    Private Shared Sub AnswerCategory(ByVal name As String)
        Answer(Sub(f)
                   Dim catg As frmMasterCatg = CType(f, frmMasterCatg)
                   Pick(catg.DataGridView1, name)
                   catg.btnSelect.PerformClick()
               End Sub)
    End Sub

    ''' <summary>The next dialog is the password prompt: the password is typed and 確定 pressed.</summary>
    Private Shared Sub AnswerPassword(ByVal password As String)
        Answer(Sub(f)
                   Dim prompt As SubInput = CType(f, SubInput)
                   prompt.TextBox1.Text = password
                   prompt.btnOk.PerformClick()
               End Sub)
    End Sub

    ''' <summary>Opens マスター管理 and presses one of its online buttons; body runs in the dialog it opens, which it then closes.</summary>
    Private Shared Sub OnlineDialog(Of T As Form)(ByVal main As MainWindow, ByVal button As Func(Of frmManage, Button), ByVal body As Action(Of T))
        ' This opens マスター管理, whose frmManage instance the button selector is given below.
        main.tsbCharge.PerformClick()
        Dim failure As Exception = Nothing
        ' Exceptions from body are captured instead of escaping the dialog's handler. Finally
        ' always closes the dialog so the modal call started by the button returns; the failure is
        ' rethrown afterwards so assertions inside body still fail the test.
        Answer(Sub(f)
                   Try
                       body(CType(f, T))
                   Catch ex As Exception
                       failure = ex
                   Finally
                       f.Close()
                   End Try
               End Sub)
        ' Single throws unless exactly one frmManage is open.
        button(Application.OpenForms.OfType(Of frmManage).Single()).PerformClick()
        If failure IsNot Nothing Then Throw failure
    End Sub

    Private Shared Sub OnlineMaster(ByVal main As MainWindow, ByVal body As Action(Of frmOnlineMaster))
        ' The online master dialog is the one opened by GraphicalButtonCtrl2.
        OnlineDialog(main, Function(m) m.GraphicalButtonCtrl2, body)
    End Sub

    Private Shared Sub OnlineUser(ByVal main As MainWindow, ByVal body As Action(Of frmOnlineUser))
        ' The online user dialog is the one opened by GraphicalButtonCtrl3.
        OnlineDialog(main, Function(m) m.GraphicalButtonCtrl3, body)
    End Sub

    ''' <summary>T_ITEM's row of a kind (B category, I unit, V vendor, A account): COLMN1..6.</summary>
    Private Shared Function Slots(ByVal kind As String) As String
        ' Rows(0) throws when T_ITEM has no row of that kind. The six values are joined with
        ' commas; in the master tests a result like "0,<id>,0,0,0,X" means COLMN2 holds the
        ' category and COLMN6 the sync mark.
        Return String.Join(",", Db("SELECT COLMN1,COLMN2,COLMN3,COLMN4,COLMN5,COLMN6 FROM T_ITEM WHERE KUBUN = ?", kind).Rows(0).ItemArray)
    End Function

    Private Shared Function ImportPage() As frmFramPayImport
        ' Pump runs first so the form opened by the preceding click exists and is listed in
        ' OpenForms before it is looked up.
        Pump()
        Return Application.OpenForms.OfType(Of frmFramPayImport).Single()
    End Function

    ' ---------------------------------------------------------------- 取り込む → オンライン取込み

    <Fact>
    Public Sub OnlineImportListsSetsRegistersAndRemovesTheEntries()
        Run(Sub()
                Using svc As New Service
                    Dim main As MainWindow = Start()
                    ' Codes and people are added after Start, so they belong to the freshly
                    ' logged-in user. Their ids are written into the service's entries so the
                    ' import can resolve them to names.
                    Dim food As Integer = AddCode("食費", "1")
                    Dim daily As Integer = AddCode("日用品", "1")
                    Dim piece As Integer = AddCode("個", "30")
                    Dim pack As Integer = AddCode("パック", "30")
                    Dim cash As Integer = AddCode("現金", "40")
                    Dim card As Integer = AddCode("カード", "40")
                    Dim taro As Integer = AddPerson("F", "太郎")
                    Dim hanako As Integer = AddPerson("F", "花子")
                    Dim shop As Integer = AddPerson("V", "スーパーA")
                    Dim drug As Integer = AddPerson("V", "薬局B")
                    ' Both entries share the same buyer, category, unit, vendor and account and
                    ' differ in id, item, count, price, comment and day.
                    svc.Entries = {Entry(7, taro, food, "牛乳", piece, 2, 198, shop, cash, "朝食用", "2024/05/03"),
                                   Entry(8, taro, food, "パン", piece, 1, 250, shop, cash, "", "2024/05/04")}
                    ' The login answer is queued before the menu click because the import asks for
                    ' the online login modally.
                    AnswerLogin()
                    main.ToolStripMenuItemMail.PerformClick()
                    Dim page As frmFramPayImport = ImportPage()
                    ' Each 合計 is price times count: 198 × 2 = 396 and 250 × 1 = 250.
                    Assert.Equal({"分類項目=食費|内訳内容=牛乳|単価=￥198|数=2|単位=個|合計=￥396|購入日=2024/05/03|利用者=太郎|購入先=スーパーA|支払口座=現金|備考=朝食用",
                                  "分類項目=食費|内訳内容=パン|単価=￥250|数=1|単位=個|合計=￥250|購入日=2024/05/04|利用者=太郎|購入先=スーパーA|支払口座=現金|備考="},
                                 Shown(page.DataGridView1))

                    ' Sorted by 内訳内容, the first row is パン: a batch set on it alone reaches it.
                    page.DataGridView1.Sort(page.DataGridView1.Columns(3), System.ComponentModel.ListSortDirection.Ascending)
                    ' Only the first row after sorting, パン, is checked. The batch set must reach
                    ' that row alone, so the other row keeps its comment 朝食用.
                    page.DataGridView1.Rows(0).Cells(0).Value = True
                    page.txtMemo.Text = "パンだけ"
                    page.BathSet.PerformClick()
                    Assert.Equal({"分類項目=食費|内訳内容=パン|単価=￥250|数=1|単位=個|合計=￥250|購入日=2024/05/04|利用者=太郎|購入先=スーパーA|支払口座=現金|備考=パンだけ",
                                  "分類項目=食費|内訳内容=牛乳|単価=￥198|数=2|単位=個|合計=￥396|購入日=2024/05/03|利用者=太郎|購入先=スーパーA|支払口座=現金|備考=朝食用"},
                                 Shown(page.DataGridView1))
                    ' Clearing the view's sort restores the listed order, 牛乳 then パン, for the
                    ' assertion after the next batch set.
                    CType(page.DataGridView1.DataSource, DataTable).DefaultView.Sort = ""

                    ' allcheck checks every row, so the batch set below changes both rows at once.
                    page.allcheck.PerformClick()
                    AnswerCategory("日用品")
                    ' Button1 opens the category picker, which the answer queued just above closes
                    ' by choosing 日用品.
                    page.Button1.PerformClick()
                    ' Combo boxes take ids as SelectedValue. The grid then shows their names, and
                    ' price, count and total stay as imported.
                    page.cmbUnit.SelectedValue = pack
                    page.txtDate.Text = "2024/06/01"
                    page.cmbPerson.SelectedValue = hanako
                    page.txtC9.SelectedValue = drug
                    page.cmbC12.SelectedValue = card
                    page.txtMemo.Text = "まとめ買い"
                    page.BathSet.PerformClick()
                    Assert.Equal({"分類項目=日用品|内訳内容=牛乳|単価=￥198|数=2|単位=パック|合計=￥396|購入日=2024/06/01|利用者=花子|購入先=薬局B|支払口座=カード|備考=まとめ買い",
                                  "分類項目=日用品|内訳内容=パン|単価=￥250|数=1|単位=パック|合計=￥250|購入日=2024/06/01|利用者=花子|購入先=薬局B|支払口座=カード|備考=まとめ買い"},
                                 Shown(page.DataGridView1))

                    ' Button2 registers the checked rows. Pump lets the completion dialog run
                    ' before Seen is checked.
                    page.Button2.PerformClick()
                    Pump()
                    ' The exact list proves no error dialog appeared between login and completion.
                    Assert.Equal({"製品登録", "オンラインログイン", "項目マスター", "登録完了|登録完了しました。"}, Seen)
                    Assert.Empty(page.DataGridView1.Rows)
                    ' Ordering by c3 puts パン before 牛乳. The online column holds ○ for rows
                    ' registered from the online import.
                    Dim stored = Db("SELECT c2,c3,c4,c5,c6,c7,c8,c9,c10,c11,c12,online FROM M2 ORDER BY c3").Rows.Cast(Of DataRow).Select(Function(r) String.Join(",", r.ItemArray))
                    Assert.Equal({String.Join(",", daily, "パン", 250, 1, 250, "2024/06/01", hanako, drug, pack, "まとめ買い", card, "○"),
                                  String.Join(",", daily, "牛乳", 198, 2, 396, "2024/06/01", hanako, drug, pack, "まとめ買い", card, "○")}, stored)
                    ' Registration takes the registered entries off the service, leaving its file
                    ' empty.
                    Assert.Empty(svc.Entries)

                    ' A second import lists none of them, without asking to log in again.
                    main.ToolStripMenuItemMail.PerformClick()
                    ' The empty list shows both entries are gone from the service.
                    Assert.Empty(ImportPage().DataGridView1.Rows)
                    ' The count staying at 4 shows that no second login dialog appeared.
                    Assert.Equal(4, Seen.Count)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub OnlineLoginRefusesEmptyFieldsAndCancelOpensNothing()
        Run(Sub()
                Dim main As MainWindow = Start()
                Answer(Sub(f)
                           Dim login As frmOnlineImport = CType(f, frmOnlineImport)
                           ' The first click has both fields empty and raises the e-mail message.
                           ' The second has the e-mail but no password and raises the password
                           ' message. Cancel then closes the dialog.
                           login.btnLogin.PerformClick()
                           login.txtEmail.Text = Email
                           login.btnLogin.PerformClick()
                           login.btnCancel.PerformClick()
                       End Sub)
                main.ToolStripMenuItemMail.PerformClick()
                Pump()
                Assert.Equal({"製品登録", "オンラインログイン", "ログイン不可|メールアドレスを入力してください", "ログイン不可|パスワードを入力してください"}, Seen)
                ' After a cancelled login no import page is opened and no login is remembered.
                Assert.Empty(Application.OpenForms.OfType(Of frmFramPayImport))
                Assert.False(Global.HouseKeepAccountBook2008.My.MySettings.Default.bLogin)
            End Sub)
    End Sub

    <Fact>
    Public Sub WrongCredentialsImportNothing()
        Run(Sub()
                Using svc As New Service
                    Dim main As MainWindow = Start()
                    ' The zero ids do not matter here, since with a refused login the entry is
                    ' never listed.
                    svc.Entries = {Entry(7, 0, 0, "牛乳", 0, 2, 198, 0, 0, "", "2024/05/03")}
                    AnswerLogin("wrong")
                    main.ToolStripMenuItemMail.PerformClick()
                    Assert.Empty(ImportPage().DataGridView1.Rows)
                    ' The import page still opens but empty, and the last dialog is an error whose
                    ' caption starts with 取込みエラー.
                    Assert.StartsWith("取込みエラー|", Seen.Last())
                    ' The refused login leaves the entry on the service.
                    Assert.Single(svc.Entries)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub RegisterRefusesCheckedRowsStillUnsetAndRemovesOnlyTheRegisteredEntries()
        Run(Sub()
                Using svc As New Service
                    Dim main As MainWindow = Start()
                    Dim food As Integer = AddCode("食費", "1")
                    Dim piece As Integer = AddCode("個", "30")
                    Dim cash As Integer = AddCode("現金", "40")
                    ' Entry 3 has category 0 and so shows as unset. The ids skip 4, so nothing may
                    ' rely on consecutive ids.
                    svc.Entries = {Entry(1, 0, food, "牛乳", piece, 2, 198, 0, cash, "", "2024/05/03"),
                                   Entry(2, 0, food, "卵", piece, 1, 220, 0, cash, "", "2024/05/03"),
                                   Entry(3, 0, 0, "パン", piece, 1, 250, 0, cash, "", "2024/05/04"),
                                   Entry(5, 0, food, "石鹸", piece, 1, 120, 0, cash, "", "2024/05/03")}
                    AnswerLogin()
                    main.ToolStripMenuItemMail.PerformClick()
                    Dim page As frmFramPayImport = ImportPage()
                    page.allcheck.PerformClick()
                    ' With every row checked and one of them unset, registration stores nothing at
                    ' all.
                    page.Button2.PerformClick()
                    Assert.Empty(Db("SELECT * FROM M2").Rows)

                    ' Rows 1, 2 and 4 stay checked.
                    ClickCell(page.DataGridView1, 2, 0)
                    page.Button2.PerformClick()
                    ' Nothing left checked.
                    page.Button2.PerformClick()
                    Pump()
                    ' Skip(2) drops the product and login dialogs, leaving the unset warning, the
                    ' completion and the "choose a row" message in that order.
                    Assert.Equal({"|未設定項目があります。ご確認ください。", "登録完了|登録完了しました。", "|登録する行を選択してください。"}, Seen.Skip(2))
                    Assert.Equal({"卵", "牛乳", "石鹸"}, Db("SELECT c3 FROM M2 ORDER BY c3").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
                    Assert.Contains("|内訳内容=パン|", Shown(page.DataGridView1).Single())
                    ' The entry with id 3 stays on the service: only the registered ones are removed.
                    Assert.Equal({Entry(3, 0, 0, "パン", piece, 1, 250, 0, cash, "", "2024/05/04")}, svc.Entries)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub RegisterStoresNothingWhenTheServiceCannotRemoveTheEntry()
        Run(Sub()
                Using svc As New Service
                    Dim main As MainWindow = Start()
                    Dim food As Integer = AddCode("食費", "1")
                    Dim piece As Integer = AddCode("個", "30")
                    Dim cash As Integer = AddCode("現金", "40")
                    svc.Entries = {Entry(5, 0, food, "牛乳", piece, 2, 198, 0, cash, "", "2024/05/03")}
                    AnswerLogin()
                    main.ToolStripMenuItemMail.PerformClick()
                    Dim page As frmFramPayImport = ImportPage()
                    ' Meanwhile the entry is taken off the service elsewhere.
                    svc.Entries = {}
                    page.allcheck.PerformClick()
                    page.Button2.PerformClick()
                    Pump()
                    ' The error shows that the local store is skipped when the service cannot
                    ' remove the entry: M2 stays empty and the row stays listed.
                    Assert.Equal("登録エラー|webデータ同期できません", Seen.Last())
                    Assert.Empty(Db("SELECT * FROM M2").Rows)
                    Assert.Single(page.DataGridView1.Rows)
                End Using
            End Sub)
    End Sub

    ' ---------------------------------------------------------------- 取り込む → ネットスーパー取り込み

    <Fact>
    Public Sub NetSupermarketListIsRegisteredWithoutTheService()
        Run(Sub()
                Dim main As MainWindow = Start()
                Dim food As Integer = AddCode("食費", "1")
                Dim piece As Integer = AddCode("個", "30")
                Dim cash As Integer = AddCode("現金", "40")
                ' Nothing listens at the service address: any contact would fail the registration.
                Global.HouseKeepAccountBook2008.My.MySettings.Default("OnlineServiceUrl") = "http://127.0.0.1:" & FreePort() & "/w/ws/"
                ' The list as NetSupperIto writes it: 0,0,0,name,25,count,price,85,0,note,date (Shift_JIS).
                File.WriteAllText(Path.GetTempPath() & "hskalist.csv",
                                  "0,0,0,牛乳,25,2,198,85,0,伝票番号:123お支払い方法:代金引換,2024/05/03" & vbCrLf,
                                  Text.Encoding.GetEncoding(932))
                ' The answer presses Button2 on the NetSupperIto dialog, after which the import
                ' page is expected to hold the file's row.
                Answer(Sub(f) CType(f, NetSupperIto).Button2.PerformClick())
                main.ネットスーパーイトーヨーカドー取り込みToolStripMenuItem.PerformClick()
                Dim page As frmFramPayImport = ImportPage()
                ' The zero ids show as 未設定 for category, unit and account and as blank for buyer
                ' and vendor. The long note column arrives unchanged.
                Assert.Equal({"分類項目=未設定|内訳内容=牛乳|単価=￥198|数=2|単位=未設定|合計=￥396|購入日=2024/05/03|利用者=|購入先=|支払口座=未設定|備考=伝票番号:123お支払い方法:代金引換"},
                             Shown(page.DataGridView1))
                page.allcheck.PerformClick()
                AnswerCategory("食費")
                page.Button1.PerformClick()
                page.cmbUnit.SelectedValue = piece
                page.cmbC12.SelectedValue = cash
                ' Buyer and vendor are left unset, yet the registration below succeeds, so those
                ' two are not required.
                page.BathSet.PerformClick()
                page.Button2.PerformClick()
                Pump()
                Assert.Equal({"製品登録", "NetSupperIto", "項目マスター", "登録完了|登録完了しました。"}, Seen)
                ' The imported row is also marked ○ although no service was contacted.
                Assert.Equal(String.Join(",", food, "牛乳", 396, "2024/05/03", piece, cash, "○"),
                             String.Join(",", Db("SELECT c2,c3,c6,c7,c10,c12,online FROM M2").Rows(0).ItemArray))
            End Sub)
    End Sub

    ' ---------------------------------------------------------------- マスター管理 → オンライン基本マスター設定

    <Fact>
    Public Sub OnlineMasterEditAndDeleteStoreTheSlotsInTItem()
        Run(Sub()
                Dim main As MainWindow = Start()
                Dim food As Integer = AddCode("食費", "1")
                Dim shop As Integer = AddPerson("V", "スーパーA")
                ' COLMN6 of the vendor row is set to ◎ beforehand so the test can see whether an
                ' edit changes the mark.
                Db("UPDATE T_ITEM SET COLMN6 = '◎' WHERE KUBUN = 'V'")
                Dim edited As String = Nothing
                Dim shown As String = Nothing
                OnlineMaster(main, Sub(m)
                                       ' The sync column does not sort: each row stays the kind its place stands for.
                                       ClickHeader(m.DataGridView1, 12)
                                       ' Cell 4 of row 0 maps to COLMN2 of B, as the expected
                                       ' "0,<id>,0,0,0,X" shows.
                                       m.DataGridView1.CurrentCell = m.DataGridView1.Rows(0).Cells(4)
                                       AnswerCategory("食費")
                                       m.btnEdit.PerformClick()
                                       ' Cell 2 maps to COLMN1. On the vendor row the edit opens
                                       ' the vendor list instead of the category picker.
                                       m.DataGridView1.CurrentCell = m.DataGridView1.Rows(2).Cells(2)
                                       Answer(Sub(f)
                                                  Dim list As frmVenderList = CType(f, frmVenderList)
                                                  Pick(list.DataGridView1, "スーパーA")
                                                  list.btnSelect.PerformClick()
                                              End Sub)
                                       m.btnEdit.PerformClick()
                                       ' Slots are read inside the dialog, before the delete, so
                                       ' this captures the state after both edits.
                                       edited = Slots("B") & "|" & Slots("V")
                                       shown = m.DataGridView1.Rows(0).Cells(4).Value & "," & m.DataGridView1.Rows(2).Cells(2).Value
                                       m.DataGridView1.CurrentCell = m.DataGridView1.Rows(0).Cells(4)
                                       m.btnDel.PerformClick()
                                   End Sub)
                Assert.Equal({"製品登録", "オンライン基本マスターの設定", "項目マスター", "取引先選択"}, Seen)
                ' The category edit sets B's mark to X, while V keeps the ◎ it had before its
                ' edit.
                Assert.Equal("0," & food & ",0,0,0,X|" & shop & ",0,0,0,0,◎", edited)
                Assert.Equal("食費,スーパーA", shown)
                ' Deleting resets the chosen slot to 0 and leaves the X mark.
                Assert.Equal("0,0,0,0,0,X", Slots("B"))
            End Sub)
    End Sub

    <Fact>
    Public Sub OnlineMasterSyncSendsEachSlotAndMarksIt()
        Run(Sub()
                Using svc As New Service
                    Dim main As MainWindow = Start()
                    Dim food As Integer = AddCode("食費", "1")
                    Dim daily As Integer = AddCode("日用品", "1")
                    Dim mark As String = Nothing
                    OnlineMaster(main, Sub(m)
                                           ' Cells 2 and 6 map to COLMN1 and COLMN3, so two of B's
                                           ' six slots are filled and the rest stay 0.
                                           m.DataGridView1.CurrentCell = m.DataGridView1.Rows(0).Cells(2)
                                           AnswerCategory("食費")
                                           m.btnEdit.PerformClick()
                                           m.DataGridView1.CurrentCell = m.DataGridView1.Rows(0).Cells(6)
                                           AnswerCategory("日用品")
                                           m.btnEdit.PerformClick()
                                           ' Login and then the completion message appear in that
                                           ' order during the sync, so both answers are queued
                                           ' before the click.
                                           AnswerLogin()
                                           AnswerMessage(DialogResult.OK)
                                           m.btnOnlineUP.PerformClick()
                                           mark = m.DataGridView1.Rows(0).Cells(12).Value
                                       End Sub)
                    Assert.Equal("|オンラインマスターの同期が完了しました。", Seen.Last())
                    Assert.Equal("◎", mark)
                    Assert.EndsWith(",◎", Slots("B"))
                    ' The service records one line per filled slot as "email,item,id,name". The
                    ' zero slots are not sent.
                    Assert.Equal({Email & ",item," & food & ",食費", Email & ",item," & daily & ",日用品"}, svc.Lines("master.csv"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub OnlineMasterSyncRefusedByTheServiceMarksX()
        Run(Sub()
                Using svc As New Service
                    Dim main As MainWindow = Start()
                    AddCode("食費", "1")
                    Dim mark As String = Nothing
                    OnlineMaster(main, Sub(m)
                                           m.DataGridView1.CurrentCell = m.DataGridView1.Rows(0).Cells(2)
                                           AnswerCategory("食費")
                                           m.btnEdit.PerformClick()
                                           ' The mark is forced to ◎ after the edit, so an X
                                           ' afterwards can only come from the refused sync.
                                           Db("UPDATE T_ITEM SET COLMN6 = '◎' WHERE KUBUN = 'B'")
                                           AnswerLogin("wrong")
                                           m.btnOnlineUP.PerformClick()
                                           mark = Slots("B")
                                       End Sub)
                    Assert.Contains("|オンラインマスターの同期が失敗しました。", Seen)
                    Assert.EndsWith(",X", mark)
                    ' A refused login leaves master.csv unwritten.
                    Assert.Empty(svc.Lines("master.csv"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub OnlineMasterEditAndDeleteOnTheSyncColumnDoNothing()
        Run(Sub()
                Dim main As MainWindow = Start()
                AddCode("食費", "1")
                Db("UPDATE T_ITEM SET COLMN6 = '◎' WHERE KUBUN = 'B'")
                OnlineMaster(main, Sub(m)
                                       ' Column 12 is the sync mark, where edit and delete open no
                                       ' dialog and change no slot.
                                       m.DataGridView1.CurrentCell = m.DataGridView1.Rows(0).Cells(12)
                                       m.btnEdit.PerformClick()
                                       m.btnDel.PerformClick()
                                   End Sub)
                Assert.Equal({"製品登録", "オンライン基本マスターの設定"}, Seen)
                ' The slots, including the preset ◎, are unchanged.
                Assert.Equal("0,0,0,0,0,◎", Slots("B"))
            End Sub)
    End Sub

    ' ---------------------------------------------------------------- マスター管理 → オンラインユーザー設定

    <Fact>
    Public Sub OnlineUserPasswordIsAskedAndStoredClosingStoresNothing()
        Run(Sub()
                Dim main As MainWindow = Start()
                Dim taro As Integer = AddPerson("F", "太郎", "taro@x.jp")
                AddPerson("F", "次郎")
                Dim afterClose As Object = Nothing
                Dim shown As String = Nothing
                OnlineUser(main, Sub(u)
                                     ' The second member has no e-mail, so edit only shows the
                                     ' message asking for one; AnswerMessage closes it.
                                     Pick(u.DataGridView1, "次郎")
                                     AnswerMessage(DialogResult.OK)
                                     u.btnEdit.PerformClick()
                                     Pick(u.DataGridView1, "太郎")
                                     ' Button1 closes the password prompt without 確定, which must
                                     ' leave pass NULL.
                                     Answer(Sub(f) CType(f, SubInput).Button1.PerformClick())
                                     u.btnEdit.PerformClick()
                                     ' The value is read inside the dialog, right after the closed
                                     ' prompt.
                                     afterClose = Db("SELECT pass FROM M4 WHERE id = ?", taro).Rows(0)(0)
                                     Pick(u.DataGridView1, "太郎")
                                     AnswerPassword("pw1234")
                                     u.btnEdit.PerformClick()
                                     Pick(u.DataGridView1, "太郎")
                                     ' Column 3 of the user grid shows the stored password.
                                     shown = u.DataGridView1.CurrentRow.Cells(3).Value
                                 End Sub)
                Assert.Equal({"製品登録", "オンラインユーザーの設定",
                              "|家族マスターからメールアドレスを設定してください。メールアドレスの設定がないユーザーはオンラインユーザー登録できません",
                              "パスワード設定", "パスワード設定"}, Seen)
                Assert.Equal(DBNull.Value, afterClose)
                Assert.Equal("pw1234", shown)
                ' Ordered by id: the member with e-mail has the password, the one without still
                ' has NULL.
                Assert.Equal(New Object() {"pw1234", DBNull.Value},
                             Db("SELECT pass FROM M4 ORDER BY id").Rows.Cast(Of DataRow).Select(Function(r) r(0)).ToArray())
            End Sub)
    End Sub

    <Fact>
    Public Sub OnlineUserSyncRegistersTheMemberAndRefusesAnEmailAnotherHolds()
        Run(Sub()
                Using svc As New Service
                    Dim main As MainWindow = Start()
                    Dim taro As Integer = AddPerson("F", "太郎", "taro@x.jp")
                    AddPerson("F", "花子", "hanako@x.jp")
                    ' Another id, 99, already holds the second member's e-mail on the service, so
                    ' that member's sync must be refused.
                    File.WriteAllLines(Path.Combine(svc.Folder, "users.csv"), {Email & ",99,hanako@x.jp,zzz,花子"})
                    Dim marks As String = Nothing
                    OnlineUser(main, Sub(u)
                                         ' Without a password the member is not sent.
                                         Pick(u.DataGridView1, "太郎")
                                         ' The first sync runs before any password exists. The
                                         ' login dialog still appears, then the "set a password"
                                         ' message.
                                         AnswerLogin()
                                         AnswerMessage(DialogResult.OK)
                                         u.btnOnlineUP.PerformClick()
                                         Pick(u.DataGridView1, "太郎")
                                         AnswerPassword("pw1234")
                                         u.btnEdit.PerformClick()
                                         Pick(u.DataGridView1, "太郎")
                                         AnswerMessage(DialogResult.OK)
                                         ' The second sync needs no new login answer, because the
                                         ' earlier login is kept.
                                         u.btnOnlineUP.PerformClick()
                                         Pick(u.DataGridView1, "花子")
                                         AnswerPassword("pw5678")
                                         u.btnEdit.PerformClick()
                                         ' The header click on column 5, the mark column, may
                                         ' reorder rows, so the member is picked again afterwards.
                                         ClickHeader(u.DataGridView1, 5)
                                         Pick(u.DataGridView1, "花子")
                                         AnswerMessage(DialogResult.OK)
                                         u.btnOnlineUP.PerformClick()
                                         marks = String.Join(",", u.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(5).Value))
                                     End Sub)
                    Assert.Equal({"製品登録", "オンラインユーザーの設定", "オンラインログイン", "|オンラインユーザー作成するには、パスワードを設定ください",
                                  "パスワード設定", "|オンラインマスターの同期が完了しました。",
                                  "パスワード設定", "|失敗：すでに同じユーザーIDが存在します。違うユーザーIDを指定してください。"}, Seen)
                    ' Marks are read in the grid's current order, where the successful member
                    ' shows ◎ and the refused one X.
                    Assert.Equal("◎,X", marks)
                    ' Ordered by id, upflg matches: ◎ for the first member, X for the second.
                    Assert.Equal({"◎", "X"}, Db("SELECT upflg FROM M4 ORDER BY id").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
                    ' The new line is "email,id,mail,password,name", with the password sent as
                    ' stored. The preset line for id 99 is unchanged.
                    Assert.Equal({Email & ",99,hanako@x.jp,zzz,花子", Email & "," & taro & ",taro@x.jp,pw1234,太郎"}, svc.Lines("users.csv"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub OnlineUserDeleteClearsThePasswordOnlyWhenConfirmed()
        Run(Sub()
                Dim main As MainWindow = Start()
                Dim taro As Integer = AddPerson("F", "太郎", "taro@x.jp")
                Db("UPDATE M4 SET pass = 'pw1234' WHERE id = ?", taro)
                Dim kept As Object = Nothing
                OnlineUser(main, Sub(u)
                                     Pick(u.DataGridView1, "太郎")
                                     AnswerMessage(DialogResult.No)
                                     ' Button1 deletes the online user only after confirmation.
                                     ' Answering No keeps the password.
                                     u.Button1.PerformClick()
                                     kept = Db("SELECT pass FROM M4 WHERE id = ?", taro).Rows(0)(0)
                                     Pick(u.DataGridView1, "太郎")
                                     AnswerMessage(DialogResult.Yes)
                                     u.Button1.PerformClick()
                                 End Sub)
                Assert.Equal("pw1234", kept)
                ' A confirmed delete stores a single space as the password rather than NULL.
                Assert.Equal(" ", Db("SELECT pass FROM M4 WHERE id = ?", taro).Rows(0)(0))
            End Sub)
    End Sub

    ' ---------------------------------------------------------------- チャージ管理 → チャージする

    ''' <summary>
    ''' On チャージ管理, presses チャージする on the member's row, with 5000 typed and 確定 pressed.
    ''' True when the charge was refused and its dialog stayed open for a correction; 閉じる then closes it.
    ''' </summary>
    Private Shared Function Charge(ByVal page As frmCharge, ByVal member As String, Optional ByVal login As Boolean = True) As Boolean
        Dim stayedOpen As Boolean
        Pick(page.DataGridView2, member)
        Answer(Sub(f)
                   Dim dialog As SubInputCharge = CType(f, SubInputCharge)
                   dialog.TextBox1.Text = "5000"
                   dialog.btnOk.PerformClick()
                   ' If 確定 leaves DialogResult at None the amount was refused and the dialog stays
                   ' open. Button1 then closes it so the modal call returns.
                   stayedOpen = dialog.DialogResult = DialogResult.None
                   If stayedOpen Then dialog.Button1.PerformClick()
               End Sub)
        ' The login answer is queued after the amount answer because the login dialog comes after
        ' the amount dialog. With login False no login answer is queued.
        If login Then AnswerLogin()
        page.Button1.PerformClick()
        Return stayedOpen
    End Function

    <Fact>
    Public Sub ChargeGoesToTheMembersOnlineAccountAndShowsInTheTotals()
        Run(Sub()
                Using svc As New Service
                    Dim main As MainWindow = Start()
                    Dim taro As Integer = AddPerson("F", "太郎", "taro@x.jp")
                    Db("UPDATE M4 SET pass = 'pw1234' WHERE id = ?", taro)
                    AddPerson("F", "花子")
                    ' Today's date keeps the expense inside the current year and month, whatever
                    ' day the test runs.
                    Dim today As String = Date.Today.ToString("yyyy/MM/dd")
                    ' An online (○) expense of the member this year: the use the charge is set against.
                    Db("INSERT INTO M2(c2,c3,c4,c5,c6,c7,c8,online) VALUES(0,'牛乳',600,2,1200,?,?,'○')", today, taro)
                    main.ToolStripButton1.PerformClick()
                    Dim page As frmCharge = Application.OpenForms.OfType(Of frmCharge).Single()
                    Charge(page, "太郎")
                    Assert.Equal({"製品登録", "チャージ金額入力", "オンラインログイン"}, Seen)
                    ' One T_CHARGE row holds member id, amount 5000, today's date and ○.
                    Assert.Equal(String.Join(",", taro, 5000, today, "○"), String.Join(",", Db("SELECT familyid,amount,amountdate,online FROM T_CHARGE").Rows(0).ItemArray))
                    ' The service records the charge as "email,member id,amount".
                    Assert.Equal({Email & "," & taro & ",5000"}, svc.Lines("amounts.csv"))
                    Pick(page.DataGridView2, "太郎")
                    Dim row As DataGridViewRow = page.DataGridView2.CurrentRow
                    ' The month column is found by its header, "<current month>月チャージ", since its
                    ' position depends on the month.
                    Dim month As DataGridViewColumn = page.DataGridView2.Columns.Cast(Of DataGridViewColumn).Single(Function(c) c.HeaderText = Date.Today.Month & "月チャージ")
                    ' Cells 2, 3 and 4 give charged 5000, used 1200 and remaining 5000 − 1200 =
                    ' 3800. The current month's column shows the 5000 charged today.
                    Assert.Equal({"5000", "1200", "3800", "5000"}, {row.Cells(2).Value, row.Cells(3).Value, row.Cells(4).Value, row.Cells(month.Index).Value}.Select(Function(v) CStr(v)))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ChargeStoresNothingWithoutTheOnlineLoginOrAnOnlineUser()
        Run(Sub()
                Dim main As MainWindow = Start()
                AddPerson("F", "花子")
                main.ToolStripButton1.PerformClick()
                Dim page As frmCharge = Application.OpenForms.OfType(Of frmCharge).Single()
                ' The member has no e-mail or password, so the charge is refused and its dialog
                ' stays open, whether or not a login answer is queued.
                Assert.True(Charge(page, "花子", login:=False))
                Assert.True(Charge(page, "花子"))
                Pump()
                ' The login dialog appears on both attempts, and the closing message says to
                ' register the online user first.
                Assert.Equal({"製品登録", "チャージ金額入力", "オンラインログイン", "チャージ金額入力", "オンラインログイン",
                              "|オンラインアカウントにチャージするには、先にオンラインユーザー登録してください。"}, Seen)
                ' Neither refused attempt stores a charge.
                Assert.Empty(Db("SELECT * FROM T_CHARGE").Rows)
            End Sub)
    End Sub
End Class
