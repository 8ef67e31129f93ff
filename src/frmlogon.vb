' Drives the logon window. On load it reads the user ID, the encrypted password and version
' markers through RegisterClass, then puts the form into either first-time registration or normal
' sign-in. The button caption doubles as the mode flag: Load sets it to 登録 when no ID is stored,
' Save sets it back to OK, and Ok_Click branches on it. Both paths end by hiding this form and
' showing MainWindow. Load must place the keys in CommonString before any encryption or decryption
' uses them.
Imports Microsoft.Win32
Imports System.Drawing
Imports System.Deployment.Application
Public Class frmLogon
    ''' <summary>
    ''' Load writes this to the Version value on every start and reads it back for the version
    ''' label, so the label shows this constant rather than what Save wrote.
    ''' </summary>
    Const INSTALL_VER As String = "1.0.0.7"

    Const FILENAME As String = "\Personal.xml"
    Const FIRSTMSG As String = "ユーザIDとパスワードを登録してください"

    Dim StrVER As String = "Version:1.1"
    Dim StrLGTM As String = "最後にログインした時間："
    Private strUserID As String
    Private strPassword As String

#Region "ボタン処理 close"
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        ' Ends the whole application, not just this form.
        Application.Exit()
    End Sub
#End Region


    ''' <summary>
    ''' Acts only on NT-family systems with major version 5. Minor 0 is logged and goes on to the
    ''' MDAC check, minor 1 is logged and returns, and any other minor also reaches the check. Every
    ''' other major version returns at once.
    ''' </summary>
    Private Sub SetupComponent()
        Dim objLog As ClassLog
        objLog = New ClassLog()
        Dim strComKey As String
        'OSのバージョン情報を取得する
        Dim os As System.OperatingSystem = System.Environment.OSVersion

        If (os.Platform = PlatformID.Win32NT) Then  'Windows2000 NT、XP、Vistaの時
            Select Case os.Version.Major
                Case 5
                    If os.Version.Minor = 0 Then  'Win 2000
                        Console.WriteLine("")
                        objLog.OutLog("OS:Windows 2000" & Now.ToString, False)
                    ElseIf os.Version.Minor = 1 Then  'Win XP
                        My.Application.Log.WriteEntry("OS:Windows XP" & Now.ToString)
                        Return
                    End If
                    'MDAC Version Check
                    strComKey = "SOFTWARE\Microsoft\DataAccess"
                    Dim rkey As RegistryKey
                    '既存キー
                    rkey = Registry.LocalMachine.OpenSubKey(strComKey, False)


                    Dim mdac_version As String

                    ' A missing DataAccess key skips the check entirely.
                    If rkey IsNot Nothing Then
                        mdac_version = CType(rkey.GetValue("FullInstallVer"), String)
                        objLog.OutLog("MDAC" & mdac_version, False)
                        ' The bundled installer runs when FullInstallVer sorts below "2.8" in a
                        ' text comparison, and the method blocks until that process exits before
                        ' logging the end.
                        If mdac_version < "2.8" Then
                            ' MDACの更新にはシステムの再起動が必要です。
                            Dim appPath As String = System.Windows.Forms.Application.StartupPath
                            Dim mdac_Path As String
                            mdac_Path = appPath & "\DATA\MDAC_TYP.EXE"
                            objLog.OutLog("MDAC" & mdac_Path, False)
                            Dim process As System.Diagnostics.Process = _
                                System.Diagnostics.Process.Start(mdac_Path)
                            Dim pID As Integer = process.Id
                            process.WaitForExit()
                            ''終了した場合
                            Dim exidCode As Integer = -1
                            If process.HasExited Then
                                exidCode = process.ExitCode
                            End If
                            objLog.OutLog("MDAC End", False)
                            process.Dispose()
                        End If
                    End If
                Case Else
                    Return
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Ignores its argument and returns a fixed string. Load stores it as
    ''' CommonString.APPENCRPTKEY, the key used for the password value.
    ''' </summary>
    Private Function SystemProtectStringEn(ByVal Str As String) As String
        Dim EncryptString As String

        EncryptString = "<ENCRYPT_KEY>"
        Return EncryptString

    End Function

    ''' <summary>
    ''' Ignores its argument and returns a fixed string. Load stores it as
    ''' CommonString.APPREGKEY_des, the key Save uses to encrypt the appID value.
    ''' </summary>
    Private Function SystemProtectStringDe(ByVal Str As String) As String
        Dim DecryptString As String

        DecryptString = "<REGISTRY_KEY>"
        Return DecryptString

    End Function

    Private Sub frmLogon_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objLog As ClassLog


        objLog = New ClassLog()
        objLog.OutLog("start", True)

        ' These keys must be set before the password is decrypted below and before Save encrypts
        ' anything.
        CommonString.APPENCRPTKEY = SystemProtectStringEn("APPENCRPTKEY")
        CommonString.APPREGKEY_des = SystemProtectStringDe("APPREGKEY_des")

        Dim objRegSvc As RegisterClass
        Dim UserId As String
        Dim strUserInstVer As String

        objRegSvc = New RegisterClass()
        UserId = objRegSvc.GetRegister("UserId")
        strUserInstVer = objRegSvc.GetRegister("UserInstVer")
        ' No stored ID means first run. The confirmation field is shown and the button is
        ' captioned 登録, which Ok_Click reads as the registration branch.
        If UserId Is Nothing Or UserId = "" Then
            '初めての方はログインIDとパスワードを設定してください
            lblcheckPass.Visible = True
            txtcheckPass.Visible = True
            lblFirst.Visible = True
            Ok.Text = "登録"
        Else
            Me.UserId.Text = UserId
            strUserID = UserId
            ' The decrypted password is kept in a field so Ok_Click can compare the typed text
            ' against it.
            strPassword = objRegSvc.DecryptString(objRegSvc.GetRegister("password"), CommonString.APPENCRPTKEY)
            Me.LastLoginTime.Text = "前回のログイン時間：" & objRegSvc.GetRegister("LastUpdate")
        End If

        objRegSvc.SetRegister("Version", INSTALL_VER)
        Me.Version.Text = "Version:" & objRegSvc.GetRegister("Version")
        '2回目以降End

        'Install
        Dim strInstVer As String = ""
        strInstVer = objRegSvc.GetRegister("UserInstVer")
        objLog.OutLog(Me.Version.Text, False)
        ' UserInstVer is set to the INSTALL marker first, so later launches skip this block once
        ' it has been written.
        If strInstVer <> INSTALL Then
            Try
                objRegSvc.SetRegister("UserInstVer", INSTALL)
                objRegSvc.SetRegister("InstDate", Today.ToString)
                Dim cd As ApplicationDeployment = ApplicationDeployment.CurrentDeployment
                Dim AppMainPath As String = Application.StartupPath & "\DATA"
                Dim pathSource As String = System.IO.Path.Combine(AppMainPath, "mds.mdb")
                Dim pathSource3 As String = System.IO.Path.Combine(AppMainPath, "m.mdb")
                Dim pathSource4 As String = System.IO.Path.Combine(AppMainPath, "Scheduler.mdb")
                Dim strSubPath As String
                Dim intSlash As Integer
                ' Drops the last two path segments of the deployment data directory; for example,
                ' C:\x\y\z becomes C:\x, where the databases are placed.
                strSubPath = cd.DataDirectory
                intSlash = strSubPath.LastIndexOf("\")
                strSubPath = strSubPath.Substring(0, intSlash)
                intSlash = strSubPath.LastIndexOf("\")
                strSubPath = strSubPath.Substring(0, intSlash)
                Dim pathTarget As String = System.IO.Path.Combine(strSubPath, "mds.mdb")
                Dim pathTarget3 As String = System.IO.Path.Combine(strSubPath, "m.mdb")
                Dim pathTarget4 As String = System.IO.Path.Combine(strSubPath, "Scheduler.mdb")
                ' Each database is copied only when absent, so an existing file there is not
                ' replaced.
                If Not System.IO.File.Exists(pathTarget3) Then
                    System.IO.File.Copy(pathSource3, pathTarget3)
                End If

                If Not System.IO.File.Exists(pathTarget) Then
                    System.IO.File.Copy(pathSource, pathTarget)
                End If
                If Not System.IO.File.Exists(pathTarget4) Then
                    System.IO.File.Copy(pathSource4, pathTarget4)
                End If

            Catch ex As Exception
                ' Any failure lands in this message box and skips the remaining copies, including
                ' CurrentDeployment throwing when the app was not deployed through ClickOnce.
                MessageBox.Show(ex.Message)

            End Try
            objLog.OutLog(Me.Version.Text, False)
        End If
    End Sub

    ''' <summary>
    ''' ライセンス情報を登録する
    ''' </summary>
    Public Function Save() As Boolean
        Dim objRegist As RegisterClass
        objRegist = New RegisterClass()

        ' Each validation failure shows a message and returns False, which leaves the form in
        ' registration mode.
        If Me.UserId.Text = "" Then
            MessageBox.Show("ユーザIDを入力してください")
            Return False
        End If
        If Me.Password.Text = "" Then
            MessageBox.Show("パスワードを入力してください")
            Return False
        End If
        If Me.txtcheckPass.Text <> Me.Password.Text Then
            MessageBox.Show("入力したパスワードが一致しません。再入力してください")
            Return False
        End If

        Try

            objRegist.SetRegister("Version", "1.1.1")
            objRegist.SetRegister("UserID", Me.UserId.Text)
            ' The password is stored encrypted with the key Load placed in CommonString, and Load
            ' decrypts it with the same key.
            objRegist.SetRegister("Password", objRegist.EncryptString(Me.Password.Text, CommonString.APPENCRPTKEY))
            objRegist.SetRegister("LastUpdate", Date.Today & System.DateTime.Now.ToShortTimeString)
            objRegist.SetRegister("SNS", SNSURL)
            ' A new identifier is generated on every successful registration and encrypted with
            ' the second key.
            Dim id As Guid = Guid.NewGuid()
            objRegist.SetRegister("appID", objRegist.EncryptString(id.ToString, CommonString.APPREGKEY_des))
            ' Changing the caption sends later clicks to the sign-in branch of Ok_Click.
            Ok.Text = "OK"
        Catch ex As Exception
            ' Registry errors are swallowed. The caller sees only False and stays on this form.
            Return False
        End Try
        Return True

    End Function
    Const SNSURL As String = "https://kakeibo.so-netsns.jp/?m=pc&a=page_o_login"
    Const INSTALL As String = "Install"
    Private Sub Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ok.Click
        Dim objRegSvc As RegisterClass
        objRegSvc = New RegisterClass()

        ' The caption set by Load or Save selects registration or sign-in.
        If Ok.Text = "登録" Then
            If Save() Then
                Dim objMain As MainWindow
                objMain = New MainWindow()
                ' The logon form is hidden, not closed, so it stays alive while MainWindow runs.
                Me.Hide()
                objMain.Show()
            End If

        Else
            If Me.UserId.Text = "" Then
                MessageBox.Show("ユーザIDを入力してください")
                Exit Sub
            End If
            If Me.Password.Text = "" Then
                MessageBox.Show("パスワードを入力してください")
                Exit Sub
            End If
            Dim objMain As MainWindow
            objMain = New MainWindow()
            ' The typed password is compared with the value decrypted at startup. On success the
            ' last-login time is stored as the date followed directly by the short time.
            If Me.Password.Text = strPassword Then
                objRegSvc.SetRegister("LastUpdate", Date.Today & System.DateTime.Now.ToShortTimeString)
                Me.Hide()
                objMain.Show()
            Else
                MessageBox.Show("ログインに失敗しました、IDとパスワードを確認してください")
                Exit Sub
            End If
        End If

    End Sub
End Class
