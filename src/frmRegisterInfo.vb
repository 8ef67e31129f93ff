' Handles user registration by checking a typed key against an application ID that RegisterClass
' stores encrypted with CommonString.APPREGKEY_des. On load, if a saved registration value
' decrypts to the same first 12 characters as the ID, the form switches to its registered state.
' Otherwise the user can open the registration page with the ID, enter a key, or continue in trial
' mode, which is refused once 30 days have passed since the stored install date. Load sets
' btnAfter's text to "閉じる", which btnAfter_Click checks to close without the trial check.
Imports System
Imports Microsoft.Win32
Public Class frmRegisterInfo

    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

    Const APPURL As String = "http://www.kakeibo-register.example/w/new.html?key=" 'ユーザ登録用URL
    Const APPREGKEY As String = "Software\melnedor\ACCOUNTBOOK_2005"
    'レジストリの登録場所



    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        Dim target As RegisterClass = New RegisterClass()
        Dim ResultValue As String = target.GetRegister("appID")

        ' The ID is stored encrypted, so it is decrypted before its first 13 characters are
        ' appended to the query string; a shorter decrypted value makes Substring throw.
        ResultValue = target.DecryptString(ResultValue, CommonString.APPREGKEY_des)
        ResultValue = ResultValue.Substring(0, 13)

        System.Diagnostics.Process.Start(APPURL & ResultValue)
    End Sub

    Private Sub btnAfter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAfter.Click

        ' Load sets this text only after a matching registration is found, so registered users
        ' skip the trial-period check.
        If btnAfter.Text = "閉じる" Then
            Me.Close()
            Exit Sub
        End If

        Try

            Dim target As RegisterClass = New RegisterClass()
            Dim ResultValue As String = target.GetRegister("InstDate")

            ' For example, with an install date of the 1st, on the 31st the date plus 30 days is
            ' not earlier than today and use continues; on the 32nd it is and the form closes. An
            ' unparsable date raises an exception and is handled by the catch below.
            If CDate(ResultValue).AddDays(30) < Today Then
                MessageBox.Show("利用開始から３０日過ぎていますので、" & vbCrLf & "ユーザー登録しないと利用できません。" & vbCrLf & "※ユーザー登録は無料です。")
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Me.Close()
        End Try


        If Me.Label2.Visible = False Then
            Me.Close()
        Else
            Me.Close()
        End If
    End Sub

    Private Sub btnRegiter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegiter.Click
        'ライセンス登録ボタン

        If TextBox1.Text = "" Then
            MessageBox.Show("登録キーを入力してください")
            Exit Sub
        End If

        Dim target As RegisterClass = New RegisterClass()

        Try
            Dim ResultValue As String = ""
            Dim RegValue As String = ""

            ResultValue = target.GetRegister("appID")
            ResultValue = target.DecryptString(ResultValue, CommonString.APPREGKEY_des)

            RegValue = TextBox1.Text

            ' A valid key looks like "ABCDEFGHIJKLxb": 14 characters, "b" at index 13, and its
            ' first 12 characters equal to the first 12 of the decrypted ID.
            If RegValue.Length <> 14 Then
                MessageBox.Show("登録キーが間違っています。正しいキーを入力してください")
                Exit Sub
            End If

            If RegValue.Substring(13, 1).ToString() <> "b" Then
                MessageBox.Show("登録キーが間違っています。正しいキーを入力してください")
                Exit Sub
            End If


            RegValue = RegValue.Substring(0, 12)

            If RegValue.Substring(0, 12).ToString() = ResultValue.Substring(0, 12) Then
                ' Only the 12-character prefix is encrypted and saved under "appID_Reg", which
                ' frmRegisterInfo_Load reads back and compares.
                RegValue = target.EncryptString(RegValue, CommonString.APPREGKEY_des)
                target.SetRegister("appID_Reg", RegValue)
                MessageBox.Show("正常に登録できました。")
                Me.Close()
            Else
                MessageBox.Show("登録キーが間違っています。正しいキーを入力してください")
                Exit Sub
            End If

            Me.Close()

        Catch ex As Exception
            MessageBox.Show("登録エラー：" & ex.ToString())
            Me.Close()
        End Try

    End Sub

    Private Sub frmRegisterInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try


            Dim target As RegisterClass = New RegisterClass()
            Dim ResultValue As String = ""
            Dim RegValue As String = ""

            ResultValue = target.GetRegister("appID")
            RegValue = target.GetRegister("appID_Reg")

            ' A missing ID or registration value leaves the form in its unregistered state.
            If ResultValue = "" Then
                Exit Sub
            End If

            If RegValue = "" Then
                Exit Sub
            End If

            ResultValue = target.DecryptString(ResultValue, CommonString.APPREGKEY_des)
            RegValue = target.DecryptString(RegValue, CommonString.APPREGKEY_des)

            ' A match disables key entry, masks the text box and sets the "閉じる" text that
            ' btnAfter_Click checks.
            If RegValue.Substring(0, 12) = ResultValue.Substring(0, 12) Then

                Me.Label1.Enabled = False
                Me.LinkLabel1.Visible = False
                Me.TextBox1.Enabled = False
                Me.btnRegiter.Enabled = False
                Me.RegisterMsg.Visible = False
                Me.Label2.Visible = True
                Me.TextBox1.Text = "**********************"
                Me.btnAfter.Text = "閉じる"

            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try

    End Sub

End Class
