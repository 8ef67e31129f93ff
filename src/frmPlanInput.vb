' A dialog for entering or editing one month's plan of income and expense amounts, with their
' difference computed when either amount field is left and all three shown in currency format.
' Callers must call SetMode and SetParm before showing it, because the Load handler reads both. In
' "Add" mode the year and month combos are prefilled and btnInput inserts through
' ComDataProc.PlanInsert. In "Edit" mode QueryMainDtl loads stored values through GetPlanList, and
' btnCommit sends them to PlanUpdate, or to PlanInsert when no record was found. A successful save
' closes the form with DialogResult.OK.
Partial Public Class frmPlanInput

    Dim cn As System.Data.OleDb.OleDbConnection
    Dim da As System.Data.OleDb.OleDbDataAdapter

    Private Const CONNSTRING As String = "Provider =Microsoft.Jet.OLEDB.4.0; Data Source =D:\HS\data\ACCOUNT BOOK\DATA\M.MDB;Persist Security Info= False"
    Public Sub New()
        MyBase.New()
        '
        ' Windows フォーム デザイナに必要です。
        ' InitializeComponent() 呼び出しの前に初期化処理を追加します。
        '
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Starts as "Add", so a form shown without SetMode behaves as an insert; QueryMainDtl can also
    ''' switch it back to "Add".
    ''' </summary>
    Dim strMode As String = "Add"
    Dim iItemNo As String
    Dim strName As String
    Dim strToday As String
    Dim strPlanYear As String
    Dim strPlanMonth As String
    Dim bLoad As Boolean
    Public Sub SetMode(ByVal pMode As String)
        strMode = pMode
    End Sub
    Public Sub SetParm(ByVal pYear As String, ByVal pMonth As String)
        strPlanYear = pYear
        strPlanMonth = pMonth
    End Sub
    ''' <summary>
    ''' Opens frmMasterCatg modally in "Select" mode and copies its prmItemNo into txtC2 after the
    ''' dialog closes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmCtg As frmMasterCatg
        frmCtg = New frmMasterCatg
        frmCtg.SetMode("Select")
        frmCtg.ShowDialog()
        txtC2.Text = frmCtg.prmItemNo
    End Sub
    Private Sub btnInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInput.Click
        Dim cData As ComDataProc
        Dim aryData As ArrayList

        cData = New ComDataProc()
        aryData = New ArrayList()
        If InputCheck() = False Then Return
        ' Trim strips the suffix character, so "4月" gives "4". The array holds the month as an
        ' Integer, then the year and month text, then income, expense and difference, each amount
        ' followed by a 0.
        aryData.Add(CInt(cmbC4.Text.Trim("月"c)))
        aryData.Add(cmbC3.Text.Trim("年"c))
        aryData.Add(cmbC4.Text.Trim("月"c))
        aryData.Add(CInt(txtC5.Text))
        aryData.Add(0)
        aryData.Add(CInt(txtC7.Text))
        aryData.Add(0)
        aryData.Add(CInt(txtC9.Text))
        aryData.Add(0)
        If cData.PlanInsert(aryData) = True Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Checks year, month, income and expense in that order. The first failure shows its message
    ''' and returns False, so only one problem is reported per click.
    ''' </summary>
    Public Function InputCheck() As Boolean
        If cmbC3.Text = "" Then
            MessageBox.Show("年を入力してください", "入力不足")
            Return False
        End If
        If cmbC4.Text = "" Then
            MessageBox.Show("月を入力してください", "入力不足")
            Return False
        End If
        If Not IsNumeric(txtC5.Text) Then
            MessageBox.Show("収入予算を入力してください", "入力不足")
            Return False
        End If
        If Not IsNumeric(txtC7.Text) Then
            MessageBox.Show("支出予算を入力してください", "入力不足")
            Return False
        End If
        Return True
    End Function
    Private Sub frmMainInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitLoad()
        ' Only "Add" and "Edit" are handled. Any other mode leaves both buttons as the designer
        ' set them.
        If strMode = "Add" Then
            btnCommit.Visible = False
            btnInput.Visible = True
            cmbC3.Text = strPlanYear & "年"
            cmbC4.Text = strPlanMonth & "月"
        ElseIf strMode = "Edit" Then
            btnCommit.Visible = True
            btnInput.Visible = False
            If Not bLoad Then
                QueryMainDtl()
            End If
        End If
    End Sub
    Private Sub InitLoad()
        Dim strLoad As String
        strLoad = Today.Month
        ' Pads only the month, so month 3 becomes "03" while day 5 stays "5".
        strLoad = IIf(Len(strLoad) < 2, "0" & strLoad, strLoad)
        strToday = Today.Year & "/" & strLoad & "/" & Today.Day
    End Sub
    Private Sub txtC4_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtC7.KeyPress
        ' Marks every key other than a digit or backspace as handled, which drops it before it
        ' reaches txtC7.
        If ((e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> vbBack) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtC4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtC7.Leave, txtC5.Leave
        If IsNumeric(txtC5.Text) And IsNumeric(txtC7.Text) Then
            ' Typing 300000 and 120000 puts 180000 in txtC9, and then all three values are
            ' reformatted as currency. The difference is recalculated only when both fields are
            ' numeric.
            txtC9.Text = CLng(txtC5.Text) - CLng(txtC7.Text)
        End If
        If IsNumeric(txtC5.Text) Then
            txtC5.Text = Format(CLng(txtC5.Text), "c")
        End If
        If IsNumeric(txtC7.Text) Then
            txtC7.Text = Format(CLng(txtC7.Text), "c")
        End If
        If txtC9.Text <> "" Then
            txtC9.Text = Format(CLng(txtC9.Text), "c")
        End If
    End Sub
    Private Sub ClearTextBox()
        txtC5.Text = ""
        txtC7.Text = ""
        txtC9.Text = ""
    End Sub


    Private Sub btnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommit.Click
        Dim cData As ComDataProc
        Dim aryRet As ArrayList

        cData = New ComDataProc()
        aryRet = New ArrayList()

        If InputCheck() = False Then Return
        ' In Visual Basic a Nothing string compares equal to "", so the = "" tests already catch a
        ' missing SetParm call; the method then returns without any message.
        If strPlanYear = "" Or strPlanYear Is Nothing Or strPlanMonth = "" Or strPlanMonth Is Nothing Then Return

        aryRet.Add(CInt(cmbC4.Text.Trim("月"c)))
        aryRet.Add(cmbC3.Text.Trim("年"c))
        aryRet.Add(cmbC4.Text.Trim("月"c))
        aryRet.Add(CLng(txtC5.Text))
        aryRet.Add(0)
        aryRet.Add(CLng(txtC7.Text))
        aryRet.Add(0)
        aryRet.Add(CLng(txtC9.Text))
        aryRet.Add(0)

        ' The year and month given to SetParm follow the nine values, so PlanUpdate receives them
        ' after the edited fields.
        aryRet.Add(strPlanYear)
        aryRet.Add(strPlanMonth)

        ' A form opened in "Edit" mode reaches this branch when QueryMainDtl found no record and
        ' switched the mode.
        If strMode = "Add" Then
            If cData.PlanInsert(aryRet) = True Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        Else
            If cData.PlanUpdate(aryRet) = True Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        End If

    End Sub
    Private Function QueryMainDtl() As Boolean
        Dim cData As ComDataProc
        Dim aryData As New ArrayList

        Try
            cData = New ComDataProc()

            aryData = cData.GetPlanList(Me.strPlanYear, Me.strPlanMonth)
            ' Takes the first six elements as item number, year, month, income, expense and
            ' difference, in that order.
            If Not aryData Is Nothing AndAlso aryData.Count > 0 Then
                Me.txtC2.Text = aryData(0)
                Me.cmbC3.Text = CStr(aryData(1))
                Me.cmbC4.Text = CStr(aryData(2))

                Me.txtC5.Text = Format(aryData(3), "c")
                Me.txtC7.Text = Format(aryData(4), "c")
                Me.txtC9.Text = Format(aryData(5), "c")

            Else
                ' With no stored data, the fields show the requested month with zero amounts, and
                ' the mode changes so that saving inserts a new record.
                Me.cmbC3.Text = Me.strPlanYear & "年"
                Me.cmbC4.Text = Me.strPlanMonth & "月"
                Me.txtC5.Text = Format(0, "c")
                Me.txtC7.Text = Format(0, "c")
                Me.txtC9.Text = Format(0, "c")
                Me.strMode = "Add"
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー通知：")
            Return False
        End Try
    End Function

    Private Sub txtC7_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Lets digits, backspace and "/" through, which are the characters a YYYY/MM/DD date
        ' needs.
        If ((e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> vbBack And e.KeyChar <> "/") Then
            e.Handled = True
        End If
    End Sub

    Function conDate(ByVal prmDay As String) As String

        Dim strMonth As String
        Dim strDay As String
        Dim strYear As String
        Dim strRet As String
        Try
            strYear = CDate(prmDay).Year
            strMonth = CDate(prmDay).Month
            strDay = CDate(prmDay).Day
            ' Pads month and day to two digits, so month 3 and day 9 become "03" and "09".
            strMonth = IIf(Len(strMonth) < 2, "0" & strMonth, strMonth)
            strDay = IIf(Len(strDay) < 2, "0" & strDay, strDay)
            strRet = strYear & "/" & strMonth & "/" & strDay
            Return strRet
        Catch ex As Exception
            ' On a parse failure the message shows the first day of the current month in the
            ' expected format as an example, and the function returns "".
            strMonth = Today.Month
            strMonth = IIf(Len(strMonth) < 2, "0" & strMonth, strMonth)
            strRet = Today.Year & "/" & strMonth & "/01"
            MessageBox.Show("日付の入力は必ず(YYYY/MM/DD)形式で入力してください。例：" & strRet, "入力エラー")
            Return ""
        End Try

    End Function


    Private Sub txtC7_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        If txtC7.Text <> "" Then
            ' conDate returns "" for text it cannot parse, so the box is cleared after its error
            ' message.
            txtC7.Text = conDate(txtC7.Text)
        End If
    End Sub

    Private Sub txtC4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtC7.TextChanged

    End Sub
End Class
