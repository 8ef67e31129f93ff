' Hosts one child form at a time over the Panel1 area and routes menu commands to it. Each toolbar
' handler closes the form held in frm, assigns a new one, makes it an owned, non-top-level child
' of this window, sizes it to Panel1 and records its Name in strActiveControlName. The print and
' CSV menu handlers compare that name to choose which form's button handler to call. On load, the
' browser form is hosted first, then the registry registration value is checked, then the three
' database connection strings are built into CommonString, then the OS version decides whether the
' voice checkbox appears.
Imports Microsoft.Win32

Partial Public Class MainWindow
    ''' <summary>
    ''' Holds the Name of the currently hosted form; every switch handler sets it right after
    ''' assigning frm, and the print and CSV handlers match it against fixed form names, so an
    ''' unmatched name makes those menus do nothing.
    ''' </summary>
    Private strActiveControlName As String

    ''' <summary>
    ''' Pixel shift applied by the collapse (Button1) and expand (Button2) handlers; both use the
    ''' same value, so one collapse followed by one expand returns Panel1 to its starting position
    ''' and width.
    ''' </summary>
    Const iLocation As Integer = 75

    '起動・終了時のレジストリのキー値
    Const APPREGKEY As String = "Software\melnedor\ACCOUNTBOOK_2005"
    ''' <summary>
    ''' Base address for the update check; the handler appends "?Ver=" and the registry "Version"
    ''' value to it.
    ''' </summary>
    Const UPDURL As String = "http://www.selvitix.example/Update.html"

    Const debug As Boolean = False
    ''' <summary>
    ''' Current hosted form; it starts as an empty Form so the first switch handler's Close call and
    ''' the Resize handler always have an object to work on.
    ''' </summary>
    Private frm As New Form

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Has no Handles clause; it adds a new frmFramPay without closing or replacing frm, so the
    ''' earlier hosted form stays open underneath it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm As New frmFramPay
        Me.Controls.Add(frm)
        frm.Location = New Point(Panel1.Location.X + 1, Panel1.Location.Y + 1)
        frm.Show()
        strActiveControlName = frm.Name
        frm.BringToFront()

    End Sub
    ''' <summary>
    ''' The progress bar moves 0, 1, 11, 21 through the fixed steps, and the loop at the end then
    ''' steps it up one at a time to 60.
    ''' </summary>
    Private Sub tsbVisualBasic_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbIncome.Click
        SetPrint(True)
        ProgressBar1.Value = 0
        ProgressBar1.Value += 1
        ' Closing the previous form before reassigning frm leaves only one hosted form active at a
        ' time.
        frm.Close()
        frm = frmMainIncome
        ' Lets pending window messages run, such as the progress bar repaint, before the swap
        ' continues.
        Application.DoEvents()
        strActiveControlName = frm.Name
        frm.ControlBox = False
        ' Registering the form as owned puts it in OwnedForms, which the collapse and expand
        ' handlers walk to shift every hosted form along with Panel1.
        MyBase.AddOwnedForm(frm)
        ' Must be set before Controls.Add, because WinForms refuses to add a top-level form as a
        ' child control.
        frm.TopLevel = False
        ProgressBar1.Value += 10
        Me.Controls.Add(frm)
        ' The form is added to this window's Controls rather than to Panel1, so Panel1's own
        ' coordinates plus one pixel place it just inside Panel1's border, and BringToFront keeps
        ' it above the panel.
        frm.Location = New Point(Panel1.Location.X + 1, Panel1.Location.Y + 1)
        frm.Width = Panel1.Width
        frm.Height = Panel1.Height
        ProgressBar1.Value += 10
        frm.Show()
        frm.BringToFront()
        Me.Text = "MainWindow - " + tsbIncome.Text
        While ProgressBar1.Value < 60
            ProgressBar1.Value += 1
        End While
    End Sub

    ''' <summary>
    ''' Same hosting sequence as the income handler, with DoEvents before the close and again before
    ''' Show instead of progress bar updates.
    ''' </summary>
    Private Sub tsbVisualStudio_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPayment.Click
        SetPrint(True)
        Application.DoEvents()
        frm.Close()
        frm = frmFramPay
        strActiveControlName = frm.Name
        frm.ControlBox = False
        MyBase.AddOwnedForm(frm)
        frm.TopLevel = False
        Me.Controls.Add(frm)

        frm.Location = New Point(Panel1.Location.X + 1, Panel1.Location.Y + 1)
        frm.Width = Panel1.Width
        frm.Height = Panel1.Height
        Application.DoEvents()
        frm.Show()
        frm.BringToFront()

        Me.Text = "MainWindow - " + tsbPayment.Text

    End Sub

    ''' <summary>
    ''' Print menus are disabled while this form is hosted.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCharge.Click
        SetPrint(False)
        frm.Close()
        frm = frmManage
        strActiveControlName = frm.Name
        frm.ControlBox = False
        MyBase.AddOwnedForm(frm)
        frm.TopLevel = False
        Me.Controls.Add(frm)
        frm.Location = New Point(Panel1.Location.X + 1, Panel1.Location.Y + 1)
        frm.Width = Panel1.Width
        frm.Height = Panel1.Height
        frm.Show()
        frm.BringToFront()
        Me.Text = "MainWindow - " + tsbCharge.Text
    End Sub

    ''' <summary>
    ''' Also called first from the Load handler, so this browser form is the one shown at startup;
    ''' SetPrint runs last here, after the form is shown.
    ''' </summary>
    Private Sub tsbManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbManage.Click
        Application.DoEvents()
        frm.Close()
        frm = frmBrowser
        strActiveControlName = frm.Name
        frm.ControlBox = False
        MyBase.AddOwnedForm(frm)
        frm.TopLevel = False
        Me.Controls.Add(frm)

        frm.Location = New Point(Panel1.Location.X + 1, Panel1.Location.Y + 1)
        frm.Width = Panel1.Width
        frm.Height = Panel1.Height

        frm.Show()
        frm.BringToFront()
        Me.Text = "MainWindow - " + tsbManage.Text
        SetPrint(False)

    End Sub


    ''' <summary>
    ''' Enables or disables both print menu items together; the handlers that host a form with a
    ''' matching branch in the print handlers pass True.
    ''' </summary>
    Private Sub SetPrint(ByVal parm As Boolean)
        PToolStripMenuItem.Enabled = parm
        ToolStripMenuItem.Enabled = parm
    End Sub

    ''' <summary>
    ''' The scheduler form is created fresh on each click and given CommonString.strConMdsB, which
    ''' is only filled by SetConnString during Load.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        SetPrint(False)
        frm.Close()
        Dim sch As New Scheduler.frmFormSchedulerMainXX
        sch.SetCon(CommonString.strConMdsB)
        frm = sch
        strActiveControlName = frm.Name
        frm.ControlBox = False
        MyBase.AddOwnedForm(frm)
        frm.TopLevel = False
        Me.Controls.Add(frm)
        frm.Location = New Point(Panel1.Location.X + 1, Panel1.Location.Y + 1)
        frm.Width = Panel1.Width
        frm.Height = Panel1.Height
        frm.Show()
        frm.BringToFront()
        Me.Text = "MainWindow - " + ToolStripButton2.Text
    End Sub

    ''' <summary>
    ''' Same hosting sequence, written through Me.frm; it refers to the same field as frm.
    ''' </summary>
    Private Sub tsbMSDN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbMSDN.Click
        SetPrint(False)
        Me.frm.Close()
        Me.frm = frmDairy
        strActiveControlName = frm.Name
        frm.ControlBox = False
        MyBase.AddOwnedForm(frm)
        frm.TopLevel = False

        Me.Controls.Add(frm)
        frm.Location = New Point(Panel1.Location.X + 1, Panel1.Location.Y + 1)
        frm.Width = Panel1.Width
        frm.Height = Panel1.Height

        frm.Show()
        frm.BringToFront()
        Me.Text = "MainWindow - " + tsbMSDN.Text
    End Sub

    ''' <summary>
    ''' Hosts frmIncomeAndPay with printing enabled.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbIncomePayment.Click
        SetPrint(True)
        frm.Close()
        frm = frmIncomeAndPay
        strActiveControlName = frm.Name
        frm.ControlBox = False
        MyBase.AddOwnedForm(frm)
        frm.TopLevel = False
        Me.Controls.Add(frm)
        frm.Location = New Point(Panel1.Location.X + 1, Panel1.Location.Y + 1)
        frm.Width = Panel1.Width
        frm.Height = Panel1.Height
        frm.Show()
        frm.BringToFront()
        Me.Text = "MainWindow - " + tsbIncomePayment.Text
    End Sub

    ''' <summary>
    ''' Ending the message loop when the main window is disposed also closes modeless windows opened
    ''' from here, such as the backup form.
    ''' </summary>
    Private Sub MainWindow_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        Application.Exit()
    End Sub

    Private Sub MainWindow_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
    End Sub

    ''' <summary>
    ''' Order matters: a form is hosted before any registration dialog appears, and connection
    ''' strings and the OS check run only after the registration check. Any Exit Sub inside the
    ''' check therefore also skips SetConnString and checkOS.
    ''' </summary>
    Private Sub frmFrame_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tsbManage_Click(sender, e)
        Dim rg As RegisterClass
        Dim keya As RegistryKey

        Dim intCnt As Integer
        Dim sRandom As String

        Dim appId As Guid

        Dim strRegKey As String

        ' Opened read-only; it returns Nothing when the key is absent, which selects the branch
        ' that creates and stores a new encrypted id.
        keya = Registry.CurrentUser.OpenSubKey(APPREGKEY, False)

        rg = New RegisterClass

        If keya Is Nothing Then


            'GUID生成
            appId = System.Guid.NewGuid
            ' Each of the 16 GUID bytes is turned into decimal text, which Chr converts back to a
            ' number and then to a character; for example, byte 65 gives "65" and then "A".
            sRandom = ""

            ' The GUID's string form is encrypted with CommonString.APPENCRPTKEY and written as
            ' "appID_Reg"; the If that tests SetRegister's result has an empty body, so a failed
            ' write is ignored.
            For intCnt = 0 To 15
                sRandom += Chr(appId.ToByteArray()(intCnt).ToString())
            Next

            'キー情報生成  - 暗号化
            strRegKey = rg.EncryptString(appId.ToString(), CommonString.APPENCRPTKEY)

            '作成したキー情報をレジストリに登録する
            If rg.SetRegister("appID_Reg", strRegKey) = True Then
            End If

        Else
            ' The key exists but has no "appID_Reg" value, so the registration dialog is shown
            ' modally before loading goes on.
            If rg.GetRegister("appID_Reg") Is Nothing Then
                '初期設定の場合、ライセンス入力画面の呼び出し
                Dim fm As New frmRegisterInfo
                fm.ShowDialog()
            Else
                ' An exception anywhere in the check, including from decryption or from Substring,
                ' is shown as full exception text in a message box, and loading then continues.
                Try
                    'アルゴリズムでのチェックをする。
                    Dim strKey As String
                    Dim strRegistry As String
                    strKey = ""
                    strRegistry = ""

                    ' In VB a string compared with "" is also equal when it is Nothing, so a
                    ' missing "appID" or "appID_Reg" value also takes the Exit Sub paths below.
                    strKey = rg.GetRegister("appID")
                    strRegistry = rg.GetRegister("appID_Reg")

                    '初期設定可かチェック
                    If strKey = "" Then
                        Exit Sub
                    End If

                    If strRegistry = "" Then
                        Exit Sub
                    End If

                    '秘密キーの復号処理
                    strKey = rg.DecryptString(strKey, CommonString.APPREGKEY_des)
                    ' Both values are decrypted with CommonString.APPREGKEY_des, and only their
                    ' first 12 characters are compared. A decrypted result shorter than 12
                    ' characters makes Substring throw, which ends in the Catch.
                    strRegistry = rg.DecryptString(strRegistry, CommonString.APPREGKEY_des)

                    '復号後の文字列から必要な比較要素取り出し
                    If strRegistry.Substring(0, 12) <> strKey.Substring(0, 12) Then
                        ' The prefixes differ, so the registration dialog is shown again.
                        Dim fm As New frmRegisterInfo
                        fm.ShowDialog()
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.ToString)
                End Try
            End If
        End If
        SetConnString()
        checkOS()
    End Sub
    ''' <summary>
    ''' Only Win32NT with version 5.1 changes the UI, by showing chkVoiceRec; in every other case
    ''' the checkbox keeps its designer visibility, and the remaining branches only write to the
    ''' console.
    ''' </summary>
    Private Sub checkOS()
        Dim os As OperatingSystem = Environment.OSVersion
        Select Case os.Platform
            Case PlatformID.Win32Windows
            Case PlatformID.Win32NT
                Select Case os.Version.Major
                    Case 5
                        If os.Version.Minor = 0 Then
                            Console.WriteLine("OSは Windows 2000 です。")
                        ElseIf os.Version.Minor = 1 Then
                            Console.WriteLine("OSは Windows XP です。")
                            Me.chkVoiceRec.Visible = True
                        End If
                End Select
            Case PlatformID.Win32S
                Console.WriteLine("OSは Win32s です。")
            Case Else
                Console.WriteLine("（不明）")
        End Select
    End Sub

    Private Sub ToolStrip3_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)

    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub mCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' The "frmFramPay" branch casts frm; the other branches look the form up by name in
    ''' Panel1.Controls. Each assignment narrows implicitly, so a control of another type raises
    ''' InvalidCastException. The "ucAccount" branch runs both CSV export and print.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        If strActiveControlName = "frmFramPay" Then
            Dim uc As New frmFramPay
            uc = frm

            uc.btnCsv_Click(sender, e)
        ElseIf strActiveControlName = "ucImcomeAndPay" Then
            Dim uc As New frmIncomeAndPay
            uc = Panel1.Controls(strActiveControlName)

            uc.btnCsv_Click(sender, e)
        ElseIf strActiveControlName = "ucMainIncome" Then
            Dim uc As New frmMainIncome
            uc = Panel1.Controls(strActiveControlName)

            uc.btnCsv_Click(sender, e)
        ElseIf strActiveControlName = "ucAccount" Then
            Dim uc As New frmAccountForm
            uc = Panel1.Controls(strActiveControlName)

            uc.btnCsv_Click(sender, e)
            uc.btnPrint_Click(sender, e)
        End If


    End Sub
    Private Sub btnCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub


#Region "表示制御"

    ''' <summary>
    ''' Only narrows Panel3; Panel1 and the hosted forms are not shifted.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Panel3.Size = New Size(20, 705)
    End Sub

    Private Sub ToolStrip3_ItemClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Panel3.Size = New Size(50, 705)
    End Sub

    ''' <summary>
    ''' Collapses the side area: Panel3 shrinks to 20 wide and ToolStrip2 is hidden, and Panel1 plus
    ''' every owned form moves left and widens by iLocation. For example, Panel1 at X=100 and width
    ''' 800 becomes X=25 and width 875.
    ''' </summary>
    Private Sub Button1_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim intCnt As Integer
        Panel3.Size = New Size(20, 705)
        ToolStrip2.Visible = False
        Button1.Visible = False
        ' Swapping which of the two buttons is visible makes collapse and expand alternate, so the
        ' shift cannot be applied twice in a row.
        Button2.Visible = True
        Panel1.Location = New Point(Panel1.Location.X - iLocation, Panel1.Location.Y)
        Panel1.Size = New Size(Panel1.Size.Width + iLocation, Panel1.Size.Height)

        For intCnt = 0 To OwnedForms.Length - 1
            OwnedForms(intCnt).Location = New Point(OwnedForms(intCnt).Location.X - iLocation, OwnedForms(intCnt).Location.Y)
            OwnedForms(intCnt).Size = New Point(OwnedForms(intCnt).Size.Width + iLocation, OwnedForms(intCnt).Size.Height)
        Next

    End Sub

    ''' <summary>
    ''' Reverses the collapse: Panel3 goes back to 90 wide and the shift is undone, so X=25 and
    ''' width 875 returns to X=100 and width 800.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim intCnt As Integer
        Panel3.Size = New Size(90, 705)
        Button1.Visible = True
        ToolStrip2.Visible = True
        Button2.Visible = False
        Panel1.Location = New Point(Panel1.Location.X + iLocation, Panel1.Location.Y)
        Panel1.Size = New Size(Panel1.Size.Width - iLocation, Panel1.Size.Height)

        For intCnt = 0 To OwnedForms.Length - 1
            OwnedForms(intCnt).Location = New Point(OwnedForms(intCnt).Location.X + iLocation, OwnedForms(intCnt).Location.Y)
            OwnedForms(intCnt).Size = New Point(OwnedForms(intCnt).Size.Width - iLocation, OwnedForms(intCnt).Size.Height)
        Next

    End Sub

    ''' <summary>
    ''' Panel1 fills the window minus fixed margins; for a 1024x768 window with Panel1 at (95,50)
    ''' this gives width 909 and height 658. The hosted form is then matched to Panel1.
    ''' </summary>
    Private Sub frmFrame_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Panel1.Width = Me.Width - Panel1.Location.X - 20
        Panel1.Height = Me.Height - Panel1.Location.Y - 60
        ' These three tests cover every FormWindowState value, so the hosted form is resized on
        ' every Resize.
        If Me.WindowState = FormWindowState.Maximized Or Me.WindowState = FormWindowState.Minimized Or Me.WindowState = FormWindowState.Normal Then
            frm.Width = Panel1.Width
            frm.Height = Panel1.Height
        End If

    End Sub

    ''' <summary>
    ''' Copies the checkbox state straight into the bUseVoice setting whenever it changes.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVoiceRec.CheckedChanged
        If chkVoiceRec.Checked Then
            My.Settings.bUseVoice = True
        Else
            My.Settings.bUseVoice = False
        End If
    End Sub

    Private Sub ToolStrip2_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip2.ItemClicked

    End Sub

    ''' <summary>
    ''' Lets the user open the same registration dialog that Load shows when the registration check
    ''' fails.
    ''' </summary>
    Private Sub RegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Register.Click

        Dim fm As New frmRegisterInfo
        fm.ShowDialog()

    End Sub

#End Region

#Region "DBの接続先を設定する"


    ''' <summary>
    ''' ClickOnce's DataDirectory is trimmed by two path segments; for example "C:\P\Data\X\Y"
    ''' becomes "C:\P\Data". When the application is not network-deployed, CurrentDeployment throws,
    ''' and the fixed fallback directory is used after the message is shown.
    ''' </summary>
    Private Sub SetConnString()
        Dim clsLog As ClassLog
        Dim strInstallDir As String


        Try
            strInstallDir = System.Deployment.Application.ApplicationDeployment.CurrentDeployment.DataDirectory
            Dim intCount As Integer
            ' If fewer than two backslashes are present, LastIndexOf returns -1 and Substring
            ' throws, which also leads to the fallback.
            intCount = strInstallDir.LastIndexOf("\")
            strInstallDir = strInstallDir.Substring(0, intCount)
            intCount = strInstallDir.LastIndexOf("\")
            strInstallDir = strInstallDir.Substring(0, intCount)
        Catch ex As Exception
            strInstallDir = "D:\hs\data\ACCOUNTBOOK2005\DATA"
            MessageBox.Show(ex.Message)
        End Try

        clsLog = New ClassLog
        clsLog.OutLog(strInstallDir, False)

        ' Each string is logged by splitting it on ';' and writing element 1, which is the "Data
        ' Source=..." part, so the other fields of the connection string are not logged.
        CommonString.strCon = SystemProtectString(strInstallDir)
        clsLog.OutLog(CommonString.strCon.Split(";"c)(1), False)

        CommonString.strConMds = SystemProtectStringA(strInstallDir)
        clsLog.OutLog(CommonString.strConMds.Split(";"c)(1), False)

        CommonString.strConMdsB = SystemProtectStringB(strInstallDir)
        clsLog.OutLog(CommonString.strConMdsB.Split(";"c)(1), False)


    End Sub

    ''' <summary>
    ''' VB strings have no escapes, so "\\" inserts two literal backslashes between the directory
    ''' and the file name.
    ''' </summary>
    Private Function SystemProtectString(ByVal strPath As String) As String
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + strPath + "\\" + "m.mdb" + ";Persist Security Info=True;Jet OLEDB:Database Password=" + "<DB_PASSWORD>"
    End Function

    Private Function SystemProtectStringA(ByVal strPath As String) As String
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + strPath + "\\" + "mds.mdb" + ";Persist Security Info=True;Jet OLEDB:Database Password=" + "<DB_PASSWORD>"
    End Function

    Private Function SystemProtectStringB(ByVal strPath As String) As String
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + strPath + "\\" + "Scheduler.mdb" + ";Persist Security Info=True;Jet OLEDB:Database Password=" + "<DB_PASSWORD>"
    End Function

#End Region

    ''' <summary>
    ''' The local frm hides the field of the same name, so the backup window opens modeless and
    ''' separate from the hosted form and strActiveControlName.
    ''' </summary>
    Private Sub バックアップBToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles バックアップBToolStripMenuItem.Click
        Dim frm As New frmBackUP
        frm.Show()
    End Sub

    ''' <summary>
    ''' The print handlers have branches for both "frmAccount" and "frmAccountForm", and which one
    ''' matches depends on this form's Name property.
    ''' </summary>
    Private Sub ToolStripButton1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripAccount.Click
        SetPrint(True)
        frm.Close()
        frm = frmAccountForm
        strActiveControlName = frm.Name
        frm.ControlBox = False
        MyBase.AddOwnedForm(frm)
        frm.TopLevel = False
        Me.Controls.Add(frm)

        frm.Location = New Point(Panel1.Location.X + 1, Panel1.Location.Y + 1)
        frm.Width = Panel1.Width
        frm.Height = Panel1.Height
        frm.Show()
        frm.BringToFront()
        Me.Text = "MainWindow - " + ToolStripAccount.Text
    End Sub

    ''' <summary>
    ''' Matches the hosted form's name, casts frm implicitly, calls SetKubun("") and then runs that
    ''' form's print button handler. This differs from the handler below only in the SetKubun
    ''' argument; a name with no branch does nothing.
    ''' </summary>
    Private Sub 印刷ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem.Click
        If strActiveControlName = "frmFramPay" Then
            Dim uc As New frmFramPay
            uc = frm
            uc.SetKubun("")
            uc.btnPrint_Click(sender, e)
        ElseIf strActiveControlName = "frmIncomeAndPay" Then
            Dim uc As New frmIncomeAndPay
            uc = frm
            uc.SetKubun("")
            uc.btnPrint_Click(sender, e)
        ElseIf strActiveControlName = "frmMainIncome" Then
            Dim uc As New frmMainIncome
            uc = frm
            uc.SetKubun("")
            uc.btnPrint_Click(sender, e)
        ElseIf strActiveControlName = "frmAccount" Then
            Dim uc As New frmAccountForm
            uc = frm
            uc.SetKubun("")

            uc.btnPrint_Click(sender, e)
        ElseIf strActiveControlName = "frmYearList" Then
            Dim uc As New frmYearList
            uc = frm
            uc.SetKubun("")

            uc.btnPrint_Click(sender, e)
        ElseIf strActiveControlName = "frmGift" Then
            Dim uc As New frmGift
            uc = frm
            uc.SetKubun("")

            uc.btnPrint_Click(sender, e)
        ElseIf strActiveControlName = "frmAccountForm" Then
            Dim uc As New frmAccountForm
            uc = frm
            uc.SetKubun("")

            uc.btnPrint_Click(sender, e)
        ElseIf strActiveControlName = "frmCharge" Then
            Dim uc As New frmCharge
            uc = frm
            uc.SetKubun("")

            uc.btnPrint_Click(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Same dispatch as the handler above, but passes "V" to SetKubun before printing.
    ''' </summary>
    Private Sub PToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PToolStripMenuItem.Click
        If strActiveControlName = "frmFramPay" Then
            Dim uc As New frmFramPay
            uc = frm
            uc.SetKubun("V")

            uc.btnPrint_Click(sender, e)
        ElseIf strActiveControlName = "frmIncomeAndPay" Then
            Dim uc As New frmIncomeAndPay
            uc = frm
            uc.SetKubun("V")

            uc.btnPrint_Click(sender, e)
        ElseIf strActiveControlName = "frmMainIncome" Then
            Dim uc As New frmMainIncome
            uc = frm
            uc.SetKubun("V")

            uc.btnPrint_Click(sender, e)
        ElseIf strActiveControlName = "frmAccount" Then
            Dim uc As New frmAccountForm
            uc = frm
            uc.SetKubun("V")

            uc.btnPrint_Click(sender, e)
        ElseIf strActiveControlName = "frmYearList" Then
            Dim uc As New frmYearList
            uc = frm
            uc.SetKubun("V")

            uc.btnPrint_Click(sender, e)
        ElseIf strActiveControlName = "frmGift" Then
            Dim uc As New frmGift
            uc = frm
            uc.SetKubun("V")

            uc.btnPrint_Click(sender, e)
        ElseIf strActiveControlName = "frmAccountForm" Then
            Dim uc As New frmAccountForm
            uc = frm
            uc.SetKubun("V")

            uc.btnPrint_Click(sender, e)
        ElseIf strActiveControlName = "frmCharge" Then
            Dim uc As New frmCharge
            uc = frm
            uc.SetKubun("V")

            uc.btnPrint_Click(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Opens the online manual with the shell's default handler for the address.
    ''' </summary>
    Private Sub 目次ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 目次ToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.selvitix.example/manual.html")

    End Sub

    ''' <summary>
    ''' The address comes from the registry value "SNS" and is passed to Process.Start without any
    ''' check.
    ''' </summary>
    Private Sub 家計簿SNSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 家計簿SNSToolStripMenuItem.Click
        Dim rg As New RegisterClass
        Dim str As String

        str = rg.GetRegister("SNS")
        System.Diagnostics.Process.Start(str)

    End Sub

    Private Sub SToolStripMenuItemCapture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SToolStripMenuItemCapture.Click
        ' "%" is Alt in SendKeys notation, so this asks Windows to copy the active window's image
        ' to the clipboard and waits for the keystroke to be processed.
        System.Windows.Forms.SendKeys.SendWait("%{PRTSC}")
        '発行したイメージをファイルに保存
        Dim d As IDataObject = Clipboard.GetDataObject()
        ' The save happens only when the clipboard actually holds a bitmap, and the file is
        ' written as JPEG to the working directory.
        If d.GetDataPresent(DataFormats.Bitmap) Then
            Dim bmp As Bitmap = CType(d.GetData(DataFormats.Bitmap), Bitmap)
            bmp.Save("Screen.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
        End If
        ' Runs whether or not a bitmap was saved, so it opens whatever Screen.jpg is already in
        ' the working directory, if there is one.
        If System.IO.File.Exists("Screen.jpg") Then
            System.Diagnostics.Process.Start("Screen.jpg")
        End If
    End Sub

    ''' <summary>
    ''' The installed version is read from the registry value "Version" and sent as the Ver query
    ''' parameter.
    ''' </summary>
    Private Sub 最新版のチェックToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemNewVer.Click
        Dim rg As New RegisterClass
        Dim VerNO As String
        VerNO = rg.GetRegister("Version")
        System.Diagnostics.Process.Start(UPDURL + "?Ver=" + VerNO)
    End Sub


    ''' <summary>
    ''' Has no Handles clause; it hosts frmMainIncomeBath with the same sequence as the other switch
    ''' handlers.
    ''' </summary>
    Private Sub ToolStripButton1_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frm.Close()
        frm = frmMainIncomeBath
        strActiveControlName = frm.Name
        frm.ControlBox = False
        MyBase.AddOwnedForm(frm)
        frm.TopLevel = False
        Me.Controls.Add(frm)

        frm.Location = New Point(Panel1.Location.X + 1, Panel1.Location.Y + 1)
        frm.Width = Panel1.Width
        frm.Height = Panel1.Height
        frm.Show()
        frm.BringToFront()
        Me.Text = "MainWindow - " + ToolStripAccount.Text
    End Sub

    ''' <summary>
    ''' Hosts the year list with printing enabled; DoEvents runs before the close and before Show,
    ''' as in the payment handler.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbYearList.Click
        SetPrint(True)
        Application.DoEvents()
        frm.Close()
        frm = frmYearList
        strActiveControlName = frm.Name
        frm.ControlBox = False
        MyBase.AddOwnedForm(frm)
        frm.TopLevel = False
        Me.Controls.Add(frm)

        frm.Location = New Point(Panel1.Location.X + 1, Panel1.Location.Y + 1)
        frm.Width = Panel1.Width
        frm.Height = Panel1.Height
        Application.DoEvents()
        frm.Show()
        frm.BringToFront()

        Me.Text = "MainWindow - " + tsbYearList.Text

    End Sub

    Private Sub ToolStripButton3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPrecent.Click
        SetPrint(True)
        Application.DoEvents()
        frm.Close()
        frm = frmGift
        strActiveControlName = frm.Name
        frm.ControlBox = False
        MyBase.AddOwnedForm(frm)
        ' The form's title is cleared before it is hosted.
        frm.Text = ""
        frm.TopLevel = False
        Me.Controls.Add(frm)

        frm.Location = New Point(Panel1.Location.X + 1, Panel1.Location.Y + 1)
        frm.Width = Panel1.Width
        frm.Height = Panel1.Height
        Application.DoEvents()
        frm.Show()
        frm.BringToFront()
        Me.Text = "MainWindow - " + tsbPrecent.Text
    End Sub

    ''' <summary>
    ''' A login dialog is shown only when bLogin is false, and the import form is hosted only if
    ''' bLogin is true afterwards. Cancelling the login therefore leaves the current form in place.
    ''' </summary>
    Private Sub メールから取り込むToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemMail.Click
        If Not My.Settings.bLogin Then
            Dim fm As New frmOnlineImport
            fm.ShowDialog()
            fm.Dispose()
        End If
        ' strMenu is declared outside this class; the other import handler below sets it to a
        ' different value before hosting the same import form.
        strMenu = "frmOnlineImport"
        If My.Settings.bLogin Then
            Application.DoEvents()
            frm.Close()
            frm = frmFramPayImport
            strActiveControlName = frm.Name
            frm.ControlBox = False
            MyBase.AddOwnedForm(frm)
            frm.Text = ""
            frm.TopLevel = False
            Me.Controls.Add(frm)

            frm.Location = New Point(Panel1.Location.X + 1, Panel1.Location.Y + 1)
            frm.Width = Panel1.Width
            frm.Height = Panel1.Height
            Application.DoEvents()
            frm.Show()
            frm.BringToFront()
            Me.Text = "MainWindow - " + ToolStripMenuItemMail.Text
        End If
    End Sub


    ''' <summary>
    ''' Hosts frmCharge with printing enabled, and the print handlers have a "frmCharge" branch for
    ''' it.
    ''' </summary>
    Private Sub ToolStripButton1_Click_3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        SetPrint(True)
        frm.Close()
        frm = frmCharge
        strActiveControlName = frm.Name
        frm.ControlBox = False
        MyBase.AddOwnedForm(frm)
        frm.TopLevel = False
        Me.Controls.Add(frm)

        frm.Location = New Point(Panel1.Location.X + 1, Panel1.Location.Y + 1)
        frm.Width = Panel1.Width
        frm.Height = Panel1.Height
        Application.DoEvents()
        frm.Show()
        frm.BringToFront()
        Me.Text = "MainWindow - " + ToolStripButton1.Text
    End Sub

    ''' <summary>
    ''' Closing the main window leads to its Disposed handler, which calls Application.Exit.
    ''' </summary>
    Private Sub 終了xToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了xToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Forms shown with ShowDialog are not disposed when they close, so Dispose is called
    ''' explicitly.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        Dim fm As New frmVersion
        fm.ShowDialog()
        fm.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the support page with the shell's default handler.
    ''' </summary>
    Private Sub 検索ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 検索ToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.selvitix.example/support.html")

    End Sub

    ''' <summary>
    ''' Only shows a fixed notice built from four lines joined by CRLF; no import takes place.
    ''' </summary>
    Private Sub ToolStripMenuItemScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemScan.Click
        Dim str As String
        str = "スキャン取り込みにいて、開発中ですが、皆様からのご意見も募集中です。"
        str += vbCrLf + "ホームページのサポートヘルプからメールにてお願いします。"
        str += vbCrLf + "いずれにしろ、この機能の開発に大きなコストがかかりますので、"
        str += vbCrLf + "その必要性も含めて貴重なご意見いただければ有難いです。"

        MessageBox.Show(str, "意見募集中")
    End Sub

    ''' <summary>
    ''' The import form is hosted after the modal dialog closes, whatever its result was, unlike the
    ''' mail handler, which checks bLogin first.
    ''' </summary>
    Private Sub ネットスーパーイトーヨーカドー取り込みToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ネットスーパーイトーヨーカドー取り込みToolStripMenuItem.Click
        strMenu = "NetSupperIto"
        Dim fm As New NetSupperIto
        fm.ShowDialog()
        fm.Dispose()
        Application.DoEvents()
        frm.Close()
        frm = frmFramPayImport
        strActiveControlName = frm.Name
        frm.ControlBox = False
        MyBase.AddOwnedForm(frm)
        frm.Text = ""
        frm.TopLevel = False
        Me.Controls.Add(frm)

        frm.Location = New Point(Panel1.Location.X + 1, Panel1.Location.Y + 1)
        frm.Width = Panel1.Width
        frm.Height = Panel1.Height
        Application.DoEvents()
        frm.Show()
        frm.BringToFront()
        Me.Text = "MainWindow - " + ToolStripMenuItemMail.Text
    End Sub
End Class
