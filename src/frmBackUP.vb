' Backs up and restores the application's deployment data by copying a whole directory tree to or
' from a folder the user picks. The two click handlers share one flow: cut two trailing segments
' off the deployment data directory, ask for a folder, then run a 60-tick progress loop that
' copies at tick 40 and shows a success message at tick 59. The shared busy flag stops a second
' run from starting while the loop pumps messages. CopyDirectory does the recursive copy for both
' directions.
Imports System
Imports System.IO
Imports System.Windows.Forms
Imports System.Threading
Imports System.Deployment.Application
Public Class frmBackUP

    Private APPDATADIR As String
    Private busy As Boolean


    Public Sub New()
        MyBase.New()
        ' ApplicationDeployment.CurrentDeployment throws when the application is not running as a
        ' ClickOnce deployment, so the form can only be built in that case.
        APPDATADIR = ApplicationDeployment.CurrentDeployment.DataDirectory
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    Private Sub callItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        Dim browse As New FolderBrowserDialog
        Dim dlgResult As DialogResult
        Dim i As Integer
        Dim movepath As String = ""
        Dim dataDir As String = APPDATADIR

        If busy Then Exit Sub

        ' Cuts the last two path segments, so "C:\A\B\Data" becomes "C:\A\B" and then "C:\A". With
        ' fewer than two backslashes, LastIndexOf returns -1 and Substring throws.
        i = dataDir.LastIndexOf("\")
        dataDir = dataDir.Substring(0, i)
        i = dataDir.LastIndexOf("\")
        dataDir = dataDir.Substring(0, i)


        browse.Description = "フォルダを指定してください"
        browse.RootFolder = System.Environment.SpecialFolder.Desktop 'デスクトップのフォルダ指定'
        browse.SelectedPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)         '初期選択されている状態にするフォルダ名
        browse.ShowNewFolderButton = True '新しいフォルダを作成するボタン表示


        dlgResult = browse.ShowDialog(Me)


        If dlgResult = DialogResult.OK Then
            movepath = browse.SelectedPath
        End If


        ' A cancelled dialog leaves movepath empty, so nothing runs.
        If Not movepath Is Nothing AndAlso movepath <> "" Then
            Me.ProgressBar1.Visible = True
            Me.ProgressBar1.Value = 0
            busy = True
            Try
                ' The copy runs on the UI thread at i = 40, so the form stops responding until it
                ' finishes. The sleeps make the loop take about six seconds plus the copy time.
                For i = 0 To 59
                    Me.ProgressBar1.PerformStep()
                    ' DoEvents repaints the bar but also handles other clicks; the busy flag keeps
                    ' either button from starting again inside this loop.
                    System.Windows.Forms.Application.DoEvents()
                    Thread.Sleep(100)
                    If i = 40 Then
                        CopyDirectory(dataDir, movepath)
                    End If
                    If i = 59 Then
                        Me.TextBox1.Visible = True
                        Me.TextBox1.Text = "バックアップは正常に完了しました。"
                    End If
                Next i
            Finally
                ' This clears busy even when the copy throws. The exception still propagates and
                ' the success text is never shown.
                busy = False
            End Try
        End If


    End Sub

    Private Sub frmBackUP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' With Maximum 60 and Step 2, the bar is full after 30 of the 60 PerformStep calls. Later
        ' steps stay clamped at the maximum.
        Me.ProgressBar1.Minimum = 0
        Me.ProgressBar1.Maximum = 60
        Me.ProgressBar1.Step = 2

    End Sub
    ''' <summary>
    ''' Copies every file and then recurses into each subdirectory. Existing destination files are
    ''' overwritten, and files found only in the destination are kept.
    ''' </summary>
    Public Shared Sub CopyDirectory(ByVal sourceDirName As String, ByVal destDirName As String)
        Dim Chk As Boolean
        Dim filePath As String
        Dim dirPath As String
        Dim files() As String
        Dim directorys() As String

        '移動先の存在チェック
        Chk = System.IO.Directory.Exists(destDirName)
        ' Attributes are copied only when the directory is newly created. An existing destination
        ' keeps its own attributes.
        If Chk = False Then
            ' 移動先ディレクトリがない場合は作成する
            System.IO.Directory.CreateDirectory(destDirName)

            ' 属性のコピー
            System.IO.File.SetAttributes(destDirName, System.IO.File.GetAttributes(sourceDirName))
        End If

        ' コピー先のディレクトリ名の末尾に "\" をつける
        If destDirName(destDirName.Length - 1) <> System.IO.Path.DirectorySeparatorChar Then
            ' The trailing separator lets the file and directory names below be joined by plain
            ' concatenation.
            destDirName = destDirName & System.IO.Path.DirectorySeparatorChar
        End If

        '== ファイル(SubFiles)のコピー ==================================
        files = System.IO.Directory.GetFiles(sourceDirName)
        For Each filePath In files
            System.IO.File.Copy(filePath, destDirName & System.IO.Path.GetFileName(filePath), True)
        Next

        '== サブディレクトリ(SubDirs)に対する再帰処理 ====================
        directorys = System.IO.Directory.GetDirectories(sourceDirName)
        ' Each subdirectory keeps its name under the destination, so "src\X" maps to "dest\X".
        For Each dirPath In directorys
            ' 再帰的に呼び出す
            CopyDirectory(dirPath, destDirName & System.IO.Path.GetFileName(dirPath))
        Next
    End Sub

    ''' <summary>
    ''' Restore uses the same flow as callItem_Click but reverses the copy direction.
    ''' </summary>
    Private Sub GraphicalButtonCtrl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim browse As New FolderBrowserDialog
        Dim dlgResult As DialogResult
        Dim i As Integer
        Dim movepath As String = ""
        Dim dataDir As String = APPDATADIR

        If busy Then Exit Sub

        i = dataDir.LastIndexOf("\")
        dataDir = dataDir.Substring(0, i)
        i = dataDir.LastIndexOf("\")
        dataDir = dataDir.Substring(0, i)


        browse.Description = "フォルダを指定してください。"
        browse.RootFolder = System.Environment.SpecialFolder.Desktop 'デスクトップのフォルダ指定'
        browse.SelectedPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)         '初期選択されている状態にするフォルダ名
        browse.ShowNewFolderButton = True '新しいフォルダを作成するボタン表示


        dlgResult = browse.ShowDialog(Me)


        If dlgResult = DialogResult.OK Then
            movepath = browse.SelectedPath
        End If


        If Not movepath Is Nothing AndAlso movepath <> "" Then
            Me.ProgressBar1.Visible = True
            Me.ProgressBar1.Value = 0
            busy = True
            Try
                For i = 0 To 59
                    Me.ProgressBar1.PerformStep()
                    System.Windows.Forms.Application.DoEvents()
                    Thread.Sleep(100)
                    If i = 40 Then
                        ' Copies the chosen folder over the trimmed data directory, overwriting
                        ' any files that share a name.
                        CopyDirectory(movepath, dataDir)
                    End If
                    If i = 59 Then
                        Me.TextBox1.Visible = True
                        Me.TextBox1.Text = "バックアップからデータの復元は正常に完了しました。"
                    End If
                Next i
            Finally
                busy = False
            End Try
        End If

    End Sub
End Class
