''' <summary>
''' Loads, saves and deletes one diary entry per date, using the date text in txtToday as the key
''' passed to ComDataProcDS. Entries are loaded for today at startup and again whenever the calendar
''' selection changes, filling the title, body and image path from a three-item list. ShowImage
''' draws the image path in PictureBox2, and ClearImage runs before each new image or blank entry so
''' the previous bitmap is disposed. An image path of a single space marks an entry without an
''' image: saving writes that marker, and loading skips drawing when it sees it.
''' </summary>
Public Class frmDairy

    ''' <summary>
    ''' 初期表示処理　
    ''' </summary>
    Private Sub frmDiary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim comDs As New ComDataProcDS()
        Dim arrData As ArrayList = New ArrayList()
        ' 入力項目に今日の日付をセット
        txtToday.Text = Today
        ' The key is the Date converted to text, assigned the same way as in the calendar handler,
        ' so both produce matching keys for the same day.
        arrData = comDs.SelectDairy(txtToday.Text)

        If arrData IsNot Nothing Then
            ' Items are read by position (0 title, 1 body, 2 image path), and an empty list means
            ' no entry exists for the date.
            If arrData.Count > 0 Then
                txtTitle.Text = arrData(0)
                txtText.Text = arrData(1)
                txtImg.Text = arrData(2)
                ' A single space is the "no image" marker written by the save handler.
                If txtImg.Text <> " " Then
                    ShowImage(txtImg.Text)
                End If

            End If
        End If
        Me.Text = ""
    End Sub

    ''' <summary>
    ''' 日記の添付画像を削除する。
    ''' </summary>
    Private Sub txtDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDelete.Click
        txtImg.Text = ""
        ClearImage()
    End Sub

    ''' <summary>
    ''' 日記を保存する。
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The title is checked before the body, so only the first missing field is reported.
        If txtTitle.Text = "" Then
            MessageBox.Show("日記タイトルを入力してください")
            Exit Sub
        ElseIf txtText.Text = "" Then
            MessageBox.Show("日記本文を入力してください")
            Exit Sub
        End If

        Dim comDs As New ComDataProcDS()
        Dim arrData As ArrayList = New ArrayList()
        ' 挿入用に配列を作成
        arrData.Add(txtToday.Text)
        arrData.Add(txtTitle.Text)
        arrData.Add(txtText.Text)
        ' An empty path is stored as a single space, which is the marker the load handlers test
        ' before drawing.
        arrData.Add(IIf(txtImg.Text = "", " ", txtImg.Text))
        comDs.InsertUpdateDairy(arrData)

    End Sub

    ''' <summary>
    ''' 日記の添付画像をセットする。
    ''' </summary>
    Private Sub txtAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdd.Click
        Dim dlg As OpenFileDialog = New OpenFileDialog()

        'はじめのファイル名を指定する

        dlg.FileName = "default.html"

        'はじめに表示されるディレクトリを指定する
        dlg.InitialDirectory = "C:\"

        '[ファイルの種類]に表示される選択肢を指定する
        dlg.Filter = "HTMLファイル(*.html;*.htm)|*.html;*.htm|" & _
            "すべてのファイル(*.*)|*.*"
        '[ファイルの種類]ではじめに選択されるものを指定する
        dlg.FilterIndex = 2

        'タイトルを設定する
        dlg.Title = "開くファイルを選択してください"
        'ダイアログボックスを閉じる前に現在のディレクトリを復元するようにする
        dlg.RestoreDirectory = True
        '存在しないファイルの名前が指定されたとき警告を表示する
        'デフォルトでTrueなので指定する必要はない
        dlg.CheckFileExists = True
        '存在しないパスが指定されたとき警告を表示する
        'デフォルトでTrueなので指定する必要はない
        dlg.CheckPathExists = True

        'ダイアログを表示する
        If dlg.ShowDialog() = DialogResult.OK Then
            '選択されたファイル名をtxtImgにセットする
            txtImg.Text = dlg.FileName
            ' 画像を描画
            ShowImage(txtImg.Text)
        End If
    End Sub

    ''' <summary>
    ''' カレンダーの日付選択イベント
    ''' </summary>
    Private Sub MonthCalendar1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateChanged
        Dim comDs As New ComDataProcDS()
        Dim arrData As ArrayList = New ArrayList()

        txtToday.Text = MonthCalendar1.SelectionStart
        ' The fields and picture are cleared first so that a date without an entry shows blank
        ' instead of the previous date's data.
        txtTitle.Text = ""
        txtText.Text = ""
        txtImg.Text = ""
        ClearImage()

        arrData = comDs.SelectDairy(txtToday.Text)
        If arrData IsNot Nothing Then
            If arrData.Count > 0 Then
                txtTitle.Text = arrData(0)
                txtText.Text = arrData(1)
                txtImg.Text = arrData(2)
                If txtImg.Text <> " " Then
                    ShowImage(txtImg.Text)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' 日記を削除する。
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim comDs As New ComDataProcDS()
        ' 日記データの削除
        ' 削除対象データなし
        If Not comDs.DeleteDairy(txtToday.Text) Then
            MessageBox.Show("削除する日記は存在しません")
        Else
            MessageBox.Show("日記を削除しました")
            txtTitle.Text = ""
            txtText.Text = ""
            txtImg.Text = ""
            ClearImage()
        End If
    End Sub

    Private Sub ClearImage()
        If PictureBox2.Image IsNot Nothing Then
            ' Image.FromFile keeps the file open until the image is disposed, so disposing
            ' releases the previous file as well as its memory.
            PictureBox2.Image.Dispose()
        End If
        PictureBox2.Image = Nothing
    End Sub

    Private Sub ShowImage(ByVal path As String)
        ' Clearing first means a failed load leaves the picture empty rather than showing the old
        ' image.
        ClearImage()
        Try
            ' FromFile raises OutOfMemoryException for a file that is not a valid image and an
            ' IOException subclass for a missing file, and both are ignored.
            PictureBox2.Image = System.Drawing.Image.FromFile(path)
        Catch ex As System.IO.IOException
        Catch ex As OutOfMemoryException
        End Try
    End Sub
End Class
