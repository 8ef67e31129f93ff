''' <summary>
''' Dialog that records a charge amount for one item, whose id is set through SetV before showing.
''' The OK handler checks the amount and makes sure the user is logged in. When the online box is
''' checked, it also sends the amount to the online service through UpdateWebDate. It then inserts a
''' row of id, amount, date and marker through ComDataProc. SetMonth decides which month the date
''' falls in, and the dialog ends with OK only after a successful insert.
''' </summary>
Public Class SubInputCharge

    Dim strId As String
    Dim strMonth As String = ""
    Dim strToday As String = ""
    Dim strUser As String = ""
    Dim strFamilyId As String = ""


    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Public Sub SetV(ByVal pValue As String)
        strId = pValue
    End Sub
    Public Sub SetIDl(ByVal pValue As String)
        strFamilyId = pValue
    End Sub

    Public Sub SetMonth(ByVal pValue As String)
        strMonth = pValue
    End Sub

    Public Sub setUser(ByVal pValue As String)
        strUser = pValue
    End Sub

    Public Function GetV() As String
        Return strId
    End Function

    ''' <summary>
    ''' Posts the stored login and the amount to the configured service. Returns True only when the
    ''' reply bytes exactly equal the success sequence; any other reply, or an exception, shows a
    ''' message and returns False.
    ''' </summary>
    Private Function UpdateWebDate(ByVal subid As Integer, ByVal amount As Integer) As Boolean

        Try
            'オンライン登録に使うサーバ
            Dim url As String

            url = My.Settings.OnlineServiceUrl & "upuseramount.php"
            ' Or adds TLS 1.2 to the process-wide protocol set without removing those already
            ' enabled.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.ServicePointManager.SecurityProtocol Or System.Net.SecurityProtocolType.Tls12
            Dim client As New System.Net.WebClient()
            'WebClientのコレクション
            Dim prms As New System.Collections.Specialized.NameValueCollection()
            ' メール
            prms.Add("a", My.Settings.email)
            ' パスワード
            prms.Add("b", My.Settings.pass)
            ' 金額
            prms.Add("m", amount)
            ' 料目id
            prms.Add("s", subid)
            Dim resData As Byte()
            Try
                ' UploadValues posts the collection as form data, and the Finally disposes the
                ' client even when the post throws.
                resData = client.UploadValues(url, prms)
            Finally
                client.Dispose()
            End Try
            Dim resText As String = System.Text.Encoding.UTF8.GetString(resData)
            Dim success As Byte() = {10, 79, 75}
            Dim fail As Byte() = {10, 83, 65, 77, 69, 73, 68}
            Console.Write(resText)
            ' The comparison is on the whole decoded text, so a reply carrying anything beyond the
            ' expected bytes does not count as success.
            If System.Text.Encoding.UTF8.GetString(resData) = System.Text.Encoding.UTF8.GetString(success) Then
                '正常な時はOK
                Return True
            ElseIf System.Text.Encoding.UTF8.GetString(resData) = System.Text.Encoding.UTF8.GetString(fail) Then
                MessageBox.Show("オンラインチャージに失敗")
                Return False
            Else
                MessageBox.Show("オンラインチャージに失敗")
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show("エラー発生" & ex.ToString)
        End Try

    End Function
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try

            Dim com As New ComDataProc
            Dim arW As New ArrayList()

            Dim strDate As String = ""

            ' Every early exit below leaves the result as None so the form stays open; only a
            ' successful insert sets OK.
            Me.DialogResult = Windows.Forms.DialogResult.None
            If Not IsNumeric(TextBox1.Text) Then
                MessageBox.Show("チャージ金額を必ず入力していください。")
                Exit Sub
            End If
            ' IsNumeric already rejects an empty box, so this check only catches an amount of zero.
            If TextBox1.Text = "" OrElse CInt(TextBox1.Text) = 0 Then
                MessageBox.Show("チャージ金額を必ず入力していください。")
                Exit Sub
            End If

            ' When not logged in, the login dialog is shown modally and the setting is read again
            ' afterwards, so closing that dialog without logging in stops the charge.
            If Not My.Settings.bLogin Then
                Dim fh As New frmOnlineImport()
                fh.ShowDialog()
                fh.Dispose()


            End If
            If Not My.Settings.bLogin Then
                Exit Sub
            End If

            ' オンラインチャージチェック済み
            If chkCharge.Checked = True Then

                ' オンライアカウントに入金チェック

                ' オンラインユーザー チェック
                arW = com.GetOnlineUserMail(strId)

                ' OrElse short-circuits, so indexes 2 and 3 are read only when a list came back;
                ' either entry being empty is treated as no online registration.
                If arW Is Nothing OrElse arW(2) = "" OrElse arW(3) = "" Then

                    MessageBox.Show("オンラインアカウントにチャージするには、先にオンラインユーザー登録してください。")

                    Exit Sub

                End If

                ' オンラインユーザー登録している場合オンライアカウントに入金
                Try
                    ' Both arguments are converted implicitly to Integer here; a value that cannot
                    ' convert throws and is caught below.
                    If Not UpdateWebDate(strId, TextBox1.Text) Then
                        Exit Sub
                    End If

                Catch ex As Exception
                    MessageBox.Show("エラー発生" & ex.ToString, "エラー発生")
                    Exit Sub
                End Try
            End If

            Dim al As New ArrayList()

            ' 月がない場合今日
            If strMonth = "" Then
                ' With a month set, the date uses today's year and day, e.g. month 4 on day 15
                ' gives yyyy/04/15; a day past that month's end becomes the month's last day.
                strToday = Today
            Else
                ' 月ある場合その月の今日の日付
                strToday = Today.Year & "/" & strMonth & "/" & Math.Min(Today.Day, Date.DaysInMonth(Today.Year, CInt(strMonth)))

            End If

            al.Add(strId)
            al.Add(CInt(TextBox1.Text))
            ' The amount is stored as an Integer and the date is normalised to yyyy/MM/dd,
            ' whichever branch built it.
            al.Add(Format(CDate(strToday), "yyyy/MM/dd"))
            If chkCharge.Checked = True Then
                ' The marker column is set only when the online charge was also sent.
                al.Add("○")
            Else
                al.Add("")
            End If

            ' Only a True result from the insert closes the dialog with OK; False leaves it open
            ' with result None.
            If (com.InsertCharge(al)) Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show("エラー発生" & ex.ToString, "エラー発生")
        End Try

    End Sub

    ''' <summary>
    ''' Closes without setting DialogResult.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub TextBox1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Leave

        If Not IsNumeric(TextBox1.Text) Then
            Exit Sub
        End If

        If TextBox1.Text <> "" Then
            ' Reformats the amount as currency in the current culture when focus leaves, for
            ' example 1500 shown with the currency symbol and digit grouping.
            TextBox1.Text = Format(CInt(TextBox1.Text), "c")
        End If
    End Sub

    Private Sub SubInputCharge_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
