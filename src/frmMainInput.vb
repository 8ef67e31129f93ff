Imports System.Data.OleDb
''' <summary>
''' 明細入力画面。支出(M2)と収入(M21)の1件を登録・修正する。
''' SetKubun("Income") で収入、それ以外は支出。SetMode("Edit") のときは SetParm のキー(c1)の行を読む。
''' 収入では給与の支給・控除項目(t_salary)も入力し、M21.c13 で結ぶ。
''' </summary>
Public Class frmMainInput
    ''' <summary>
    ''' Each method below opens and closes its own connection with this string rather than sharing
    ''' one across calls.
    ''' </summary>
    Private CONNSTRING As String = CommonString.strCon
    ''' <summary>
    ''' Only the exact value "Edit" selects edit behaviour (Commit button, loading a row, reading
    ''' stored salary amounts); any other value acts as add mode.
    ''' </summary>
    Private strMode As String = "Add"
    Private strKubun As String = "Pay"
    ''' <summary>
    ''' Set by SetParm; QueryMainDtl uses it as the WHERE key, and btnCommit_Click sends it as
    ''' element 0 of the update data.
    ''' </summary>
    Private iC1 As Integer
    '給与明細のキー(M21.c13 = t_salary.itemid)。0 は給与明細なし
    Private iSalaryId As Integer
    '給与の支給項目・控除項目
    Private dsPay As DataSet
    ''' <summary>
    ''' Both data sets stay Nothing for expenses or when QuerySalary fails, which is why the button
    ''' handlers check dsPay before touching the salary grids.
    ''' </summary>
    Private dsDeduct As DataSet

    Sub New()
        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Must be called before the form is shown, because the Load handler reads strMode once.
    ''' </summary>
    Public Sub SetMode(ByVal pMode As String)
        strMode = pMode
    End Sub
    ''' <summary>
    ''' "Income" で収入、それ以外は支出
    ''' </summary>
    Public Sub SetKubun(ByVal pKubun As String)
        ' Any value other than "Income" falls back to "Pay", so strKubun only ever holds one of
        ' these two values.
        If pKubun = "Income" Then
            strKubun = "Income"
        Else
            strKubun = "Pay"
        End If
    End Sub
    ''' <summary>
    ''' 修正する明細のキー(M2.c1 または M21.c1)
    ''' </summary>
    Public Sub SetParm(ByVal pId As Integer)
        iC1 = pId
    End Sub

    ''' <summary>
    ''' The steps run in a required order: combos are filled before QueryMainDtl sets their
    ''' SelectedValue, and QueryMainDtl runs before QuerySalary because it sets iSalaryId, which
    ''' GetSalary uses in edit mode.
    ''' </summary>
    Private Sub frmMainInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' All four combos share one Try, so a failure in one query leaves the later combos
            ' unfilled.
            SetCombo(cmbC12, "SELECT c1,c2 FROM M3 where c20='40' Order by c5")      '支払口座
            SetCombo(cmbC9, "SELECT id,name FROM M4 where kubun='V' Order by disporder")  '購入先
            SetCombo(cmbC10, "SELECT c1,c2 FROM M3 where c20='30' Order by c5")      '単位
            SetCombo(cmbC8, "SELECT id,name FROM M4 where kubun='F' Order by disporder")  '利用者
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー通知")
        End Try

        If strKubun = "Income" Then
            Label9.Text = "取引先"
            Label10.Text = "入金口座"
            Label7.Text = "入金日"
            Label8.Text = "入金担当者"
            grpPay.Visible = True
            grpDeduct.Visible = True
            ' Widens the window to the right edge of grpPay plus an 8-pixel margin, so the salary
            ' grids become visible.
            Me.ClientSize = New System.Drawing.Size(grpPay.Left + grpPay.Width + 8, Me.ClientSize.Height)
        End If

        If strMode = "Edit" Then
            btnCommit.Visible = True
            btnInput.Visible = False
            QueryMainDtl()
        Else
            btnCommit.Visible = False
            btnInput.Visible = True
            txtC5.Text = "1"
            ' The invariant culture keeps "/" as the separator, so the default date matches the
            ' yyyy/MM/dd layout that the Mid slicing in the save handlers expects.
            txtC7.Text = Today.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture)
            ' Binding a list selects its first item, so the selection is cleared; ComboValue then
            ' turns an unselected combo into 0.
            cmbC8.SelectedIndex = -1
            cmbC9.SelectedIndex = -1
            cmbC10.SelectedIndex = -1
            cmbC12.SelectedIndex = -1
        End If

        If strKubun = "Income" Then
            QuerySalary()
        End If
    End Sub

#Region "Master"
    ''' <summary>
    ''' マスターの一覧をコンボボックスに設定する（表示は名称、値は ID）
    ''' </summary>
    Private Sub SetCombo(ByVal cmb As ComboBox, ByVal strSql As String)
        Dim alProdDtl As New ArrayList
        Dim cn As New OleDbConnection(CONNSTRING)
        cn.Open()
        Dim cmd1 As New OleDbCommand(strSql, cn)
        Dim dr As OleDbDataReader = cmd1.ExecuteReader
        While dr.Read()
            ' Column 1 (the name) and column 0 (the id) of every query passed in are handed to
            ' ArrayListC in that order, so each query must list the id first and the name second.
            alProdDtl.Add(New ArrayListC(dr.Item(1), dr.Item(0)))
        End While
        dr.Close()
        cn.Close()
        cmb.DataSource = alProdDtl
        cmb.DisplayMember = "LongName"
        cmb.ValueMember = "ShortName"
    End Sub
