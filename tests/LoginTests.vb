Imports System.IO
Imports HouseKeepAccountBook2008

Public Class LoginTests
    <Fact>
    Public Sub FirstStartCopiesTheDatabasesIntoTheDataFolder()
        ' A new GUID folder per run keeps earlier runs' files from satisfying the checks.
        Dim root As String = Path.Combine(Path.GetTempPath(), "hkab-tests", Guid.NewGuid.ToString("N"))
        ' UseShellExecute must be false for the environment variables set next to reach the child
        ' process; the path is quoted so spaces in it survive.
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "HouseKeepAccountBook2008.exe") & """") With {.UseShellExecute = False}
        ' The databases are expected in root itself, two levels above this directory.
        info.EnvironmentVariables("HKAB_DATADIR") = Path.Combine(root, "Data", "Data")
        ' Its own home: a registry of its own, so that this start is a first start.
        info.EnvironmentVariables("HOME") = root
        Using program As Process = Process.Start(info)
            ' After sixty seconds the loop gives up, and the assertions below report whatever is
            ' missing.
            Dim until As Date = Now.AddSeconds(60)
            Do Until File.Exists(Path.Combine(root, "Scheduler.mdb")) OrElse Now > until
                Threading.Thread.Sleep(200)
            Loop
            ' WaitForExit blocks until the killed process has gone, before any file is checked.
            program.Kill()
            program.WaitForExit()
        End Using
        For Each db As String In {"m.mdb", "mds.mdb", "Scheduler.mdb"}
            ' The file name is the failure message, so a failure names the missing database.
            Assert.True(File.Exists(Path.Combine(root, db)), db)
        Next
    End Sub

    <Fact>
    Public Sub RegistrationRefusesMissingOrMismatchedEntries()
        Run(Sub()
                Fresh.Start()
                Dim logon As New frmLogon
                logon.Show()
                ' A register caption on Ok and a visible confirmation box mark a first start.
                Assert.Equal("登録", logon.Ok.Text)
                Assert.True(logon.txtcheckPass.Visible)
                ' Three clicks, each with one more entry filled, must give three refusals in
                ' order: user ID, password, then mismatched confirmation.
                logon.Ok.PerformClick()
                logon.UserId.Text = "taro"
                logon.Ok.PerformClick()
                logon.Password.Text = "pw"
                logon.txtcheckPass.Text = "px"
                logon.Ok.PerformClick()
                Pump()
                Assert.Equal({"|ユーザIDを入力してください", "|パスワードを入力してください", "|入力したパスワードが一致しません。再入力してください"}, Seen)
                Assert.Empty(Application.OpenForms.OfType(Of MainWindow))
            End Sub)
    End Sub

    <Fact>
    Public Sub RegistrationStoresTheUserAndOpensMainWindowBehindTheLicenceDialog()
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                Dim reg As New RegisterClass
                Assert.Equal("taro", reg.GetRegister("UserId"))
                ' The stored password decrypts with APPENCRPTKEY to the typed one, yet the raw
                ' stored value differs from it.
                Assert.Equal("pw", reg.DecryptString(reg.GetRegister("password"), CommonString.APPENCRPTKEY))
                Assert.NotEqual("pw", reg.GetRegister("password"))
                Assert.NotNull(reg.GetRegister("LastUpdate"))
                Assert.NotNull(reg.GetRegister("SNS"))
                ' appID decrypts with APPREGKEY_des to 36 characters, while appID_Reg stays unset.
                Assert.Equal(36, reg.DecryptString(reg.GetRegister("appID"), CommonString.APPREGKEY_des).Length)
                Assert.Null(reg.GetRegister("appID_Reg"))
                Assert.True(main.Visible)
                Assert.Equal({"製品登録"}, Seen)
                Assert.Contains("m.mdb", CommonString.strCon)
                Assert.Contains("mds.mdb", CommonString.strConMds)
                Assert.Contains("Scheduler.mdb", CommonString.strConMdsB)
            End Sub)
    End Sub

    <Fact>
    Public Sub SecondStartLogsInWithTheStoredPasswordOnly()
        Run(Sub()
                Fresh.Login().Close()
                DrainQuit()
                Dim logon As New frmLogon
                logon.Show()
                Assert.Equal("taro", logon.UserId.Text)
                ' A second start pre-fills the stored user ID, shows today as the last login and
                ' hides the confirmation box.
                Assert.StartsWith("前回のログイン時間：" & Today.ToString("yyyy/MM/dd"), logon.LastLoginTime.Text)
                Assert.False(logon.txtcheckPass.Visible)
                logon.Password.Text = "wrong"
                logon.Ok.PerformClick()
                Assert.Empty(Application.OpenForms.OfType(Of MainWindow))
                logon.Password.Text = "pw"
                ' This handler clicks btnAfter on frmRegisterInfo, so the login with the correct
                ' password proceeds past that dialog.
                Answer(Sub(f) CType(f, frmRegisterInfo).btnAfter.PerformClick())
                logon.Ok.PerformClick()
                Pump()
                ' Seen(1) must be the refusal of the wrong password.
                Assert.Equal("|ログインに失敗しました、IDとパスワードを確認してください", Seen(1))
                Assert.Single(Application.OpenForms.OfType(Of MainWindow))
            End Sub)
    End Sub

    <Fact>
    Public Sub LicenceDialogRejectsAWrongKey()
        Run(Sub()
                Fresh.Login()
                Dim reg As New RegisterClass
                ' The first 12 characters of the decrypted appID prefix two of the wrong keys; the
                ' third key uses twelve zeros instead.
                Dim prefix As String = reg.DecryptString(reg.GetRegister("appID"), CommonString.APPREGKEY_des).Substring(0, 12)
                Dim dialog As New frmRegisterInfo
                dialog.Show()
                For Each wrongKey As String In {prefix & "1b2", prefix & "1a", "000000000000" & "1b"}
                    dialog.TextBox1.Text = wrongKey
                    dialog.btnRegiter.PerformClick()
                    Pump()
                Next
                ' The registration test shows the login leaves one message, so four means each of
                ' the three keys added one refusal.
                Assert.Equal(4, Seen.Count)
                Assert.Null(reg.GetRegister("appID_Reg"))
            End Sub)
    End Sub

    <Fact>
    Public Sub SideMenuCollapsesAndExpandsAndExitCloses()
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                Dim x As Integer = main.Panel1.Left
                ' Button1 moves Panel1 75 pixels left and hides ToolStrip2; Button2 undoes both.
                main.Button1.PerformClick()
                Assert.Equal(x - 75, main.Panel1.Left)
                Assert.False(main.ToolStrip2.Visible)
                main.Button2.PerformClick()
                Assert.Equal(x, main.Panel1.Left)
                Assert.True(main.ToolStrip2.Visible)
                ' The exit menu item must dispose the main window.
                main.終了xToolStripMenuItem.PerformClick()
                Assert.True(main.IsDisposed)
            End Sub)
    End Sub
End Class
