' Lists M3 rows where c20 is '40' in a grid and adapts the form to one of three modes set through
' SetMode: "Add" inserts new rows, "Edit" writes grid edits back, and "Select" returns the chosen
' row to the caller through GetValue. Master_Load sets which controls are visible for the mode and
' then calls QueryMainDv, which reopens the shared connection, refills the grid and sets up its
' columns. The radio buttons switch between Add and Edit by changing strMode and running
' Master_Load again, which also reloads the data.
Imports System.Data.OleDb
Public Class frmAccountList
    Dim cn As OleDbConnection
    Dim da As OleDbDataAdapter
    Dim strMode As String = "Add"
    '   Edit    Select
    Dim bLoadflg As Boolean
    Dim iItemNo As String
    Dim strName As String
    Dim CONNSTRING As String = CommonString.strCon

    ''' <summary>
    ''' Takes effect only if called before the form loads, because Master_Load reads strMode to
    ''' choose the layout.
    ''' </summary>
    Public Sub SetMode(ByVal pMode As String)
        strMode = pMode
    End Sub
    ''' <summary>
    ''' Returns the c1 and c2 values stored by btnSelect_Click; if the form closed without a
    ''' selection, the fields are still unset.
    ''' </summary>
    Public Sub GetValue(ByRef pItemNo As String, ByRef pName As String)
        pItemNo = iItemNo
        pName = strName
    End Sub
    Private Sub Master_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If strMode = "Add" Then
            txtCatgory.Visible = True
            txtOrder.Visible = True
            Label1.Visible = True
            Label2.Visible = True
            btnSave.Visible = True
            btnCommit.Visible = False
            btnSelect.Visible = False
            grMode.Visible = True
            rdbEdit.Visible = True
            rdbNew.Visible = True
        ElseIf strMode = "Edit" Then
            txtCatgory.Visible = False
            txtOrder.Visible = False
            Label1.Visible = False
            Label2.Visible = False
            btnSave.Visible = False
            btnCommit.Visible = True
            btnSelect.Visible = False
        ElseIf strMode = "Select" Then
            txtCatgory.Visible = False
            txtOrder.Visible = False
            Label1.Visible = False
            Label2.Visible = False
            btnSave.Visible = False
            btnCommit.Visible = False
            btnSelect.Visible = True
            grMode.Visible = False
            rdbEdit.Visible = False
            rdbNew.Visible = False
            ' Moves the grid up 30 pixels to fill the space left by the hidden radio group; this
            ' happens on every load in Select mode.
            DataGridView1.Location = New System.Drawing.Point(DataGridView1.Location.X, DataGridView1.Location.Y - 30)
        End If

        QueryMainDv()
        bLoadflg = True
    End Sub

    Private Sub btnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommit.Click
        ' Pushes any cell edit still in progress into the DataTable, so that row is marked
        ' Modified before the loop checks RowState.
        Me.BindingContext(DataGridView1.DataSource).EndCurrentEdit()
        Dim bCommitflg As Boolean
        Dim iCheck As DataSet = New DataSet
        Dim iCheckDt As DataTable = CType(DataGridView1.DataSource, DataTable)
        Dim i As Integer


        For i = 0 To iCheckDt.Rows.Count - 1
            If iCheckDt.Rows(i).RowState = DataRowState.Modified Then
                Dim SQL As String
                Dim cmd As OleDbCommand

                Try
                    ' Uses the connection created by the last QueryMainDv call, opening and
                    ' closing it once for each changed row.
                    cn.Open()
                    SQL = "UPDATE M3 SET c2 = ?,c3=?"
                    SQL = SQL & ",c4=?,c5=?"
                    SQL = SQL & " WHERE c20 = '40' and c1 = ?"
                    cmd = New OleDb.OleDbCommand(SQL, cn)
                    ' OleDb matches "?" placeholders by position, not by name, so these must come
                    ' in SET order (c2 to c5) with the key c1 (Item 0) last.
                    cmd.Parameters.AddWithValue("?", iCheckDt.Rows(i).Item(1))
                    cmd.Parameters.AddWithValue("?", iCheckDt.Rows(i).Item(2))
                    cmd.Parameters.AddWithValue("?", iCheckDt.Rows(i).Item(3))
                    cmd.Parameters.AddWithValue("?", iCheckDt.Rows(i).Item(4))
                    cmd.Parameters.AddWithValue("?", iCheckDt.Rows(i).Item(0))
                    cmd.ExecuteNonQuery()
    
                    cn.Close()
                    bCommitflg = True

                Catch ex As Exception
                    cn.Close()
                    MessageBox.Show("保存できませんした。エラー発生:" & ex.Message, _
                        "保存処理エラー")
                    ' Stops at the first failure; rows already updated stay saved and no success
                    ' message is shown.
                    Exit Sub

                End Try
            End If
        Next
        ' The success message appears only if at least one Modified row was written; with no
        ' changes nothing is shown.
        If bCommitflg = True Then
            MessageBox.Show("保存に成功しました。", "保存処理")
        End If

    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        If DataGridView1.CurrentRow Is Nothing Then Return
        Dim iCheckDt As DataTable = CType(DataGridView1.DataSource, DataTable)
        ' The grid row index can be used as the DataTable row index because QueryMainDv turns off
        ' column sorting, so both keep the same order.
        Dim i As Integer = DataGridView1.CurrentRow.Index
        iItemNo = iCheckDt.Rows(i).Item(0)
        strName = iCheckDt.Rows(i).Item(1)
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If txtCatgory.Text = "" Then
            MessageBox.Show("登録項目を入力してください", "登録不可")
            Exit Sub
        End If
        If txtOrder.Text = "" Then
            MessageBox.Show("表示順を入力してください", "登録不可")
            Exit Sub
        End If

        Dim SQL As String
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim dtstrD As String
        Dim dtstrM As String = Month(Today)
        ' Pads the month to two digits but not the day, so month 3 and day 5 give "/03/5".
        dtstrM = IIf(Len(dtstrM) < 2, "0" & dtstrM, dtstrM)
        Dim dtstr As String = Year(Today) & "/" & dtstrM & "/" & DateAndTime.Day(Today)

        Try
            'コネクション生成・接続
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            '検索する
            SQL = "SELECT * FROM M3 where c20='40' and c2 = ?"
            'Order by
            SQL = SQL & " Order by c5"
            cmd = New OleDbCommand(SQL, cn)
            cmd.Parameters.AddWithValue("?", txtCatgory.Text)
            dr = cmd.ExecuteReader()

            ' Any existing row with the same c2 under c20 '40' blocks the insert, so names stay
            ' unique within this list.
            If dr.Read Then
                'すでに行が存在した
                dr.Close()
                cn.Close()
                MessageBox.Show("同じ名称の基本項目が登録されているので、2重登録は不可です。", "登録不可")
                Exit Sub
            End If

            'すでに行が存在しなかった：INSERT
            dr.Close()
            ' The Boolean True is joined into the SQL as its text form, and the date string is
            ' inserted as a quoted literal; only c2 and c5 are passed as parameters.
            SQL = "INSERT " & _
                    " INTO M3(c2,c3,c4,c5,c20)" & _
                    " VALUES(?," & _
                    True & ",'" & _
                    dtstr & "'," & _
                    "?,'40')"
            cmd = New OleDbCommand(SQL, cn)
            cmd.Parameters.AddWithValue("?", txtCatgory.Text)
            cmd.Parameters.AddWithValue("?", txtOrder.Text)
            cmd.ExecuteNonQuery()

            cn.Close()
            QueryMainDv()   '一覧のデータビューアのデータソースをロードし直す   
            txtCatgory.Text = ""
            txtOrder.Text = ""
        Catch ex As Exception
            ' dr is still Nothing if the failure happened before ExecuteReader, which is why it is
            ' checked first.
            If dr IsNot Nothing Then dr.Close()
            If cn IsNot Nothing Then cn.Close()
            MessageBox.Show(ex.Message, _
                "エラー通知")
            Exit Sub
        End Try
    End Sub

    Private Sub QueryMainDv()
        Dim rss As DataSet = New DataSet("M3")
        rss.Clear()
        ' Binds the grid to an empty DataSet first, which drops the old table binding before the
        ' refill.
        DataGridView1.DataSource = rss

        cn = New OleDb.OleDbConnection(CONNSTRING)
        cn.Open()
        Dim strSQL As String = "SELECT c1,c2,c3,c4,c5 FROM M3 where c20='40'"
        'Order by
        strSQL = strSQL & " Order by c5"
        da = New OleDb.OleDbDataAdapter(strSQL, cn)
        ' Columns 0 to 4 of the filled table follow the SELECT list c1 to c5; the column setup
        ' below and the Item indexes used elsewhere rely on this order.
        da.Fill(rss, "M3")
        cn.Close()

        DataGridView1.DataSource = rss.Tables("M3")

        If strMode = "Add" Or strMode = "Select" Then
            DataGridView1.ReadOnly = True
        End If
        If strMode = "Edit" Then
            DataGridView1.ReadOnly = False
        End If

        DataGridView1.RowHeadersWidth = 25
        DataGridView1.Columns(0).Visible = False
        DataGridView1.Columns(1).HeaderText = "口座名称"
        DataGridView1.Columns(1).Width = 180
        DataGridView1.Columns(2).HeaderText = "使用状態"
        DataGridView1.Columns(2).Width = 60
        DataGridView1.Columns(3).HeaderText = "設定日"
        DataGridView1.Columns(3).Width = 80
        DataGridView1.Columns(4).HeaderText = "表示順"
        DataGridView1.Columns(4).Width = 50

        If strMode = "Select" Then
            DataGridView1.Columns(1).Width = 266
            DataGridView1.Columns(2).Visible = False
            DataGridView1.Columns(3).Visible = False
            DataGridView1.Columns(4).Visible = False
            ' Shrinks the grid and the form by 120 pixels each time this runs in Select mode.
            DataGridView1.Width = DataGridView1.Width - 120
            Me.Width = Me.Width - 120
        End If

        Dim i As Integer
        For i = 0 To 4
            ' Sorting is turned off so that grid row order always matches DataTable row order,
            ' which btnSelect_Click depends on.
            DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next i

    End Sub

    ''' <summary>
    ''' Handles both radio buttons; a switch fires it once for each button, but only the button that
    ''' is now checked acts, and each switch reloads the layout and the data.
    ''' </summary>
    Private Sub rdbNew_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbEdit.CheckedChanged, rdbNew.CheckedChanged

        If rdbEdit.Checked = True Then
            Me.strMode = "Edit"
            Me.Master_Load(sender, e)
        End If
        If rdbNew.Checked = True And bLoadflg = True Then
            Me.strMode = "Add"
            Me.Master_Load(sender, e)
        End If

    End Sub
End Class
