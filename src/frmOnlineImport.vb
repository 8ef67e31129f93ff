''' <summary>
''' オンラインサービスのログイン。入力したメールアドレスとパスワードを My.Settings に保持し、
''' bLogin を立てる。呼び出し側は閉じた後に My.Settings.bLogin を見る。サーバーには問い合わせない。
''' </summary>
Public Class frmOnlineImport

    ''' <summary>
    ''' Only an empty string is rejected, so text of spaces passes; on rejection nothing is written
    ''' and the stored email, password and bLogin stay as they were.
    ''' </summary>
    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        If txtEmail.Text = "" Then
            MessageBox.Show("メールアドレスを入力してください", "ログイン不可")
            Exit Sub
        End If
        If txtPass.Text = "" Then
            MessageBox.Show("パスワードを入力してください", "ログイン不可")
            Exit Sub
        End If
        ' オンラインサービスへ送るときは email が a、pass が b になる。
        My.Settings.email = txtEmail.Text
        My.Settings.pass = txtPass.Text
        My.Settings.bLogin = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel writes nothing, so bLogin keeps whatever value it had before the form opened.
        Me.Close()
    End Sub
End Class
