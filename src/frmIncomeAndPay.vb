' Shows a year's planned income, payments and balance beside the actual monthly totals, and lets
' the user add or edit plan rows, export the grid as CSV or print it. On load, on a tab click and
' on each query, btnQueryPlan_Click reads plan rows for the year in txtPlanYear from M5, and
' GetDateIncome and GetDatePayment read monthly sums from M21 and M2. It merges them into twelve
' month rows plus a totals row in DataGridView3, then PlanAndAct styles the columns. CSV export
' and printing read only that grid, so they reflect the last query. Each query method reuses the
' field cn, opening and closing it within the call.
Option Explicit On 

Imports System.IO
Imports System.Text
Imports System.Data.OleDb
Imports Musashi.RprtNET
Imports System.Drawing


Public Class frmIncomeAndPay
    Private strTb As String
    ''' <summary>
    ''' Holds the first day of a month as "yyyy/MM/01", set by SetDate.
    ''' </summary>
    Private strToday As String
    Private strYear As String
    Private strMonth As String
    Private strPlanYear As String

    Private cn As OleDbConnection
    Private da As OleDbDataAdapter

    ''' <summary>
    ''' Selects the month SetDate works on: "1" or empty means the current month and "2" means the
    ''' previous month.
    ''' </summary>
    Private strThisMonth As String
    Private strPrevMonth As String
    Private strNextMonth As String
    Private bDetail As Boolean
    Private CONNSTRING As String = CommonString.strCon
    ''' <summary>
    ''' Page counter for PrintReport: btnPrint_Click resets it to 0, each PrintPage event adds 1,
    ''' and PrintReport sets it to -1 after building the report.
    ''' </summary>
    Private iPageNumber As Integer
    ''' <summary>
    ''' "V" sends btnPrint_Click to the preview dialog; any other value prints directly.
    ''' </summary>
    Private strKubun As String


    ''' <summary>
    ''' SetYear must run before the first query, because btnQueryPlan_Click exits when the year box
    ''' is empty.
    ''' </summary>
    Private Sub InitLoad()
        ' 月次の取扱対象月を設定
        SetDate()

        '年 
        SetYear()

    End Sub

    ' *************************************************************
    '*  機能      : タブコントロールの表示、設定...vertical
    '*  返り値    : Non
    '*  機能説明  : 
    '*  備考      : Non
    '**************************************************************
    Private Sub TabControl1_DrawItem( _
           ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)

        ' Owner-draws one tab: fills its bounds with the page's back color and draws the page text
        ' rotated vertically in the page's fore color.
        Dim ts As TabControl = CType(sender, TabControl)
        Dim tp As TabPage = ts.TabPages(e.Index)

        'タブに表示する文字列
        Dim txt As String = tp.Text

        Const leftpad As Integer = 2

        'DrawStringに渡す文字列の向き等を指定するオブジェクト
        Dim fmt As StringFormat = New StringFormat()
        ' DirectionVertical makes DrawString lay the caption out top to bottom, which fits tabs
        ' placed on the side of the control.
        fmt.FormatFlags = StringFormatFlags.DirectionVertical

        '描画に使用するブラシを決定する
        Dim backBrush As Brush = New SolidBrush(tp.BackColor)
        Dim foreBrush As Brush

        '背景を描く
        e.Graphics.FillRectangle(backBrush, e.Bounds)

        '文字を描く
        foreBrush = New SolidBrush(tp.ForeColor)
        e.Graphics.DrawString(txt, tp.Font, foreBrush, e.Bounds, fmt)

        'リソースを解放する
        foreBrush.Dispose()
        backBrush.Dispose()
    End Sub


    ''' <summary>
    ''' Puts the current calendar year into the year box; the integer year converts implicitly into
    ''' the String fields.
    ''' </summary>
    Private Sub SetYear()
        strYear = Today.Year
        strMonth = Today.Month

        txtPlanYear.Value = strYear
    End Sub

    ''' <summary>
    ''' Only strToday is stored on the form. In the current-month case, the first of next month
    ''' minus one day gives this month's last day, so 28, 29, 30 or 31 comes out without a month
    ''' table.
    ''' </summary>
    Private Sub SetDate()
        Dim dd As Integer
        Dim mm As Integer
        Dim yy As Integer
        Dim dat As String
        Dim mmc As String

        If strThisMonth = "1" Or strThisMonth = "" Then
            mmc = Today.Month.ToString
            ' Pads a one-digit month with a zero, e.g. "3" becomes "03", so strToday always reads
            ' yyyy/MM/01.
            mmc = IIf(Len(mmc) < 2, "0" & mmc, mmc)
            strToday = Today.Year & "/" & mmc & "/01"
            mm = Today.Month + 1
            yy = Today.Year
            ' December rolls over: month 13 becomes month 1 of the next year, so the day before it
            ' is 31 December.
            If mm > 12 Then
                mm = 1
                yy += 1
            End If
            dat = yy & "/" & mm & "/01"
            dat = Microsoft.VisualBasic.DateAdd(DateInterval.Day, -1, CDate(dat))
            mm = CDate(dat).Month
            dd = CDate(dat).Day
            mmc = IIf(Len(mm.ToString) < 2, "0" & mm.ToString, mm)
        ElseIf strThisMonth = "2" Then
            ' Previous-month case: January (month 0 after the subtraction) wraps to 12 of the
            ' prior year.
            mm = Today.Month - 1
            yy = Today.Year
            If mm = 0 Then
                mm = 12
                yy -= 1
            End If
            mmc = IIf(Len(mm.ToString) < 2, "0" & mm, mm)
            strToday = yy & "/" & mmc & "/01"
            dat = Today.Year & "/" & Today.Month & "/01"

            ' The day before the 1st of the current month is the previous month's last day. For
            ' example, in month 3 of a leap year this gives 29, so dat ends "/02/29".
            dat = Microsoft.VisualBasic.DateAdd(DateInterval.Day, -1, CDate(dat))
            mm = CDate(dat).Month
            dd = CDate(dat).Day
            mmc = IIf(Len(mm.ToString) < 2, "0" & mm.ToString, mm)
            dat = yy & "/" & mmc & "/" & dd

        End If
    End Sub

    ''' <summary>
    ''' Sets the default year and then queries at once, so the grid is filled when the form opens.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '初期表示
        InitLoad()

        btnQueryPlan_Click(sender, e)

        Me.Text = ""
    End Sub

    ''' <summary>
    ''' Clicking any tab re-runs the query, which rebuilds the grid from the database.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click

        btnQueryPlan_Click(sender, e)

    End Sub
    ' *************************************************************
    '*  機能      : [照会] ボタンイベントトリガープロシージャ.
    '*  返り値    : Non
    '*  機能説明  : 
    '*  備考      : Non
    '**************************************************************
    Private Sub btnQueryPlan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQueryPlan.Click
        ' A reused buffer for one grid row. Each row fills its first 11 slots (indexes 0–10), and
        ' the slots beyond are not written here.
        Dim fields(32) As String                'レコード項目
        Dim notes As Integer
        Dim command As OleDbCommand
        Dim reader As OleDbDataReader
        Dim SortedPlanList As New SortedList        '計画値集め　ＳｏｒｔＬｉｓｔ
        Dim SortedActIncomeList As SortedList      '実績収入
        Dim SortedActPaymentList As SortedList     '実績支出
        Dim SortedActList As SortedList      '実績
        Dim i As Integer
        Dim month As Integer
        Dim record As Integer
        Dim PaymentTotal As Integer
        Dim lists As ArrayList
        Dim SortedResultList As New SortedList

        ' An empty year ends the query silently and leaves the grid as it was.
        If txtPlanYear.Text = "" Then Exit Sub

        Try
            Dim sql As String
            ' Reads M5 rows whose c3 equals the year and whose c2 lies in 1–12, with balance
            ' computed as c5 − c7. ORDER BY c2 matters because the merge loop below walks these
            ' rows in month order.
            sql = "SELECT c1,c2,c5,c7, ( c5-c7 ) AS balance "
            sql = sql & " FROM M5 WHERE c3 = ? AND c2 >=1 AND c2 <=12 "
            sql += " ORDER BY c2 "

            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            command = New OleDbCommand(sql, cn)
            ' OleDb binds "?" placeholders by position, so the name given here has no effect; only
            ' the order of added parameters counts.
            command.Parameters.AddWithValue("?", txtPlanYear.Text)
            reader = command.ExecuteReader

            ' Keys run 1, 2, 3… in read order, so SortedPlanList(i) fetches the i-th plan row.
            ' Each entry is [c1, month, c5, c7, balance], with DBNull read as 0.
            notes = 1

            Do While reader.Read
                lists = New ArrayList
                lists.Add(IIf(reader(0) Is System.DBNull.Value, 0, reader(0)))  'データコード
                lists.Add(IIf(reader(1) Is System.DBNull.Value, 0, reader(1)))  '月 
                lists.Add(IIf(reader(2) Is System.DBNull.Value, 0, reader(2)))  '収入
                lists.Add(IIf(reader(3) Is System.DBNull.Value, 0, reader(3)))  '支出
                lists.Add(IIf(reader(4) Is System.DBNull.Value, 0, reader(4)))  '残高

                SortedPlanList.Add(notes, lists)

                notes += 1
            Loop
            reader.Close()
            cn.Close()
        Catch ex As Exception

            ' On any database error the message is shown and the handler returns before touching
            ' the grid.
            MessageBox.Show(ex.Message)

            cn.Close()
            Exit Sub
        End Try


        '    計画値と実績値をＳｏｒｔＬｉｓｔにＳｅｔする 

        SortedActPaymentList = New SortedList
        SortedActIncomeList = New SortedList

        '    計画値と実績値をＳｏｒｔＬｉｓｔにＳｅｔする 

        SortedActPaymentList = GetDatePayment()
        SortedActIncomeList = GetDateIncome()

        '    実績値と計画値を編集する  

        record = 1
        lists = New ArrayList
        month = 1
        i = 1
        month = 1

        Dim ResultList As ArrayList
        Dim rec As Integer
        ' Each month builds an 11-item row: [0] code, [1] "N月", [2] blank, [3] planned income, [4]
        ' actual income, [5] blank, [6] planned payment, [7] actual payment, [8] blank, [9]
        ' planned balance, [10] actual balance. This order matches the headers set in PlanAndAct.
        Do While month <= 12

            Dim PlanList As New ArrayList
            ResultList = New ArrayList

            If Not SortedPlanList Is Nothing AndAlso SortedPlanList.Count > 0 Then
                If i <= SortedPlanList.Count Then
                    PlanList = SortedPlanList(i)

                    ' A plan row is used only when its month equals the loop month. For example,
                    ' with plan rows for months 1 and 3, month 1 uses the first row (i becomes 2),
                    ' month 2 sees month 3, shows zeros and keeps i, and month 3 then uses it. If
                    ' two rows share a month, the second never matches, and every later month
                    ' shows zeros.
                    If PlanList(1) = month Then
                        ResultList.Add(PlanList(0))
                        ResultList.Add(month & "月")
                        ResultList.Add("")
                        ResultList.Add(PlanList(2))
                        ResultList.Add(0)
                        ResultList.Add("")
                        ResultList.Add(PlanList(3))
                        ResultList.Add(0)
                        ResultList.Add("")
                        ResultList.Add(PlanList(4))
                        ResultList.Add(0)
                        i += 1
                    Else
                        ' A month with no plan row still takes its code from the pending plan row,
                        ' with all amounts set to 0.
                        ResultList.Add(PlanList(0))
                        ResultList.Add(month & "月")
                        ResultList.Add("")
                        ResultList.Add(0)
                        ResultList.Add(0)
                        ResultList.Add("")
                        ResultList.Add(0)
                        ResultList.Add(0)
                        ResultList.Add("")
                        ResultList.Add(0)
                        ResultList.Add(0)
                    End If
                Else

                    ' Once the plan rows run out, or when there are none, the code defaults to 1
                    ' and all amounts are 0.
                    ResultList.Add(1)
                    ResultList.Add(month & "月")
                    ResultList.Add("")
                    ResultList.Add(0)
                    ResultList.Add(0)
                    ResultList.Add("")
                    ResultList.Add(0)
                    ResultList.Add(0)
                    ResultList.Add("")
                    ResultList.Add(0)
                    ResultList.Add(0)
                End If
            Else
                ResultList.Add(1)
                ResultList.Add(month & "月")
                ResultList.Add("")
                ResultList.Add(0)
                ResultList.Add(0)
                ResultList.Add("")
                ResultList.Add(0)
                ResultList.Add(0)
                ResultList.Add("")
                ResultList.Add(0)
                ResultList.Add(0)

            End If


            '    実績収入値を編集する

            record = 1

            ' Each income entry is [month text, sum]. CInt turns "03" into 3, and a match writes
            ' the sum into column 4.
            If Not SortedActIncomeList Is Nothing AndAlso SortedActIncomeList.Count > 0 Then

                For Each record In SortedActIncomeList.Keys
                    PlanList = SortedActIncomeList(record)

                    If CInt(PlanList(0)) = month Then
                        ResultList(4) = PlanList(1)
                        record += 1
                    End If
                Next
            End If


            '    実績支出値を編集する

            record = 1

            ' Payment sums from M2 go into column 7 the same way.
            If Not SortedActPaymentList Is Nothing AndAlso SortedActPaymentList.Count > 0 Then

                For Each record In SortedActPaymentList.Keys
                    PlanList = SortedActPaymentList(record)

                    If CInt(PlanList(0)) = month Then
                        ResultList(7) = PlanList(1)
                        record += 1
                    End If
                Next
            End If

            '計残高額＝計画額-実績額を計算する
            If CInt(CStr(ResultList(1)).Trim("月"c)) = month Then
                ResultList(10) = ResultList(4) - ResultList(7)
            End If

            '    合計値を編集する
            If month = 1 Then

                lists.Add(0)
                lists.Add("合計")
                lists.Add("")
                lists.Add(ResultList(3))
                lists.Add(ResultList(4))
                lists.Add("")
                lists.Add(ResultList(6))
                lists.Add(ResultList(7))
                lists.Add("")
                lists.Add(ResultList(9))
                lists.Add(ResultList(10))
            Else

                lists(3) += ResultList(3)
                lists(4) += ResultList(4)
                lists(6) += ResultList(6)
                lists(7) += ResultList(7)
                lists(9) += ResultList(9)
                lists(10) += ResultList(10)
            End If

            ' Keys are the month numbers 1–12, so the loop below adds rows in calendar order.
            SortedResultList.Add(month, ResultList)

            month += 1
        Loop


        ' Twelve columns: the 11 row items plus column 11, which PlanAndAct hides. Clearing first
        ' removes the rows from the previous query.
        DataGridView3.ColumnCount = 12
        DataGridView3.Rows.Clear()

        With DataGridView3.Rows
            record = 0
            rec = 1
            '計画値列インデックス
            For Each rec In SortedResultList.Keys
                Dim tMy As New ArrayList

                tMy = SortedResultList(rec)
                record = 0
                Do While record < tMy.Count
                    ' Numeric items are formatted as currency for the current culture. Text such
                    ' as "3月" or the blank spacers is copied unchanged.
                    If IsNumeric(tMy(record)) Then
                        fields(record) = Format(tMy(record), "c")
                    Else
                        fields(record) = tMy(record)
                    End If
                    record += 1
                Loop
                .Add(fields)
            Next

            record = 0
            ' The totals row is added last. PlanAndAct, Button2_Click and Button3_Click all treat
            ' the last visible row as the totals row.
            Do While record < lists.Count
                If IsNumeric(lists(record)) Then
                    fields(record) = Format(lists(record), "c")
                Else
                    fields(record) = lists(record)
                End If
                record += 1
            Loop

            .Add(fields)

        End With

        ' Must run after the rows are added, because it colors the last visible row.
        PlanAndAct()

        ' Records the year actually shown. The plan dialogs open with this year, even if the year
        ' box has been changed since.
        strPlanYear = txtPlanYear.Text

    End Sub


    ' *************************************************************
    '*  機能      : レコードを実績テーブルから読込む.
    '*  返り値    : Non
    '*  機能説明  : 
    '*  備考      : Non
    '**************************************************************
    Function GetDatePayment() As SortedList
        ' Sums c6 from M2 per month for one year. c7 is read as text whose first four characters
        ' are the year and whose characters 6–7 are the month, as in a "yyyy/MM/dd" layout. The
        ' result has keys 1..n, each holding [month text, sum]. On error it shows the message and
        ' returns Nothing.
        Dim command As OleDbCommand
        Dim reader As OleDbDataReader
        Dim SortedPayMentRecordList As New SortedList      '実績収入

        Dim SortedResultList As New SortedList

        Try
            Dim sql As String

            sql = " SELECT Mid(c7,6,2),sum(c6) FROM M2 "
            sql += " WHERE Mid(M2.c7,1,4) = ?"
            sql += " GROUP BY Mid(c7,6,2)"

            cn = New OleDbConnection(CONNSTRING)
            cn.Open()

            command = New OleDbCommand(sql, cn)
            command.Parameters.AddWithValue("?", txtPlanYear.Text)
            reader = command.ExecuteReader

            Dim notes As Integer
            Dim lists As ArrayList
            notes = 1

            Do While reader.Read

                lists = New ArrayList
                lists.Add(IIf(reader(0) Is System.DBNull.Value, 0, reader(0)))  '月
                lists.Add(IIf(reader(1) Is System.DBNull.Value, 0, reader(1)))   '支払額合計 

                SortedPayMentRecordList.Add(notes, lists)

                notes += 1
            Loop
            reader.Close()
            cn.Close()

            ' Assigning to the function name sets the return value when the Try block ends
            ' normally.
            GetDatePayment = SortedPayMentRecordList

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            Return Nothing
        End Try

    End Function

    ' *************************************************************
    '*  機能      : レコードを実績テーブルから読込む.
    '*  返り値    : Non
    '*  機能説明  : 
    '*  備考      : Non
    '**************************************************************
    Function GetDateIncome() As SortedList
        ' Same as GetDatePayment but reads M21, giving the actual income per month.
        Dim command As OleDbCommand
        Dim reader As OleDbDataReader
        Dim SortedIncomeRecordList As New SortedList      '実績収入

        Dim SortedResultList As New SortedList

        Try
            Dim sql As String


            sql = " SELECT Mid(c7,6,2),SUM(c6) FROM M21 "
            sql += " WHERE Mid(c7,1,4) = ?"
            sql += " GROUP BY Mid(c7,6,2) "

            cn = New OleDbConnection(CONNSTRING)
            cn.Open()

            command = New OleDbCommand(sql, cn)
            command.Parameters.AddWithValue("?", txtPlanYear.Text)
            reader = command.ExecuteReader

            Dim notes As Integer
            Dim lists As ArrayList
            notes = 1

            Do While reader.Read

                lists = New ArrayList
                lists.Add(IIf(reader(0) Is System.DBNull.Value, 0, reader(0)))  'データコード
                lists.Add(IIf(reader(1) Is System.DBNull.Value, 0, reader(1)))  '利用額合計

                SortedIncomeRecordList.Add(notes, lists)

                notes += 1
            Loop
            reader.Close()
            cn.Close()
            GetDateIncome = SortedIncomeRecordList

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Shows frmMainInput inside this form instead of as a separate window. TopLevel must be False
    ''' before a Form can be added to Controls. It is placed 100 px from the right and 80 px from
    ''' the bottom, with no caption or control box.
    ''' </summary>
    Private Sub btnInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim First As Boolean

        If First = False Then

            Dim items As New frmMainInput
            items.TopLevel = False
            Me.Controls.Add(items)

            items.Location = New Point(Me.Width - items.Width - 100, Me.Height - items.Height - 80)
            items.ControlBox = False
            items.Text = ""

            items.Show()
            items.BringToFront()
        End If

    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetDate()
    End Sub

    ' ----------------------------------------------------------------------
    ' 機能        : [F3]キーがクリックされたとき
    ' 機能説明    : 
    ' 引数        : なし
    ' 戻り値      : なし
    ' 備考        : なし
    ' ----------------------------------------------------------------------
    Private Sub rbnPreMonth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetDate()
    End Sub

    ' *************************************************************
    '*  機能      : 日付を表示形式を変更する.
    '*  返り値    : True or False   True:Sucesss False:Error
    '*  機能説明  : 
    '*  備考      : Non
    '**************************************************************
    Function convDate(ByVal prmDay As String) As String
        ' Rewrites any string CDate can parse as yyyy/MM/dd with zero padding, e.g. month 3 and
        ' day 5 become "/03/05". If parsing fails, it shows the expected format using the first of
        ' the current month as the example and returns an empty string.
        Dim mm, dd, yy, dat As String
        Dim ms As String

        Try
            yy = CDate(prmDay).Year
            mm = CDate(prmDay).Month
            dd = CDate(prmDay).Day

            ' mm and dd are Strings here, so Len counts digits: a one-digit value gets a leading
            ' zero.
            ms = IIf(Len(mm) < 2, "0" & mm, mm)
            dd = IIf(Len(dd) < 2, "0" & dd, dd)

            dat = yy & "/" & ms & "/" & dd
            Return dat
        Catch ex As Exception
            ms = Today.Month
            ms = IIf(Len(ms) < 2, "0" & ms, ms)
            dat = Today.Year & "/" & ms & "/01"
            MessageBox.Show("日付の入力は必ず(YYYY/MM/DD)形式で入力してください。例：" & dat, "入力エラー")
            Return ""
        End Try

    End Function

    ' *************************************************************
    '*  機能      : データグリッドビュータイトルを設定.
    '*  返り値    : True or False   True:Sucesss False:Error
    '*  機能説明  : 
    '*  備考      : Non
    '**************************************************************
    Private Sub PlanAndAct()
        ' Styles the grid by column index: 0 and 11 hidden, 1 the month, 2, 5 and 8 narrow
        ' BurlyWood spacers, and 3–4, 6–7 and 9–10 the plan/actual amount pairs in OldLace.
        Dim i As Integer = 0

        DataGridView3.ReadOnly = True
        DataGridView3.ColumnHeadersHeight = 30
        ' Colors the last visible row, which is the totals row, to set it apart from the month
        ' rows.
        DataGridView3.Rows(DataGridView3.Rows.GetLastRow(DataGridViewElementStates.Visible)).DefaultCellStyle.BackColor = Color.BurlyWood

        i = 0
        DataGridView3.Columns(i).Visible = False
        i += 1
        DataGridView3.Columns(i).DefaultCellStyle.BackColor = Color.BlanchedAlmond
        i += 1

        DataGridView3.Columns(i).DefaultCellStyle.BackColor = Color.BurlyWood
        i += 1
        DataGridView3.Columns(i).DefaultCellStyle.BackColor = Color.OldLace
        DataGridView3.Columns(i).DefaultCellStyle.Format = "c"
        i += 1
        DataGridView3.Columns(i).DefaultCellStyle.BackColor = Color.OldLace
        DataGridView3.Columns(1).DefaultCellStyle.Format = "c"

        i += 1
        DataGridView3.Columns(i).DefaultCellStyle.BackColor = Color.BurlyWood
        i += 1
        DataGridView3.Columns(i).DefaultCellStyle.BackColor = Color.OldLace
        DataGridView3.Columns(i).DefaultCellStyle.Format = "c"
        i += 1
        DataGridView3.Columns(i).DefaultCellStyle.BackColor = Color.OldLace
        DataGridView3.Columns(i).DefaultCellStyle.Format = "c"

        i += 1
        DataGridView3.Columns(i).DefaultCellStyle.BackColor = Color.BurlyWood
        i += 1
        DataGridView3.Columns(i).DefaultCellStyle.BackColor = Color.OldLace
        DataGridView3.Columns(i).DefaultCellStyle.Format = "c"
        i += 1
        DataGridView3.Columns(i).DefaultCellStyle.BackColor = Color.OldLace
        DataGridView3.Columns(i).DefaultCellStyle.Format = "c"
        i += 1
        DataGridView3.Columns(i).Visible = False

        i = 0

        i += 1
        DataGridView3.Columns(i).HeaderText = "月次"
        i += 1
        DataGridView3.Columns(i).HeaderText = ""
        i += 1
        DataGridView3.Columns(i).HeaderText = "収入予算"
        i += 1
        DataGridView3.Columns(i).HeaderText = "収入実績"
        i += 1
        DataGridView3.Columns(i).HeaderText = ""
        i += 1
        DataGridView3.Columns(i).HeaderText = "支出予算"
        i += 1
        DataGridView3.Columns(i).HeaderText = "支出実績"
        i += 1
        DataGridView3.Columns(i).HeaderText = ""
        i += 1
        DataGridView3.Columns(i).HeaderText = "残高予算"
        i += 1
        DataGridView3.Columns(i).HeaderText = "残高実績"
        i += 1
        DataGridView3.Columns(i).HeaderText = ""

        i = 0

        i += 1
        DataGridView3.Columns(i).Width = 50 '月次

        i += 1
        DataGridView3.Columns(i).Width = 10
        i += 1
        DataGridView3.Columns(i).Width = 108

        i += 1
        DataGridView3.Columns(i).Width = 108

        i += 1
        DataGridView3.Columns(i).Width = 10

        i += 1
        DataGridView3.Columns(i).Width = 108

        i += 1
        DataGridView3.Columns(i).Width = 108

        i += 1
        DataGridView3.Columns(i).Width = 10

        i += 1
        DataGridView3.Columns(i).Width = 108

        i += 1
        DataGridView3.Columns(i).Width = 108

        i += 1
        ' Shrinks hidden column 11 to its minimum width.
        DataGridView3.Columns(i).Width = DataGridView3.Columns(i).MinimumWidth

        DataGridView3.ReadOnly = True
        ' i is 11 here, so all 12 columns become unsortable. This keeps the totals row last, which
        ' the plan buttons rely on.
        For col As Integer = 0 To i
            DataGridView3.Columns(col).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        DataGridView3.RowHeadersWidth = 4
    End Sub

    ' *************************************************************
    '*  機能      : [計画追加]ボタンイベントトリガプロシージャ.
    '*  返り値    : な
    '*  機能説明  : 
    '*  備考      : Non
    '**************************************************************
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Adds a plan row. It defaults to the year box and month 1. When a month row other than
        ' the totals row is selected, it uses the displayed year and that row's month instead.
        ' After OK it re-queries so the new row appears.
        Dim pForm As New frmPlanInput

        pForm.SetMode("Add")
        pForm.SetParm(txtPlanYear.Text, 1)

        Dim row As Integer

        If Not DataGridView3.CurrentRow Is Nothing Then
            row = DataGridView3.CurrentRow.Index
            If row < DataGridView3.Rows.GetLastRow(DataGridViewElementStates.Visible) Then
                pForm.SetParm(strPlanYear, CInt(CStr(DataGridView3.Rows(row).Cells(1).Value).Trim("月"c)))
            End If
        End If
        If pForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            '基本単価データを再表示する 
            btnQueryPlan_Click(sender, e)
        End If
    End Sub


    ' *************************************************************
    '*  機能      : [計画変更]ボタンイべントトリガプロシージャ.
    '*  返り値    : な
    '*  機能説明  : 
    '*  備考      : Non
    '**************************************************************
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Edits the plan for the selected month. It does nothing when no row is selected or the
        ' totals row is selected, and it re-queries after OK.
        Dim pForm As New frmPlanInput

        If Not DataGridView3.CurrentRow Is Nothing Then

            Dim row As Integer = DataGridView3.CurrentRow.Index

            '        最後に項目は、合計
            If row = DataGridView3.Rows.GetLastRow(DataGridViewElementStates.Visible) Then
                Exit Sub
            End If

            pForm.SetMode("Edit")
            pForm.SetParm(strPlanYear, CInt(CStr(DataGridView3.Rows(row).Cells(1).Value).Trim("月"c)))

            If pForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                '基本単価データを再表示する 
                btnQueryPlan_Click(sender, e)
            End If
        End If

    End Sub

    ' ----------------------------------------------------------------------
    ' 機能        : [F11]キーがクリックされたとき
    ' 機能説明    : 
    ' 引数        : なし
    ' 戻り値      : なし
    ' 備考        : なし
    ' ----------------------------------------------------------------------
    Public Sub btnCsv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCsv.Click

        ':::シートを書く::::::::::::::::::::::::::::::::::::::::::
        Dim wkStr As String
        ' Exports the visible grid columns, so hidden columns 0 and 11 are skipped. Every field
        ' ends in a comma.
        Dim Record As Integer
        Dim Fld As Integer
        Dim sfd As New SaveFileDialog()
        sfd.FileName = "予実.csv"
        sfd.InitialDirectory = "C:\"

        sfd.Filter _
            = "HTMLファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"

        ' Index 2 preselects the "all files" filter.
        sfd.FilterIndex = 2

        sfd.Title = "保存先のファイルを選択してください"

        sfd.RestoreDirectory = True

        sfd.OverwritePrompt = True

        sfd.CheckPathExists = True

        If sfd.ShowDialog() = DialogResult.OK Then
            ' Code page 932 (Shift_JIS) keeps the Japanese headers and month labels readable in
            ' tools that expect that encoding.
            Dim sw As New StreamWriter( _
                sfd.FileName, False, System.Text.Encoding.GetEncoding(932))

            For Record = 0 To DataGridView3.Rows.Count - 1
                wkStr = ""
                If Record = 0 Then
                    For Fld = 0 To DataGridView3.ColumnCount - 1
                        'テキスト形式で書き込む
                        If DataGridView3.Columns(Fld).Visible Then
                            wkStr = wkStr & DataGridView3.Columns(Fld).HeaderText & ","
                        End If
                    Next
                End If

                ' Writes the header line for the first row, and only a line break for later rows.
                ' That break ends the previous data row, so the file's last row has no trailing
                ' newline.
                sw.Write(wkStr & vbNewLine)

                wkStr = ""
                For Fld = 0 To DataGridView3.ColumnCount - 1
                    'テキスト形式で書き込む
                    If DataGridView3.Columns(Fld).Visible Then
                        wkStr = wkStr & DataGridView3.Rows(Record).Cells(Fld).Value & ","
                    End If
                Next

                sw.Write(wkStr)
            Next

            'ファイルを閉じる
            sw.Close()


        End If

    End Sub


    ''' <summary>
    ''' Called before btnPrint_Click to choose preview ("V") or direct printing.
    ''' </summary>
    Public Sub SetKubun(ByVal pValue As String)
        strKubun = pValue  'V:Preview P:PrintOut
    End Sub

    ' ----------------------------------------------------------------------
    ' 機能        : [F8]キーがクリックされたとき
    ' 機能説明    : 
    ' 引数        : なし
    ' 戻り値      : なし
    ' 備考        : なし
    ' ----------------------------------------------------------------------
    Public Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        '印刷Class,関数、初期化

        iPageNumber = 0
        ' Resetting iPageNumber makes the next PrintPage event rebuild the report from the grid.
        If strKubun = "V" Then
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        Else
            ' 印刷を開始する
            PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController ' a preview leaves its own on the document
            PrintDocument1.Print()
        End If

    End Sub


    ''' <summary>
    ''' On the first page event it loads the layout from a path relative to the working directory,
    ''' then sets the print date and year. It copies the visible grid columns into Table1: headers
    ''' go to table row 0 and grid row r goes to table row r + 1.
    ''' </summary>
    Public Sub PrintReport(ByVal sender As Object, ByVal e _
                                      As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim g As System.Drawing.Graphics
        Dim sru As String
        Dim i, j, Record, Fld, k As Integer
        Dim dbReader As OleDbDataReader

        Try
            iPageNumber += 1
            '第１ページ目終了後
            If iPageNumber = 1 Then
                PrintControl1.OpenFile("Report\IncomAndPay.rpr")

                PrintControl1.SetText("PrintDay", Today)

                PrintControl1.SetText("Year", CStr(txtPlanYear.Value) & "年")

                For Record = 0 To DataGridView3.Rows.Count - 1
                    '
                    j = 1
                    ' j counts only visible columns, so hidden grid columns leave no gaps in the
                    ' table's column indexes.
                    If Record = 0 Then
                        For Fld = 0 To DataGridView3.ColumnCount - 1
                            'テキスト形式で書き込む
                            If DataGridView3.Columns(Fld).Visible Then
                                sru = DataGridView3.Columns(Fld).HeaderText
                                PrintControl1.SetTableCellText("Table1", Record, CInt(j) - 1, sru)
                                j += 1
                            End If
                        Next
                    End If
                    '
                    sru = ""
                    j = 1
                    For Fld = 0 To DataGridView3.ColumnCount - 1
                        'テキスト形式で書き込む
                        If DataGridView3.Columns(Fld).Visible Then
                            ' A DBNull cell prints as "0"; other values print as their text,
                            ' already currency-formatted.
                            sru = CStr(IIf(DataGridView3.Rows(Record).Cells(Fld).Value Is System.DBNull.Value, 0, DataGridView3.Rows(Record).Cells(Fld).Value))
                            PrintControl1.SetTableCellText("Table1", Record + 1, CInt(j) - 1, sru)
                            j += 1
                        End If
                    Next

                Next

                ' 印刷を終える
                e.HasMorePages = False

                ' With -1, a later PrintPage event in the same run counts up to 0 rather than 1.
                ' It then skips reloading and renders what PrintControl1 already holds.
                iPageNumber = -1
            End If

            g = e.Graphics

            ' Renders the report onto this page's Graphics; any error is shown in a message box.
            PrintControl1.PrintPage(g)

        Catch ex As Exception

            MessageBox.Show(ex.Message)

        End Try

    End Sub

End Class