#End Region

    ''' <summary>
    ''' 修正モード：SetParm のキーの行を読んで表示する
    ''' </summary>
    Private Sub QueryMainDtl()
        Dim cn As New OleDbConnection(CONNSTRING)
        Dim sSQL As String
        Try
            If strKubun = "Income" Then
                ' The subquery looks up the category name in M3 as column 1, and the income query
                ' adds c13 as column 12, the payslip key.
                sSQL = "SELECT c2,(SELECT M3.c2 FROM M3 WHERE M3.c1 = M21.c2),c3,c4,c5,c6,c7,c8,c9,c10,c11,c12,c13 FROM M21 WHERE c1 = ?"
            Else
                sSQL = "SELECT c2,(SELECT M3.c2 FROM M3 WHERE M3.c1 = M2.c2),c3,c4,c5,c6,c7,c8,c9,c10,c11,c12 FROM M2 WHERE c1 = ?"
            End If
            cn.Open()
            Dim cmd As New OleDbCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@c1", iC1)
            Dim dr As OleDbDataReader = cmd.ExecuteReader
            ' When no row matches, the fields keep their load-time state and iSalaryId stays 0.
            If dr.Read() Then
                txtC2.Text = IIf(dr(0) Is DBNull.Value, "", dr(0).ToString)
                txtC2Name.Text = IIf(dr(1) Is DBNull.Value, "", dr(1).ToString)
                txtC3.Text = IIf(dr(2) Is DBNull.Value, "", dr(2).ToString)
                ' Amounts are shown in the current culture's currency format; ToNum strips the
                ' symbol and separators again before saving.
                txtC4.Text = Format(IIf(dr(3) Is DBNull.Value, 0, dr(3)), "c")
                txtC5.Text = IIf(dr(4) Is DBNull.Value, "1", dr(4).ToString)
                txtC7.Text = IIf(dr(6) Is DBNull.Value, "", dr(6).ToString)
                cmbC8.SelectedValue = CInt(IIf(dr(7) Is DBNull.Value, 0, dr(7)))
                cmbC9.SelectedValue = CInt(IIf(dr(8) Is DBNull.Value, 0, dr(8)))
                cmbC10.SelectedValue = CInt(IIf(dr(9) Is DBNull.Value, 0, dr(9)))
                ' Trim removes the single space that GetInputData stores for an empty memo, so an
                ' empty memo comes back empty.
                txtC11.Text = IIf(dr(10) Is DBNull.Value, "", dr(10).ToString).Trim()
                cmbC12.SelectedValue = CInt(IIf(dr(11) Is DBNull.Value, 0, dr(11)))
                If strKubun = "Income" Then
                    iSalaryId = CInt(IIf(dr(12) Is DBNull.Value, 0, dr(12)))
                End If
            End If
            dr.Close()
            cn.Close()
        Catch ex As Exception
            cn.Close()
            MessageBox.Show(ex.Message, "エラー通知：")
        End Try
    End Sub

    ''' <summary>
    ''' 給与の支給項目(t_salary_mas.c6=0)と控除項目(c6=1)を読む。
    ''' 登録：列 0 c1, 1 項目名, 2 金額 (InsertSalery が Item(0) と Item(2) を使う)
    ''' 修正：列 0 itemid, 1 itemname, 2 項目名, 3 金額 (UpdateSalery が Item(0), Item(1), Item(3) を使う)
    ''' </summary>
    Private Sub QuerySalary()
        Try
            ' Kubun 0 reads the pay items and 1 reads the deductions; both share the same
            ' mode-dependent column layout.
            dsPay = GetSalary(0)
            dsDeduct = GetSalary(1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー通知")
            Exit Sub
        End Try
        SetSalaryGrid(DataGridView1, dsPay)
        SetSalaryGrid(DataGridView2, dsDeduct)
    End Sub
    Private Function GetSalary(ByVal iKubun As Integer) As DataSet
        Dim ds As New DataSet
        Dim cn As New OleDbConnection(CONNSTRING)
        Dim da As OleDbDataAdapter
        cn.Open()
        ' Edit mode reads the stored amounts of this payslip, while add mode lists every master
        ' item and adds a zero amount column on the client.
        If strMode = "Edit" Then
            da = New OleDbDataAdapter("SELECT s.itemid,s.itemname,sm.c2,s.amount FROM t_salary s,t_salary_mas sm WHERE s.itemname = sm.c1 AND s.itemid = ? AND s.kubun = ? ORDER BY sm.c5", cn)
            da.SelectCommand.Parameters.AddWithValue("@itemid", iSalaryId)
            da.SelectCommand.Parameters.AddWithValue("@kubun", iKubun)
            da.Fill(ds, "t_salary")
        Else
            da = New OleDbDataAdapter("SELECT c1,c2 FROM t_salary_mas WHERE c6 = ? ORDER BY c5", cn)
            da.SelectCommand.Parameters.AddWithValue("@c6", iKubun)
            da.Fill(ds, "t_salary")
            ' The amount column is added after Fill, so it ends up last, just as s.amount is last
            ' in the edit query; SalaryEntered relies on this.
            ds.Tables(0).Columns.Add("amount", GetType(Integer))
            For Each row As DataRow In ds.Tables(0).Rows
                row("amount") = 0
            Next
        End If
        cn.Close()
        Return ds
    End Function
    Private Sub SetSalaryGrid(ByVal dgv As DataGridView, ByVal ds As DataSet)
        ' iName is the index of the visible name column (2 in edit, 1 in add). Every column before
        ' it is hidden, and only the column after it (the amount) is editable.
        Dim iName As Integer = IIf(strMode = "Edit", 2, 1)
        dgv.DataSource = ds.Tables(0)
        For i As Integer = 0 To dgv.Columns.Count - 1
            dgv.Columns(i).Visible = (i >= iName)
            dgv.Columns(i).ReadOnly = (i <> iName + 1)
            dgv.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        dgv.Columns(iName).HeaderText = "項目"
        dgv.Columns(iName).Width = 140
        dgv.Columns(iName + 1).HeaderText = "金額"
        dgv.Columns(iName + 1).Width = 100
    End Sub
    ''' <summary>
    ''' 金額の空欄を 0 にし、入力のあった金額があれば True
    ''' </summary>
    Private Function SalaryEntered(ByVal dgv As DataGridView, ByVal ds As DataSet) As Boolean
        Dim bRet As Boolean = False
        ' The amount is the last column in both layouts: index 2 in add mode and 3 in edit mode.
        Dim iAmount As Integer = ds.Tables(0).Columns.Count - 1
        ' Both calls commit the cell still being edited into the DataRow; without them, the last
        ' typed amount would be missed.
        dgv.EndEdit()
        Me.BindingContext(ds.Tables(0)).EndCurrentEdit()
        For Each row As DataRow In ds.Tables(0).Rows
            ' For amounts {blank, 0, 5000}, the rows become {0, 0, 5000} and the function returns
            ' True; any nonzero value, negatives included, counts as entered.
            If row(iAmount) Is DBNull.Value Then
                row(iAmount) = 0
            ElseIf CLng(row(iAmount)) <> 0 Then
                bRet = True
            End If
        Next
        Return bRet
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' 検索画面に遷移
        Dim frmCtg As New frmMasterCatg
        ' The current kubun is passed on, so the picker matches income or expense categories.
        frmCtg.SetMode("Select")
        frmCtg.SetKubun(strKubun)
        frmCtg.ShowDialog()
        ' 選ばずに閉じたときはそのまま
        If frmCtg.prmItemNo <> "" Then
            txtC2.Text = frmCtg.prmItemNo
            txtC2Name.Text = frmCtg.prmItemName
        End If
    End Sub

    Private Function InputCheck() As Boolean
        If txtC2.Text = "" Then
            MessageBox.Show("分類項目を選択してください", "入力不足")
            Return False
        End If
        If txtC4.Text = "" Then
            MessageBox.Show("金額を入力してください", "入力不足")
            Return False
        End If
        If txtC7.Text = "" Then
            MessageBox.Show("日付を入力してください", "入力不足")
            Return False
        End If
        ' The box is overwritten with the normalized date, e.g. "2024/4/5" becomes "2024/04/05",
        ' which the save handlers slice with Mid; invalid input returns "" after conDate's
        ' message.
        txtC7.Text = conDate(txtC7.Text)
        If txtC7.Text = "" Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' 画面の内容を c2～c12 の順に並べる (ComDataProc.Insert/InsertIncome の 0～10)
    ''' </summary>
    Private Function GetInputData() As ArrayList
        Dim aryData As New ArrayList
        ' The amount box holds currency text, so ToNum extracts the digits first.
        Dim lPrice As Long = ToNum(txtC4.Text)
        Dim lCount As Long = IIf(txtC5.Text = "", 1, ToNum(txtC5.Text))
        aryData.Add(CInt(txtC2.Text))
        aryData.Add(txtC3.Text)
        aryData.Add(lPrice)
        aryData.Add(lCount)
        ' The total is recomputed here, e.g. 1200 × 3 = 3600, instead of being read back from the
        ' formatted txtC6.
        aryData.Add(lPrice * lCount)
        aryData.Add(txtC7.Text)
        aryData.Add(ComboValue(cmbC8))
        aryData.Add(ComboValue(cmbC9))
        aryData.Add(ComboValue(cmbC10))
        ' An empty memo is stored as one space; QueryMainDtl trims it back on reload.
        aryData.Add(IIf(txtC11.Text = "", " ", txtC11.Text))
        aryData.Add(ComboValue(cmbC12))
        Return aryData
    End Function
    '選ばれていないときは 0
    Private Function ComboValue(ByVal cmb As ComboBox) As Integer
        ' Checking both guards covers an unselected combo and a selection without a bound value.
        If cmb.SelectedIndex < 0 OrElse cmb.SelectedValue Is Nothing Then
            Return 0
        End If
        Return CInt(cmb.SelectedValue)
    End Function

    Private Sub btnInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInput.Click
        Dim cData As New ComDataProc
        Dim aryData As ArrayList
        Dim bRet As Boolean
        Dim iItemId As Integer = 0

        ' InputCheck also normalizes txtC7, so the Mid calls below receive the year and month,
        ' e.g. "2024/04/05" gives "2024" and "04".
        If InputCheck() = False Then Return
        aryData = GetInputData()

        If strKubun = "Income" Then
            ' 給与明細は金額の入力があるときだけ登録する(空でも InsertSalery は新しい itemid を返すため)
            If Not dsPay Is Nothing Then
                Dim bPay As Boolean = SalaryEntered(DataGridView1, dsPay)
                Dim bDeduct As Boolean = SalaryEntered(DataGridView2, dsDeduct)
                If bPay Or bDeduct Then
                    ' A return of 0 is treated as failure, and the income row is then not written.
                    iItemId = cData.InsertSalery(dsPay, dsDeduct)
                    If iItemId = 0 Then Return
                End If
            End If
            ' The payslip key goes in as the last element (c13); 0 means the entry has no payslip.
            aryData.Add(iItemId)
            bRet = cData.InsertIncome(Mid(txtC7.Text, 1, 4), Mid(txtC7.Text, 6, 2), aryData)
        Else
            bRet = cData.Insert(Mid(txtC7.Text, 1, 4), Mid(txtC7.Text, 6, 2), aryData)
        End If

        If bRet = True Then Saved(cData)
    End Sub

    Private Sub btnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommit.Click
        Dim cData As New ComDataProc
        Dim aryData As New ArrayList
        Dim bRet As Boolean

        If InputCheck() = False Then Return
        ' 0 はキー(c1)、1～11 は c2～c12
        aryData.Add(iC1)
        ' The input fields follow the key, so each of them sits one index later than in
        ' btnInput_Click.
        aryData.AddRange(GetInputData())

        If strKubun = "Income" Then
            bRet = cData.UpDateIncome(Mid(txtC7.Text, 1, 4), Mid(txtC7.Text, 6, 2), aryData)
            ' Salary rows are updated only after the income update succeeds and only for an entry
            ' that already has a payslip, so editing cannot attach a new payslip.
            If bRet = True AndAlso iSalaryId > 0 AndAlso Not dsPay Is Nothing Then
                ' The return values are ignored here; these calls only turn blanks into 0 and
                ' commit pending grid edits before UpdateSalery.
                SalaryEntered(DataGridView1, dsPay)
                SalaryEntered(DataGridView2, dsDeduct)
                bRet = cData.UpdateSalery(dsPay, dsDeduct)
            End If
        Else
            bRet = cData.UpDate(Mid(txtC7.Text, 1, 4), Mid(txtC7.Text, 6, 2), aryData)
        End If

        If bRet = True Then Saved(cData)
    End Sub

    ''' <summary>
    ''' 保存後: 内訳内容をキーワードに加え、OK で閉じる（埋め込みの呼び出し元もあるため Close する）
    ''' </summary>
    Private Sub Saved(ByVal cData As ComDataProc)
        If txtC3.Text <> "" Then
            cData.SetKeyWorld(txtC3.Text)
        End If
        ' Setting DialogResult before Close lets a ShowDialog caller see OK, while btnClose's
        ' plain Close leaves a modal caller with Cancel.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    '金額の表示(¥1,000)から数字だけを取り出す
    Private Function ToNum(ByVal prmText As String) As Long
        Dim strNum As String = ""
        ' Only digits and minus signs are kept, so "¥1,200" gives 1200 and text with no digits
        ' gives 0.
        For Each ch As Char In prmText
            If Char.IsDigit(ch) Or ch = "-"c Then
                strNum = strNum & ch
            End If
        Next
        If strNum = "" Then Return 0
        Return CLng(strNum)
    End Function

    Private Sub txtC4_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtC4.KeyPress, txtC5.KeyPress
        ' This handler is shared by the price and count boxes and lets only digits and Backspace
        ' through; pasted text is not filtered, which ToNum tolerates.
        If ((e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> vbBack) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtC4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtC4.Leave
        If txtC4.Text <> "" Then
            ' Reformats on leave, e.g. "3000" becomes the currency text for 3000; this also fires
            ' TextChanged, which recomputes the total.
            txtC4.Text = Format(ToNum(txtC4.Text), "c")
        End If
    End Sub
    ''' <summary>
    ''' 合計 = 単価 × 数 (数が空のときは 1)
    ''' </summary>
    Private Sub txtC4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtC4.TextChanged, txtC5.TextChanged
        If txtC4.Text = "" Then
            txtC6.Text = ""
        Else
            ' Runs on each change to price or count, e.g. price 1200 and count 3 show 3600 as
            ' currency.
            txtC6.Text = Format(ToNum(txtC4.Text) * IIf(txtC5.Text = "", 1, ToNum(txtC5.Text)), "c")
        End If
    End Sub

    Private Sub txtC7_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtC7.KeyPress
        If ((e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> vbBack And e.KeyChar <> "/") Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtC7_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtC7.Leave
        If txtC7.Text <> "" Then
            ' Invalid input shows conDate's message and clears the box, so InputCheck later
            ' reports the date as missing.
            txtC7.Text = conDate(txtC7.Text)
        End If
    End Sub

    ''' <summary>
    ''' 日付を yyyy/MM/dd (月日は 0 埋め) にする。年の無い入力は今年。変換できないときは ""
    ''' </summary>
    Private Function conDate(ByVal prmDay As String) As String
        Dim strRet As String
        Try
            ' CDate parses with the current culture, and the invariant format then fixes the
            ' separators and widths, e.g. "2024/4/5" gives "2024/04/05".
            strRet = CDate(prmDay).ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture)
            Return strRet
        Catch ex As Exception
            ' This date (the first day of the current month) is built only for the example in the
            ' error message.
            strRet = Format(Today, "yyyy/MM") & "/01"
            MessageBox.Show("日付の入力は必ず(YYYY/MM/DD)形式で入力してください。例：" & strRet, "入力エラー")
            Return ""
        End Try
    End Function
End Class
