' Shows the rows of table M3 that have c20 = '30' in a grid and, depending on a mode string, lets
' the user add a row, edit rows in place, or pick one row to hand back to the caller. The caller
' sets the mode with SetMode before the form loads. Master_Load then sets which controls are
' visible for that mode and calls QueryMainDv, which reloads the grid and sets its read-only state
' and column layout. In Select mode, btnSelect_Click stores the chosen row's c1 and c2, which
' GetValue returns after the form closes.
Imports System.Data.OleDb
Public Class frmItemUnit

    Private cn As OleDbConnection
    Private da As OleDbDataAdapter
    ''' <summary>
    ''' Expected values are "Add", "Edit" and "Select". Any other string leaves control visibility
    ''' and the grid's ReadOnly setting as they were, but the grid still loads.
    ''' </summary>
    Private strMode As String = "Add"
    ''' <summary>
    ''' Set only at the end of Master_Load, so the rdbNew handler cannot rerun the load before the
    ''' first load has finished.
    ''' </summary>
    Private bLoadflg As Boolean
    Private iItemNo As String
    Private strName As String
    Private CONNSTRING As String = CommonString.strCon
    ''' <summary>
    ''' Master_Load reads strMode only when it runs, so call this before the form is shown.
    ''' </summary>
    Public Sub SetMode(ByVal pMode As String)
        strMode = pMode
    End Sub
    ''' <summary>
    ''' Returns what btnSelect_Click stored. If the form closed any other way, both outputs stay
    ''' Nothing.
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
            ' Moves the grid up 40 pixels into the space left by the hidden input controls.
            Me.DataGridView1.Location = New System.Drawing.Point(Me.DataGridView1.Location.X, _
                                                                 Me.DataGridView1.Location.Y - 40)
        End If
        QueryMainDv()
        bLoadflg = True
    End Sub


    Private Sub btnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommit.Click
        ' Pushes a pending cell edit into the DataTable so that row's RowState becomes Modified
        ' before the scan below.
        Me.BindingContext(DataGridView1.DataSource).EndCurrentEdit()
        Dim bTrans As Boolean
        Dim myDs As New DataSet
        Dim dtbl As DataTable = CType(DataGridView1.DataSource, DataTable)

        ' Grid columns 0 to 4 are c1 to c5 in the SELECT order used by QueryMainDv. Each modified
        ' row gets its own UPDATE on cn, the connection QueryMainDv created.
        For idx As Integer = 0 To dtbl.Rows.Count - 1
            If dtbl.Rows(idx).RowState = DataRowState.Modified Then
                'MODIFY
                ' 値が書き換えられた行を検出
                Try
                    cn.Open()
                    '   UPDATE文を生成します。
                    Dim strSQL As String
                    strSQL = "UPDATE M3 SET c2 = ?,c3=?"
                    strSQL = strSQL & ",c4=?,c5=?"
                    strSQL = strSQL & " WHERE c20 = '30' and c1 = ?"
                    Dim cmd As New OleDbCommand(strSQL, cn)
                    ' OleDb placeholders are positional, so parameters must be added in the order
                    ' of the ? marks: c2, c3, c4, c5, then c1 for the WHERE clause.
                    cmd.Parameters.AddWithValue("@c2", dtbl.Rows(idx).Item(1))
                    cmd.Parameters.AddWithValue("@c3", dtbl.Rows(idx).Item(2))
                    cmd.Parameters.AddWithValue("@c4", dtbl.Rows(idx).Item(3))
                    cmd.Parameters.AddWithValue("@c5", dtbl.Rows(idx).Item(4))
                    cmd.Parameters.AddWithValue("@c1", dtbl.Rows(idx).Item(0))

                    cmd.ExecuteNonQuery()
                    cn.Close()
                    bTrans = True
                Catch ex As Exception
                    cn.Close()
                    MessageBox.Show("保存できませんした。エラー発生:" + ex.Message, "保存処理エラー")

                    Exit Sub
                End Try


            End If

        Next

        ' True only if at least one UPDATE ran, so committing with no edited rows shows nothing.
        If bTrans Then
            MessageBox.Show("保存に成功しました。", "保存処理")
        End If

    End Sub
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        If DataGridView1.CurrentRow Is Nothing Then
            Exit Sub
        End If
        Dim dtbl As DataTable = CType(DataGridView1.DataSource, DataTable)
        ' The grid row index is used directly as the DataTable row index. This works because
        ' QueryMainDv disables column sorting.
        Dim idx As Integer = DataGridView1.CurrentRow.Index
        '項目番号を求める
        iItemNo = dtbl.Rows(idx).Item(0)
        '項目名称
        strName = dtbl.Rows(idx).Item(1)
        Me.Close()
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Both fields are required. The display order is not checked to be numeric here.
        If txtCatgory.Text = "" Then
            MessageBox.Show("登録項目を入力してください", "登録不可")
            Exit Sub
        End If
        If txtOrder.Text = "" Then
            MessageBox.Show("表示順を入力してください", "登録不可")
            Exit Sub
        End If
        Dim cms As OleDbCommand
        Dim records As OleDbDataReader
        Dim strSQL As String
        Dim wHl As String
        Dim mon As String
        mon = Today.Month
        ' Pads the month to two digits, e.g. 3 becomes "03". The day is not padded, so day 5 gives
        ' ".../03/5".
        mon = IIf(Len(mon) < 2, "0" & mon, mon)
        '実行日の取得。
        Dim dte As String = Today.Year & "/" & _
                   mon & "/" & Today.Day
        ' Any existing c20 = '30' row with the same c2 blocks the insert as a duplicate.
        Try
            'コネクション・インスタンスの生成
            cn = New OleDbConnection(CONNSTRING)
            '  オープン
            cn.Open()
            '  レコードセットオブジェクトの指定

            strSQL = "SELECT * FROM M3 where c20='30' and c2 = ?"
            strSQL = strSQL & " Order by c5"

            '   SELECT文を準備
            cms = New OleDbCommand(strSQL, cn)
            cms.Parameters.AddWithValue("@c2", txtCatgory.Text)
            '   コマンドの実行
            records = cms.ExecuteReader
            '  レコードの取得
            If records.Read = True Then
                records.Close()
                cn.Close()
                MessageBox.Show("同じ名称の基本項目が登録されているので、2重登録は不可です。", "登録不可")
                Exit Sub
            End If
            records.Close()
            ' c3 gets True written into the SQL text, c4 the date string, and c20 the fixed '30'.
            ' c2 and c5 are parameters added in placeholder order.
            strSQL = "INSERT  INTO M3(c2,c3,c4,c5,c20) VALUES(?," & _
                True & ",'" & dte & "',?,'" & _
                "30" & "')"
            '   INSERT文を準備します。
            cms = New OleDbCommand(strSQL, cn)
            cms.Parameters.AddWithValue("@c2", txtCatgory.Text)
            cms.Parameters.AddWithValue("@c5", txtOrder.Text)
            '   INSERT文を実行します。
            cms.ExecuteNonQuery()
            cn.Close()
            ' Reloads so the new row appears. This also replaces cn with a fresh connection.
            QueryMainDv()
            txtCatgory.Text = ""
            txtOrder.Text = ""
        Catch ex As Exception
            ' records is still Nothing if the failure came before ExecuteReader.
            If records IsNot Nothing Then records.Close()
            If cn IsNot Nothing Then cn.Close()
            MessageBox.Show(ex.Message, "エラー通知")
        End Try

    End Sub

    ''' <summary>
    ''' Creates a new connection on each call and keeps it in cn for btnCommit_Click. Column
    ''' settings below index columns 0 to 4 by the SELECT list, with c1 hidden.
    ''' </summary>
    Private Sub QueryMainDv()
        Dim myDs As New DataSet("M3")
        myDs.Clear()
        DataGridView1.DataSource = myDs
        cn = New OleDbConnection(CONNSTRING)
        cn.Open()
        Dim strSQL As String = "SELECT c1,c2,c3,c4,c5 FROM M3 where c20='30'"
        strSQL = strSQL & " Order by c5"
        da = New OleDbDataAdapter(strSQL, cn)
        da.Fill(myDs, "M3")
        cn.Close()
        DataGridView1.DataSource = myDs.Tables("M3")
        If (strMode = "Add") Or _
            (strMode = "Select") Then
            DataGridView1.ReadOnly = True
        End If
        If strMode = "Edit" Then
            DataGridView1.ReadOnly = False
        End If
        DataGridView1.RowHeadersWidth = 25
        DataGridView1.Columns(0).Visible = False
        DataGridView1.Columns(1).HeaderText = "項目単位名称"
        DataGridView1.Columns(1).Width = 120
        DataGridView1.Columns(2).HeaderText = "使用状態"
        DataGridView1.Columns(3).HeaderText = "項目設定日"
        DataGridView1.Columns(4).HeaderText = "表示順"
        DataGridView1.Columns(4).Width = 50

        If strMode = "Select" Then
            DataGridView1.Columns(1).Width = 266
            DataGridView1.Columns(2).Visible = False
            DataGridView1.Columns(3).Visible = False
            DataGridView1.Columns(4).Visible = False
            ' Narrows the grid and the form by 120 pixels each time this runs in Select mode.
            DataGridView1.Width = DataGridView1.Width - 120
            Me.Width = Me.Width - 120
        End If

        '項目の並び替え禁止
        Dim i As Integer
        ' Blocking sorting keeps grid order equal to DataTable order, which btnSelect_Click relies
        ' on.
        For i = 0 To 4
            DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

    End Sub

    ''' <summary>
    ''' Handles both radio buttons. A change fires for the button being unchecked as well, but only
    ''' the checked button's branch runs. Edit reloads at any time, while Add waits until bLoadflg
    ''' is set.
    ''' </summary>
    Private Sub rdbNew_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbNew.CheckedChanged, rdbEdit.CheckedChanged
        If rdbEdit.Checked Then
            strMode = "Edit"
            Master_Load(sender, e)
        End If
        If rdbNew.Checked And bLoadflg Then
            strMode = "Add"
            Master_Load(sender, e)
        End If
    End Sub

End Class
