Imports System.IO
Imports System.Reflection
Imports HouseKeepAccountBook2008

''' <summary>
''' Each test runs on the shared UI thread through Run, and most start from Fresh.Login, so every
''' test gets a new data folder and registry key and the licence dialog is already answered.
''' </summary>
Public Class ShellTests
    <Fact>
    Public Sub HomeShowsAgainAfterAnotherPage()
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                ' Right after login, the home page is the only frmBrowser that MainWindow owns.
                Dim first As frmBrowser = main.OwnedForms.OfType(Of frmBrowser).Single()
                main.tsbCharge.PerformClick()
                Dim manage As frmManage = main.OwnedForms.OfType(Of frmManage).Single()
                Assert.True(first.IsDisposed)
                main.tsbManage.PerformClick()
                ' The IsDisposed filter keeps the earlier, disposed home page from matching, so
                ' Single finds only the newly shown one.
                Dim home As frmBrowser = main.OwnedForms.OfType(Of frmBrowser).Single(Function(f) Not f.IsDisposed)
                Assert.True(manage.IsDisposed)
                Assert.True(home.Visible)
                Assert.Same(main, home.Parent)
                Assert.Equal("MainWindow - ホーム", main.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub VersionShowsTheRegistryVersionAndCloses()
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                Dim shown As String = Nothing
                ' The handler is queued before the click, so the timer in Ui gives it to the
                ' version dialog that the click opens. It reads the label before pressing close,
                ' because the form is gone afterwards.
                Answer(Sub(f)
                           shown = CType(f, frmVersion).lblVersion.Text
                           CType(f, frmVersion).btnClose.PerformClick()
                       End Sub)
                main.ToolStripMenuItem5.PerformClick()
                ' Seen is cleared only when Run starts, so it still holds the licence dialog that
                ' Login answered, ahead of the version dialog.
                Assert.Equal({"製品登録", "バージョン情報"}, Seen)
                Assert.Equal("Version:" & New RegisterClass().GetRegister("Version"), shown)
                ' This rules out an empty registry value, which would make the line above pass on
                ' the bare prefix.
                Assert.NotEqual("Version:", shown)
                Assert.Empty(Application.OpenForms.OfType(Of frmVersion))
            End Sub)
    End Sub

    <Fact>
    Public Sub ScheduleOpensTheSchedulerPageWithTheSchedulerDatabase()
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                main.ToolStripButton2.PerformClick()
                Dim page As Scheduler.frmFormSchedulerMainXX = main.OwnedForms.OfType(Of Scheduler.frmFormSchedulerMainXX).Single()
                Assert.True(page.Visible)
                Assert.Same(main, page.Parent)
                Assert.Equal(CommonString.strConMdsB, page.ConnectionString)
                ' Both sides are normalised to single backslashes. For example,
                ' "/tmp/x/Scheduler.mdb" becomes "\tmp\x\Scheduler.mdb", and a doubled "\\" in the
                ' connection string is collapsed, so either form of separator matches.
                Assert.Contains(Path.Combine(DataFolder(), "Scheduler.mdb").Replace("/", "\"), page.ConnectionString.Replace("\\", "\"))
                Assert.Equal("MainWindow - スケジュール管理", main.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub LoginAndBackupScreensPaintTheirGradientButtons()
        Run(Sub()
                ' Start only prepares the data and registry, so no MainWindow or licence dialog is
                ' involved.
                Fresh.Start()
                Dim logon As New frmLogon
                logon.Show()
                ' The form must paint before its pixels can be read from the screen.
                Pump(300)
                ' The disabled background button fills the screen with its top colour.
                AssertNear(Blend(Color.AntiqueWhite, logon.BackColor, 100), ScreenPixel(logon, New Point(10, 40)))
                Dim backup As New frmBackUP
                backup.Show()
                Pump(300)
                ' バックアップ draws its green border and, inside its corner, the bottom colour.
                Dim button As Button = BackupButton(backup, "バックアップ")
                AssertNear(Color.FromArgb(0, 192, 0), ScreenPixel(backup, New Point(button.Left, button.Top + 10)))
                AssertNear(Blend(Color.LightBlue, backup.BackColor, 100), ScreenPixel(backup, New Point(button.Left + 3, button.Top + 3)))
            End Sub)
    End Sub

    <Fact>
    Public Sub BackupCopiesTheDataFolderIntoTheChosenFolder()
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                ' The folder is only named here, not created.
                Dim target As String = NewFolderPath()
                main.バックアップBToolStripMenuItem.PerformClick()
                Dim backup As frmBackUP = Application.OpenForms.OfType(Of frmBackUP).Single()
                ' This is queued before the button is pressed, so the folder dialog that the
                ' button opens is answered with this folder and OK.
                ChooseFolder(target)
                BackupButton(backup, "バックアップ").PerformClick()
                For Each db As String In {"m.mdb", "mds.mdb", "Scheduler.mdb"}
                    Assert.Equal(File.ReadAllBytes(Path.Combine(DataFolder(), db)), File.ReadAllBytes(Path.Combine(target, db)))
                Next
                Assert.True(backup.TextBox1.Visible)
                Assert.Equal("バックアップは正常に完了しました。", backup.TextBox1.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub RestoreCopiesTheChosenBackupOverTheData()
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                Dim saved As String = NewFolderPath()
                Directory.CreateDirectory(saved)
                ' Only m.mdb is put in the backup folder, so the restore is checked on that one
                ' file.
                File.Copy(Path.Combine(DataFolder(), "m.mdb"), Path.Combine(saved, "m.mdb"))
                Dim gift As New ArrayList From {"1", "花子", "2024/05/01", "お菓子", 3000, "友人"}
                Assert.True(New ComDataProc().InsertGift(gift))
                ' The insert must change m.mdb, or the restore below would show nothing.
                Assert.NotEqual(File.ReadAllBytes(Path.Combine(saved, "m.mdb")), File.ReadAllBytes(Path.Combine(DataFolder(), "m.mdb")))
                main.バックアップBToolStripMenuItem.PerformClick()
                Dim backup As frmBackUP = Application.OpenForms.OfType(Of frmBackUP).Single()
                ChooseFolder(saved)
                BackupButton(backup, "バックアップからデータの復元").PerformClick()
                Assert.Equal(File.ReadAllBytes(Path.Combine(saved, "m.mdb")), File.ReadAllBytes(Path.Combine(DataFolder(), "m.mdb")))
                Assert.Equal("バックアップからデータの復元は正常に完了しました。", backup.TextBox1.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub CancellingTheFolderChoiceCopiesNothing()
        Run(Sub()
                Dim main As MainWindow = Fresh.Login()
                main.バックアップBToolStripMenuItem.PerformClick()
                Dim backup As frmBackUP = Application.OpenForms.OfType(Of frmBackUP).Single()
                Dim before As String() = Directory.GetFileSystemEntries(DataFolder(), "*", SearchOption.AllDirectories)
                ' No answer is queued, so the Ui timer answers each folder dialog with Cancel.
                BackupButton(backup, "バックアップ").PerformClick()
                BackupButton(backup, "バックアップからデータの復元").PerformClick()
                ' The licence dialog, then one folder dialog for each button, each cancelled.
                Assert.Equal(3, Seen.Count)
                Assert.Equal(before, Directory.GetFileSystemEntries(DataFolder(), "*", SearchOption.AllDirectories))
                Assert.False(backup.ProgressBar1.Visible)
                Assert.False(backup.TextBox1.Visible)
            End Sub)
    End Sub

    ''' <summary>The folder holding the databases: the data directory cut back two levels, as the program cuts it.</summary>
    Private Shared Function DataFolder() As String
        ' Fresh.Start sets HKAB_DATADIR to root/Data/Data, so two cuts give root, where the
        ' databases were copied. For example, "/tmp/hkab-tests/abc/Data/Data" gives
        ' "/tmp/hkab-tests/abc".
        Return Path.GetDirectoryName(Path.GetDirectoryName(Environment.GetEnvironmentVariable("HKAB_DATADIR")))
    End Function

    Private Shared Function NewFolderPath() As String
        ' The "N" format gives 32 hex digits without hyphens, so each call names a new folder
        ' under the temp path.
        Return Path.Combine(Path.GetTempPath(), "hkab-tests", Guid.NewGuid.ToString("N"))
    End Function

    Private Shared Function BackupButton(ByVal backup As frmBackUP, ByVal caption As String) As Button
        ' Single fails unless exactly one button on the form has this caption.
        Return backup.Controls.OfType(Of Scheduler.GraphicalButtonCtrl).Single(Function(b) b.Text = caption)
    End Function

    ''' <summary>Answers the next folder dialog by choosing this folder and OK.</summary>
    Private Shared Sub ChooseFolder(ByVal folder As String)
        Answer(Sub(f)
                   ' The modal form the timer hands over is not the FolderBrowserDialog itself.
                   ' Its private owner field leads to the dialog, so SelectedPath is set before OK
                   ' closes it.
                   Dim dialog As FolderBrowserDialog = f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                   dialog.SelectedPath = folder
                   f.DialogResult = DialogResult.OK
               End Sub)
    End Sub

    ''' <summary>The colour on the screen at a point of the form's client area.</summary>
    Private Shared Function ScreenPixel(ByVal form As Form, ByVal at As Point) As Color
        Using bmp As New Bitmap(1, 1)
            Using g As Graphics = Graphics.FromImage(bmp)
                ' PointToScreen turns the client point into screen coordinates. The colour read is
                ' whatever is on screen there, so the form must be visible and uncovered.
                g.CopyFromScreen(form.PointToScreen(at), Point.Empty, New Size(1, 1))
            End Using
            ' Rebuilding from ToArgb gives a plain colour value, so the failure message shows
            ' numbers rather than a named colour.
            Return Color.FromArgb(bmp.GetPixel(0, 0).ToArgb())
        End Using
    End Function

    ''' <summary>Colours match to within the rounding of the drawing.</summary>
    Private Shared Sub AssertNear(ByVal expected As Color, ByVal actual As Color)
        ' Each of R, G and B may differ by up to 2; alpha is not compared.
        Assert.True(Math.Abs(expected.R - actual.R) <= 2 AndAlso Math.Abs(expected.G - actual.G) <= 2 AndAlso Math.Abs(expected.B - actual.B) <= 2, "expected " & expected.ToString() & ", screen shows " & actual.ToString())
    End Sub

    Private Shared Function Blend(ByVal top As Color, ByVal back As Color, ByVal alpha As Integer) As Color
        ' Each channel moves from back toward top by alpha/255 and is rounded. For example, with
        ' top R 250, back R 0 and alpha 100: 0 + 250 × 100 / 255 ≈ 98.04, which rounds to 98.
        Dim mix As Func(Of Integer, Integer, Integer) = Function(t, b) CInt(Math.Round(b + (t - b) * alpha / 255.0))
        Return Color.FromArgb(mix(top.R, back.R), mix(top.G, back.G), mix(top.B, back.B))
    End Function
End Class
