' A Windows form that lists GIFT records for one year, filtered by direction (the two kubun
' values) and by prefix searches on goods and name, and shows the year's totals for each
' direction. Every reload runs QueryMainDv and then QuerySum; both read nupYear, the two
' checkboxes and the search boxes, and both reassign the shared cn. Adding and editing happen in a
' modal frmGiftSub, after which the form reloads. Printing sends the grid to PrintControl1 at
' CONSTPAGE rows per page. iGridRow and iPageNumber carry the position from one PrintPage event to
' the next, so btnPrint_Click must set them before printing starts.
Imports System.Data.OleDb
Public Class frmGift

    'ADO用変数設定
    Private cn As OleDbConnection
    ''' <summary>
    ''' A new adapter is assigned on every QueryMainDv call; it holds the positional parameters for
    ''' the current filter.
    ''' </summary>
    Private da As OleDbDataAdapter

    Private strMode As String = "Add"

    Private bLoadflg As Boolean

    Private iItemNo As String
    Private strName As String
    Private strKubun As String

    ''' <summary>
    ''' Copied from CommonString.strCon when the form instance is created, so later changes to that
    ''' value do not reach an open form.
    ''' </summary>
    Private CONNSTRING As String = CommonString.strCon


    '印刷制御
    Private iPageNumber As Integer
    ''' <summary>
    ''' Index of the next grid row to print. It persists across PrintPage calls and is reset only in
    ''' btnPrint_Click.
    ''' </summary>
    Private iGridRow As Integer
    ''' <summary>
    ''' Rows per printed page. The page count in btnPrint_Click and the break in PrintReport both
    ''' use it, so the two stay in step.
    ''' </summary>
    Private CONSTPAGE As Integer = 25

    Private autoCompList As AutoCompleteStringCollection

    Private Sub frmPerson_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load

        ' The year must be set before the first query, because the date bounds come from nupYear.
        nupYear.Value = Today.Year
        QueryMainDv()
        '合計取得
        QuerySum()

        bLoadflg = True

        '予測変換設定
        autoCompList = New AutoCompleteStringCollection()
        txtQgoods.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        txtQgoods.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtQgoods.AutoCompleteCustomSource = autoCompList
        ' Any exception while loading keywords is caught and ignored, which leaves autoCompList
        ' with whatever rows were added before the failure.
        Try
            Dim ds As New DataSet
            Dim dbPro As New ComDataProc
            Dim ii As Integer
            ds = dbPro.GetKeyWorld()
            If Not ds Is Nothing Then
                While ii < ds.Tables(0).Rows.Count
                    ' Only the first column of each keyword row becomes a suggestion.
                    autoCompList.Add(ds.Tables(0).Rows(ii).Item(0).ToString)
                    ii = ii + 1
                End While
            End If
        Catch ex As Exception
        End Try
    End Sub
    'メインデータグリッドビュー更新
    Private Sub QueryMainDv()
        Dim ds As New DataSet("M4")
        Dim strSQL As String

        ds.Clear()
        ' Binding an empty DataSet first detaches the grid from the previous table before the new
        ' one is filled.
        DataGridView1.DataSource = ds

        '新しいデータセット作成
        cn = New OleDbConnection(CONNSTRING)
        cn.Open()
        ' The seven columns are selected in a fixed order, and the column indexes used for
        ' styling, editing and printing below depend on that order.
        strSQL = "SELECT id,kubun,senddate,name,goods,amount,mem FROM GIFT where "
        strSQL = strSQL & " senddate >= ?"
        strSQL = strSQL & " and senddate < ?"
        ' When both boxes are checked, or neither is, no kubun condition is added and every row in
        ' the year is returned.
        If chkGift.Checked And chkRecive.Checked = True Then
        ElseIf chkGift.Checked Then
            strSQL = strSQL & " and kubun = '贈り物'"

        ElseIf chkRecive.Checked Then
            strSQL = strSQL & " and kubun = '頂き物'"
        End If

        If txtQgoods.Text <> "" Then
            ' The value is bound with a trailing %, so the match is a prefix: "tea" becomes "tea%"
            ' and matches "teapot".
            strSQL = strSQL & " and goods  like ? "
        End If
        If txtQname.Text <> "" Then
            strSQL = strSQL & " and name  like ?"
        End If
        ' Sorts by the third selected column, senddate.
        strSQL = strSQL & " order by 3 "
        da = New OleDbDataAdapter(strSQL, cn)
        ' OLE DB ignores parameter names and fills the ? markers by position, so the year bounds,
        ' the goods value and the name value are added in the order the markers were appended above.
        da.SelectCommand.Parameters.AddWithValue("@from", nupYear.Value & "/01/01")
        ' Addition binds tighter than &, so for 2023 the bounds are "2023/01/01" and "2024/01/01",
        ' a half-open range that covers the whole year.
        da.SelectCommand.Parameters.AddWithValue("@to", nupYear.Value + 1 & "/01/01")
        If txtQgoods.Text <> "" Then
            da.SelectCommand.Parameters.AddWithValue("@goods", txtQgoods.Text & "%")
        End If
        If txtQname.Text <> "" Then
            da.SelectCommand.Parameters.AddWithValue("@name", txtQname.Text & "%")
        End If

        da.Fill(ds, "GIFT")

        cn.Close()

        'データグリッドビューにデータセットをバインドします
        DataGridView1.DataSource = ds.Tables("GIFT")
        DataGridView1.ReadOnly = False
        DataGridView1.RowHeadersWidth = 25

        'データグリッドビューの表示カラムスタイルを変更します
        DataGridView1.Columns(0).Visible = False

        DataGridView1.Columns(1).HeaderText = "区分"
        DataGridView1.Columns(1).Width = 60

        DataGridView1.Columns(2).HeaderText = "日付"
        DataGridView1.Columns(2).Width = 80

        DataGridView1.Columns(3).HeaderText = "相手"
        DataGridView1.Columns(3).Width = 180

        DataGridView1.Columns(4).HeaderText = "商品"
        DataGridView1.Columns(4).Width = 180

        DataGridView1.Columns(5).HeaderText = "金額"
        DataGridView1.Columns(5).Width = 100
        DataGridView1.Columns(5).DefaultCellStyle.Format = "c"

        DataGridView1.Columns(6).HeaderText = "備考"
        DataGridView1.Columns(6).Width = 250

        ' Only columns 0 to 4 are made non-sortable, so amount and remarks keep their existing
        ' sort mode.
        For ii As Integer = 0 To 4
            DataGridView1.Columns(ii).SortMode = DataGridViewColumnSortMode.NotSortable
        Next ii
    End Sub

    ''' <summary>
    ''' Opens frmGiftSub in "Ins" mode. Whatever the dialog returns, the grid and totals are
    ''' reloaded.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim f2 As New frmGiftSub()
        f2.TopLevel = True
        f2.SetKubun("Ins")
        f2.ControlBox = False
        f2.Text = ""
        If f2.ShowDialog() = Windows.Forms.DialogResult.OK Then
        Else
        End If
        QueryMainDv()
        QuerySum()
        f2.BringToFront()
    End Sub

    ''' <summary>
    ''' Walks the bound table and writes each Modified row with its own command. The values are
    ''' bound by position: Item(1) to Item(9) first, then the id from Item(0). It reuses cn from the
    ''' last query. The first failure shows a message and returns, and rows already written stay
    ''' written.
    ''' </summary>
    Private Sub btnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim updSucccess As Boolean
        Dim dataset As New DataSet
        Dim dataTbl As DataTable
        'データセットを取得する
        dataTbl = DataGridView1.DataSource

        For ii As Integer = 0 To dataTbl.Rows.Count - 1
            'レコードが更新状態ならばUpdate
            If dataTbl.Rows(ii).RowState = DataRowState.Modified Then
                Try
                    '列ごとに行データを取得する
                    Dim strUpdate As String
                    cn.Open()
                    strUpdate = "UPDATE M4 SET name = ?,relation=?"
                    strUpdate = strUpdate & ",birthdate=?,age=?"
                    strUpdate = strUpdate & ",tel=?,email=?"
                    strUpdate = strUpdate & ",postcode=?"
                    strUpdate = strUpdate & ",addr=?,disporder=?"
                    strUpdate = strUpdate & " WHERE kubun = 'F' and id = ?"

                    'ＤＢ更新
                    Dim cmd As New OleDbCommand(strUpdate, cn)
                    For iCol As Integer = 1 To 9
                        cmd.Parameters.AddWithValue("@p" & iCol, dataTbl.Rows(ii).Item(iCol))
                    Next iCol
                    cmd.Parameters.AddWithValue("@id", dataTbl.Rows(ii).Item(0))
                    cmd.ExecuteNonQuery()
                    cn.Close()
                    updSucccess = True
                Catch ex As Exception
                    cn.Close()
                    MessageBox.Show("保存できませんした。エラー発生:" & ex.Message, "保存処理エラー")
                    Exit Sub
                End Try
            End If

        Next ii
        ' The success message appears only if at least one row was written.
        If updSucccess = True Then
            MessageBox.Show("保存に成功しました。", "保存処理")

        End If
    End Sub

    Private Sub btnQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery.Click
        QueryMainDv()
        QuerySum()
    End Sub

    ''' <summary>
    ''' Runs one SUM query for each checked box, over the same year range as the main query. A total
    ''' whose box is unchecked keeps its previous text.
    ''' </summary>
    Private Sub QuerySum()
        Dim strSQL As String = ""
        Try

            If chkGift.Checked Then
                strSQL = " SELECT sum(amount) FROM GIFT where "
                strSQL = strSQL & " senddate >= ?"
                strSQL = strSQL & " and senddate < ?"

                strSQL = strSQL & " and kubun = '贈り物'"
                cn = New OleDbConnection(CONNSTRING)
                cn.Open()


                Dim cmd As New OleDbCommand(strSQL, cn)
                cmd.Parameters.AddWithValue("@from", nupYear.Value & "/01/01")
                cmd.Parameters.AddWithValue("@to", nupYear.Value + 1 & "/01/01")
                Dim reader As OleDbDataReader
                Dim iiTotal As Integer
                reader = cmd.ExecuteReader()
                If reader.Read Then
                    ' SUM over no rows returns DBNull, which is shown as 0 here.
                    iiTotal = IIf(reader.Item(0) Is DBNull.Value, 0, reader.Item(0))

                    txtSendSum.Text = Format(iiTotal, "c")
                End If
                cn.Close()
                reader.Close()
            End If
            If chkRecive.Checked Then
                strSQL = " SELECT sum(amount) FROM GIFT where "
                strSQL = strSQL & " senddate >= ?"
                strSQL = strSQL & " and senddate < ?"

                strSQL = strSQL & " and kubun = '頂き物'"

                cn = New OleDbConnection(CONNSTRING)
                cn.Open()


                Dim cmd As New OleDbCommand(strSQL, cn)
                cmd.Parameters.AddWithValue("@from", nupYear.Value & "/01/01")
                cmd.Parameters.AddWithValue("@to", nupYear.Value + 1 & "/01/01")
                Dim reader As OleDbDataReader
                Dim iiTotal As Integer
                reader = cmd.ExecuteReader()
                If reader.Read Then
                    iiTotal = IIf(reader.Item(0) Is DBNull.Value, 0, reader.Item(0))

                    txtReciveSum.Text = Format(iiTotal, "c")
                End If
                cn.Close()
                reader.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmGiftSub for the id in the current row. Only the grid is reloaded afterwards, not
    ''' the totals.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        Dim iId As Integer
        iId = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(0).Value
        If iId > 0 Then
            Dim f2 As New frmGiftSub()
            f2.SetParm(iId)
            f2.ShowDialog()
            QueryMainDv()
        End If
    End Sub

    ''' <summary>
    ''' A value of "V" makes btnPrint_Click show a preview. Any other value, including none, prints
    ''' directly.
    ''' </summary>
    Public Sub SetKubun(pValue As String)
        strKubun = pValue
    End Sub

    Public Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Printing restarts from the first grid row. The query is rerun so the output matches the
        ' current filters.
        iGridRow = 0
        btnQuery_Click(sender, e)
        Dim iPrintRowCount As Integer = 0
        '印刷件数をカウント
        iPrintRowCount = iPrintRowCount + DataGridView1.Rows.Count
        If iPrintRowCount = 0 Then
            Exit Sub
        End If

        If iPrintRowCount > 0 Then
            ' Division rounded up: 30 rows give 2 pages, and so do 50.
            iPageNumber = (iPrintRowCount + CONSTPAGE - 1) \ CONSTPAGE
        End If

        If strKubun = "V" Then
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        Else
            PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController ' a preview leaves its own on the document
            PrintDocument1.Print()
        End If
    End Sub

    ''' <summary>
    ''' Called once per page. Each call reloads the template, fills Table1 from iGridRow onward
    ''' until CONSTPAGE data rows are written or the grid ends, counts one page off iPageNumber, and
    ''' sets HasMorePages while pages remain.
    ''' </summary>
    Public Sub PrintReport(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try
            If iPageNumber >= 1 Then
                PrintControl1.OpenFile("Report\Gift.rpr")
                PrintControl1.SetText("PrintDay", CStr(Today))
                PrintControl1.SetText("Year", nupYear.Value & "年")
                ' iPrintRow starts at 0 on every page. Table row 0 is the header slot, and data
                ' goes to rows 1 to CONSTPAGE.
                Dim iPrintRow As Integer
                Dim strPrint As String
                Dim iColPrint As Integer

                While iGridRow <= DataGridView1.Rows.Count - 1
                    iColPrint = 1
                    ' Headers are written only while the first grid row is printed, so they appear
                    ' on the first page only.
                    If iGridRow = 0 Then
                        '列
                        For iiCol As Integer = 0 To DataGridView1.ColumnCount - 1
                            'Visible=Falseの場合は印字しないよう制御
                            If DataGridView1.Columns(iiCol).Visible = True Then

                                strPrint = DataGridView1.Columns(iiCol).HeaderText
                                PrintControl1.SetTableCellText("Table1", iPrintRow, iColPrint - 1, strPrint)
                                iColPrint = iColPrint + 1
                            End If

                        Next iiCol
                    End If
                    strPrint = ""
                    iPrintRow = iPrintRow + 1

                    'データセット設定
                    iColPrint = 1
                    For iiCol As Integer = 0 To DataGridView1.ColumnCount - 1
                        'Visible=Falseの場合は印字しないよう制御
                        If DataGridView1.Columns(iiCol).Visible = True Then
                            ' A null cell prints as 0. A numeric value in any column after the
                            ' first is rounded through CLng and printed as currency.
                            strPrint = IIf(DataGridView1.Rows(iGridRow).Cells(iiCol).Value Is DBNull.Value, 0, DataGridView1.Rows(iGridRow).Cells(iiCol).Value)
                            If iiCol > 0 And IsNumeric(strPrint) Then
                                strPrint = Format(CLng(strPrint), "C")
                            End If

                            PrintControl1.SetTableCellText("Table1", iPrintRow, iColPrint - 1, strPrint)
                            iColPrint = iColPrint + 1
                        End If

                    Next iiCol
                    iGridRow = iGridRow + 1

                    ' After the 25th data row the loop stops, and iGridRow keeps the position for
                    ' the next PrintPage call.
                    If iPrintRow = CONSTPAGE Then
                        Exit While
                    End If
                End While
                iPageNumber = iPageNumber - 1
            End If

            If iPageNumber > 0 Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                ' Clearing iPageNumber to 0 makes any further call skip the fill block.
                iPageNumber = 0
            End If

            Dim g As Graphics = e.Graphics
            PrintControl1.PrintPage(g)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Edits the selected row in frmGiftSub. With no current row, nothing happens.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If DataGridView1.CurrentRow Is Nothing Then
            Exit Sub
        End If
        Dim iId As Integer
        iId = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(0).Value
        If iId > 0 Then
            Dim f2 As New frmGiftSub()
            f2.TopLevel = True
            ' Places the dialog 100 pixels in from this form's right edge and 80 pixels up from
            ' its bottom edge.
            f2.Location = New Point(Me.Location.X + Me.Width - f2.Width - 100, Me.Location.Y + Me.Height - f2.Height - 80)
            f2.ControlBox = False
            f2.SetParm(iId)
            f2.Text = ""
            If f2.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Else

            End If
            QueryMainDv()
            QuerySum()
            f2.BringToFront()
        End If
        QueryMainDv()
        QuerySum()
    End Sub

    ''' <summary>
    ''' Asks for confirmation. Answering No cancels the removal from the grid. Answering Yes deletes
    ''' the database row by its id through ComDataProc before the grid removes the row.
    ''' </summary>
    Private Sub DataGridView1_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles DataGridView1.UserDeletingRow
        If MessageBox.Show("本当に削除しますか？", "行の削除", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
            e.Cancel = True
            Exit Sub
        End If

        Dim comDbPro As New ComDataProc
        comDbPro.DelGift(e.Row.Cells(0).Value)

    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' OrElse short-circuits, so the base key handling runs only when ProcessDeleteKey returns
        ' False.
        Return ProcessDeleteKey(DataGridView1, keyData, AddressOf DataGridView1_UserDeletingRow) OrElse MyBase.ProcessCmdKey(msg, keyData)
    End Function
End Class
