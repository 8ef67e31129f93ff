''' <summary>
''' Shows the online item master in a read-only grid where each row is one category (items, unit
''' prices, makers, accounts) and holds up to five chosen entries as name/number column pairs plus a
''' sync flag. Edit and delete act on the current cell: edit opens the selection dialog that matches
''' the row, delete clears the slot, and both save through ComDataProc.UpdateOnlineItemMaster with
''' the row key and slot number column/2. The sync button snapshots the table, posts each filled
''' slot of the current row to the online service through UpdateWebDate, then stores a flag in slot
''' 6 and reloads the grid with QueryOnlineMaster.
''' </summary>
Public Class frmOnlineMaster

    Private Sub frmOnlineMaster_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call QueryOnlineMaster()
    End Sub

    ''' <summary>
    ''' Binds the first table from GetOnlineItemMaster and formats it by fixed column index, so the
    ''' query must return at least 13 columns in this order, or the index lookups throw.
    ''' </summary>
    Private Sub QueryOnlineMaster()
        Dim dao As New ComDataProc

        ''オンラインマスターのデータを取得
        DataGridView1.DataSource = dao.GetOnlineItemMaster().Tables(0)

        ' Column 0 is the row key that edit, delete and sync pass to UpdateOnlineItemMaster, so it
        ' stays in the table while hidden.
        DataGridView1.Columns(0).Visible = False

        DataGridView1.Columns(1).HeaderText = "オンライン項目マスター"
        DataGridView1.Columns(1).Width = 60
        DataGridView1.Columns(1).DefaultCellStyle.BackColor = Color.BurlyWood

        DataGridView1.Columns(2).HeaderText = "表示項目1"
        ' Each display column at an even index from 2 to 10 is followed by a hidden odd column
        ' with the chosen entry's number; edit and delete write both cells together.
        DataGridView1.Columns(3).Visible = False

        DataGridView1.Columns(4).HeaderText = "表示項目2"
        DataGridView1.Columns(5).Visible = False

        DataGridView1.Columns(6).HeaderText = "表示項目3"
        DataGridView1.Columns(7).Visible = False

        DataGridView1.Columns(8).HeaderText = "表示項目4"
        DataGridView1.Columns(9).Visible = False

        DataGridView1.Columns(10).HeaderText = "表示項目5"
        DataGridView1.Columns(11).Visible = False

        ' Column 12 is the sync flag, written as slot 6 (12/2) by the sync button.
        DataGridView1.Columns(12).HeaderText = "同期"
        DataGridView1.Columns(12).Width = 20


        ''その他の項目
        DataGridView1.RowHeadersWidth = 20
        DataGridView1.ColumnHeadersHeight = 30
        DataGridView1.ReadOnly = True

        ' Rows stay in their loaded order because edit and sync pick the dialog and remote table
        ' by row index 0–3.
        For i As Integer = 0 To 12
            DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' CurrentCell is read with no null check, so a cell must be selected.
        Dim i As Integer = DataGridView1.CurrentCell.RowIndex
        Dim j As Integer = DataGridView1.CurrentCell.ColumnIndex
        Dim rowcnt As Integer
        Dim dao As New ComDataProc

        ''項目列の数値以上(オンラインマスターは0,1のみ)
        If j > 1 And j < 12 Then

            ''『項目』の選択
            If i = 0 Then
                rowcnt = Me.DataGridView1.Rows(0).Cells.Count
                Dim f As New frmMasterCatg
                f.SetMode("Select")
                f.SetKubun("Pay")
                f.TopLevel = True
                f.ShowDialog()
                ' If both the number and the name are empty, nothing is saved.
                If f.prmItemNo <> "" Or f.prmItemName <> "" Then
                    ' The grid cells change only after the database update reports success.
                    If dao.UpdateOnlineItemMaster(DataGridView1.Rows(i).Cells(0).Value, j / 2, f.prmItemNo) Then
                        DataGridView1.Rows(i).Cells(j).Value = f.prmItemName
                        DataGridView1.Rows(i).Cells(j + 1).Value = f.prmItemNo
                    End If
                End If

                ''『単価』の選択
            ElseIf i = 1 Then
                Dim prmItemNo As String = 0
                Dim prmItemUnit As String = ""

                rowcnt = Me.DataGridView1.Rows(0).Cells.Count
                Dim f As New frmItemUnit
                f.SetMode("Select")
                f.TopLevel = True
                f.ShowDialog()
                ' The number and label are read from the dialog after it closes; prmItemNo starts
                ' as "0", so if the dialog sets neither value, both tests fail and nothing is
                ' saved.
                f.GetValue(prmItemNo, prmItemUnit)
                If prmItemUnit <> "" Or prmItemNo > 0 Then
                    If dao.UpdateOnlineItemMaster(DataGridView1.Rows(i).Cells(0).Value, j / 2, prmItemNo) Then
                        DataGridView1.Rows(i).Cells(j).Value = prmItemUnit
                        DataGridView1.Rows(i).Cells(j + 1).Value = prmItemNo
                    End If
                End If
                ''『メーカー』の選択
            ElseIf i = 2 Then
                Dim prmItemNo As String = 0
                Dim prmItemUnit As String = ""

                rowcnt = Me.DataGridView1.Rows(0).Cells.Count
                Dim f As New frmVenderList
                f.SetMode("Select")
                f.TopLevel = True
                f.ShowDialog()
                f.GetValue(prmItemNo, prmItemUnit)
                If prmItemUnit <> "" Or prmItemNo > 0 Then
                    If dao.UpdateOnlineItemMaster(DataGridView1.Rows(i).Cells(0).Value, j / 2, prmItemNo) Then
                        DataGridView1.Rows(i).Cells(j).Value = prmItemUnit
                        DataGridView1.Rows(i).Cells(j + 1).Value = prmItemNo
                    End If
                End If

                ''『口座』の選択
            ElseIf i = 3 Then
                Dim prmItemNo As String = 0
                Dim prmItemUnit As String = ""

                rowcnt = Me.DataGridView1.Rows(0).Cells.Count
                Dim f As New frmAccountList
                f.SetMode("Select")
                f.TopLevel = True
                f.ShowDialog()
                f.GetValue(prmItemNo, prmItemUnit)
                If prmItemUnit <> "" Or prmItemNo > 0 Then
                    If dao.UpdateOnlineItemMaster(DataGridView1.Rows(i).Cells(0).Value, j / 2, prmItemNo) Then
                        DataGridView1.Rows(i).Cells(j).Value = prmItemUnit
                        DataGridView1.Rows(i).Cells(j + 1).Value = prmItemNo
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        Dim i As Integer = DataGridView1.CurrentCell.RowIndex
        Dim j As Integer = DataGridView1.CurrentCell.ColumnIndex
        Dim dao As New ComDataProc

        ''項目列の数値以上(オンラインマスターは0,1のみ)
        If j > 1 And j < 12 Then
            ''「項目」削除
            If dao.UpdateOnlineItemMaster(DataGridView1.Rows(i).Cells(0).Value, j / 2, 0) Then
                DataGridView1.Rows(i).Cells(j).Value = ""
                DataGridView1.Rows(i).Cells(j + 1).Value = 0
            End If

        End If
    End Sub

    ''' <summary>
    ''' Posts the email and pass settings, table name, id, name and kubun as form fields to
    ''' upmaster.php under OnlineServiceUrl. Returns True only when the whole response, decoded as
    ''' UTF-8, equals chkLogin decoded the same way; an exception shows a message and falls through,
    ''' returning the Boolean default False.
    ''' </summary>
    Private Function UpdateWebDate(ByVal table As String, ByVal name As String, ByVal id As Integer, ByVal kubun As String) As Boolean
        Try
            Dim url As String = My.Settings.OnlineServiceUrl & "upmaster.php"
            Dim wc As New System.Net.WebClient()
            'クエリ文字列を指定
            Dim qs As New System.Collections.Specialized.NameValueCollection()

            qs.Add("userid", My.Settings.email)
            qs.Add("userpass", My.Settings.pass)
            qs.Add("dlt", kubun)
            qs.Add("tab", table)
            qs.Add("id", id)
            qs.Add("name", name)

            Dim byRslt As Byte() = wc.UploadValues(url, qs)
            wc.Dispose()
            '結果を取得
            Dim resLogin As String = System.Text.Encoding.UTF8.GetString(byRslt)
            Dim chkLogin As Byte() = {&H4F, &H4B}

            '結果を出力（大文字で"OK"ならTRUE)
            Console.Write(resLogin)

            If System.Text.Encoding.UTF8.GetString(byRslt) = System.Text.Encoding.UTF8.GetString(chkLogin) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            '例外が発生した時の処理
            MessageBox.Show("エラー発生" & ex.ToString)
        End Try
    End Function

    Private Sub btnOnlineUP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOnlineUP.Click
        ''オンラインマスターの同期
        If My.Settings.bLogin = False Then
            Dim f As New frmOnlineImport
            f.ShowDialog()
        End If

        If My.Settings.bLogin = False Then
            Exit Sub
        End If

        Dim ostg As String = ""
        Dim i As Integer
        Dim data As Short
        Dim stg As String = ""

        ''テーブル制御
        Dim ds = New DataSet
        Dim etsData = New DataTable
        Dim etsTable = New DataTable

        ''テーブルにオリジナルをコピー
        etsTable = CType(DataGridView1.DataSource, DataTable)
        ' Commits any pending edit on the bound table before Copy, so the snapshot holds current
        ' values.
        Me.BindingContext(etsTable).EndCurrentEdit()
        etsData = etsTable.Copy()

        ''処理中の項目を取得
        Dim irow As Integer = DataGridView1.CurrentRow.Index
        ''処理中の項目テーブル設定
        If irow = 0 Then
            stg = "item"
        ElseIf irow = 1 Then
            stg = "unit"
        ElseIf irow = 2 Then
            stg = "corp"
        ElseIf irow = 3 Then
            stg = "bank"
        End If

        Dim mcount As Long = etsData.Rows(irow).ItemArray.Length
        Dim dao As New ComDataProc


        Try
            ''アップロード制御
            While i < mcount - 3
                ostg = ""
                i = i + 2
                ''レコードがNULL以外のもの
                If Not etsData.Rows(irow)(i) Is System.DBNull.Value Then
                    ' Only the first slot sends "del"; the other slots send an empty kubun.
                    If i = 2 Then
                        ostg = "del"
                    End If
                    ' A failed upload sets data to 0 and exits; Exit Sub inside Try still runs
                    ' Finally, so flag 0 is written.
                    If Not UpdateWebDate(stg, etsData.Rows(irow)(i), etsData.Rows(irow)(i + 1), ostg) Then
                        MessageBox.Show("オンラインマスターの同期が失敗しました。")
                        data = 0
                        Exit Sub
                    End If
                    ' data becomes 1 once any non-null slot uploads; if every slot is null, it
                    ' stays 0.
                    data = 1
                End If
            End While

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            ''オンラインマスターの同期チェック更新
            If dao.UpdateOnlineItemMaster(etsData.Rows(irow)(0), 6, data) Then
                MessageBox.Show("オンラインマスターの同期が完了しました。")
                Call QueryOnlineMaster()
            End If

        End Try
    End Sub
End Class
