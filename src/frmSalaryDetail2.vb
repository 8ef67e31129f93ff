' Lists the t_salary_mas rows whose c6 is 1 in a grid, ordered by c5, in one of three modes that
' SetMode sets before the form is shown. In Add mode two text boxes insert a new row after a
' duplicate-name check. In Edit mode the grid is editable and changed rows are written back. In
' Select mode the user picks a row, which the caller reads through GetValue after the form closes.
' Master_Load applies the mode and calls QueryMainDv, which reloads the grid and replaces the
' shared connection cn that btnCommit_Click then reuses.
Option Explicit On 
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms


Public Class frmSalaryDetail2

    Dim cn As OleDbConnection
    Dim da As OleDbDataAdapter
    ''' <summary>
    ''' Recognised values are "Add", "Edit" and "Select"; the radio buttons switch between the first
    ''' two at run time.
    ''' </summary>
    Dim strMode As String = "Add"
    ''' <summary>
    ''' Set only after the first Master_Load finishes, so the rdbNew branch of the radio handler
    ''' cannot rerun the load before then.
    ''' </summary>
    Dim bLoadflg As Boolean
    ''' <summary>
    ''' Holds column 0 (c1) of the chosen row; stays Nothing until btnSelect_Click sets it.
    ''' </summary>
    Dim iItemNo As String
    Dim strName As String
    Dim CONNSTRING As String = CommonString.strCon

    Public Sub SetMode(ByVal pMode As String)
        strMode = pMode
    End Sub

    ''' <summary>
    ''' Returns Nothing in both arguments if the form closed without a selection.
    ''' </summary>
    Public Sub GetValue(ByRef pItemNo As String, ByRef pName As String)
        pItemNo = iItemNo
        pName = strName
    End Sub
    Private Sub Master_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If strMode = "Add" Then
            Me.txtCatgory.Visible = True
            Me.txtOrder.Visible = True
            Me.Label1.Visible = True
            Me.Label2.Visible = True
            Me.btnSave.Visible = True
            Me.btnCommit.Visible = False
            Me.btnSelect.Visible = False
            Me.grMode.Visible = True
            Me.rdbEdit.Visible = True
            Me.rdbNew.Visible = True
        ElseIf strMode = "Edit" Then
            Me.txtCatgory.Visible = False
            Me.txtOrder.Visible = False
            Me.Label1.Visible = False
            Me.Label2.Visible = False
            Me.btnSave.Visible = False
            Me.btnCommit.Visible = True
            Me.btnSelect.Visible = False
        ElseIf strMode = "Select" Then
            Me.txtCatgory.Visible = False
            Me.txtOrder.Visible = False
            Me.Label1.Visible = False
            Me.Label2.Visible = False
            Me.btnSave.Visible = False
            Me.btnCommit.Visible = False
            Me.btnSelect.Visible = True
            Me.grMode.Visible = False
            Me.rdbEdit.Visible = False
            Me.rdbNew.Visible = False
            ' Moves the grid up 40 pixels into the space left by the hidden inputs.
            Me.DataGridView1.Location = New Point(Me.DataGridView1.Location.X, Me.DataGridView1.Location.Y - 40)

        End If
        ' Reloading applies the mode's ReadOnly setting and column layout.
        Call QueryMainDv()

        bLoadflg = True

    End Sub

    Private Sub btnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommit.Click
        ' Pushes the cell being edited into the DataTable so its row shows as Modified before the
        ' loop checks RowState.
        Me.BindingContext(DataGridView1.DataSource).EndCurrentEdit()
        Dim iCount As Integer
        Dim strSQL As String
        Dim cmd As OleDbCommand
        Dim blnflg As Boolean

        Dim ds As New DataSet
        Dim dt As DataTable
        dt = DataGridView1.DataSource
        Dim r As Integer
        Dim c As Integer
        For r = 0 To dt.Rows.Count - 1
            If dt.Rows(r).RowState = DataRowState.Modified Then
                Try
                    cn.Open()
                    strSQL = "UPDATE t_salary_mas SET c2 = ?,c3=?"
                    strSQL = strSQL & ",c4=?,c5=?"
                    ' OleDb parameters are positional, so the AddWithValue order below must match
                    ' the ? order: grid columns 1 to 4 go to c2 to c5, and column 0 is the c1 key.
                    strSQL = strSQL & " WHERE c6 = 1 and c1 = ?"
                    cmd = New OleDbCommand(strSQL, cn)
                    cmd.Parameters.AddWithValue("@c2", dt.Rows(r).Item(1))
                    cmd.Parameters.AddWithValue("@c3", dt.Rows(r).Item(2))
                    cmd.Parameters.AddWithValue("@c4", dt.Rows(r).Item(3))
                    cmd.Parameters.AddWithValue("@c5", dt.Rows(r).Item(4))
                    cmd.Parameters.AddWithValue("@c1", dt.Rows(r).Item(0))
                    cmd.ExecuteNonQuery()
                    cn.Close()
                    blnflg = True
                Catch ex As Exception
                    cn.Close()
                    MessageBox.Show("保存できませんした。エラー発生:" & ex.Message, "保存処理エラー")
                    ' The first failure ends the loop; rows already updated stay written and no
                    ' success message is shown.
                    Exit Sub
                End Try
            End If

        Next

        ' True only if at least one row was updated, so nothing is shown when no row changed.
        If blnflg Then
            MessageBox.Show("保存に成功しました。", "保存処理")

        End If

    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        Dim intBase As Integer
        Dim dt As DataTable

        If DataGridView1.CurrentRow Is Nothing Then Exit Sub

        dt = DataGridView1.DataSource
        ' The grid index matches the DataTable row index because QueryMainDv makes every column
        ' unsortable.
        intBase = DataGridView1.CurrentRow.Index

        iItemNo = dt.Rows(intBase).Item(0)
        strName = dt.Rows(intBase).Item(1)
        Me.Close()

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strYear As String
        Dim strMonth As String
        Dim iCount As Integer
        Dim strSQL As String
        Dim cmd As OleDbCommand
        Dim rdr As OleDbDataReader = Nothing

        If Me.txtCatgory.Text = "" Then
            MessageBox.Show("登録項目を入力してください", "登録不可")
            Exit Sub
        End If
        If Me.txtOrder.Text = "" Then
            MessageBox.Show("表示順を入力してください", "登録不可")
            Exit Sub
        End If
        ' Only the month is padded, so for March 5 the date string is the year followed by
        ' "/03/5".
        strMonth = Today.Month
        strMonth = IIf(Len(strMonth) < 2, "0" & strMonth, strMonth)
        strYear = Today.Year & "/" & strMonth & "/" & Today.Day
        Try
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            ' Any active row with the same c2 blocks the insert.
            strSQL = "SELECT * FROM t_salary_mas where c6=1 and c2 = ?"
            strSQL = strSQL & " Order by c5"
            cmd = New OleDbCommand(strSQL, cn)
            cmd.Parameters.AddWithValue("@c2", Me.txtCatgory.Text)
            rdr = cmd.ExecuteReader()
            If rdr.Read Then
                rdr.Close()
                cn.Close()
                MessageBox.Show("同じ名称の基本項目が登録されているので、2重登録は不可です。", "登録不可")
                Exit Sub
            Else
                rdr.Close()
            End If
            ' c6 is fixed at 1 so the new row appears in the list, c3 starts True, and c5 takes
            ' txtOrder's text.
            strSQL = "INSERT  INTO t_salary_mas(c2,c3,c4,c5,c6) VALUES(?,?,?,?,1)"
            cmd = New OleDbCommand(strSQL, cn)
            cmd.Parameters.AddWithValue("@c2", Me.txtCatgory.Text)
            cmd.Parameters.AddWithValue("@c3", True)
            cmd.Parameters.AddWithValue("@c4", strYear)
            cmd.Parameters.AddWithValue("@c5", Me.txtOrder.Text)
            cmd.ExecuteNonQuery()
            cn.Close()
            ' Reached only on success; the inputs are cleared after the grid reloads.
            Call QueryMainDv()
            Me.txtCatgory.Text = ""
            Me.txtOrder.Text = ""
        Catch ex As Exception
            If rdr IsNot Nothing Then rdr.Close()
            If cn IsNot Nothing Then cn.Close()
            MessageBox.Show(ex.Message, "エラー通知")
        End Try

    End Sub

    Private Sub QueryMainDv()
        Dim ds As New DataSet("M3")
        Dim strSql As String
        Dim i As Integer
        ds.Clear()
        ' The grid is first bound to the empty dataset, then rebound to the filled table below.
        Me.DataGridView1.DataSource = ds

        ' Replaces cn on each call, and btnCommit_Click uses the latest one.
        cn = New OleDbConnection(CONNSTRING)
        cn.Open()
        strSql = "SELECT c1,c2,c3,c4,c5 FROM t_salary_mas where c6=1"
        strSql = strSql & " Order by c5"
        da = New OleDbDataAdapter(strSql, cn)
        da.Fill(ds, "M3")
        cn.Close()
        Me.DataGridView1.DataSource = ds.Tables("M3")
        If strMode = "Add" Or strMode = "Select" Then
            Me.DataGridView1.ReadOnly = True
        End If
        If strMode = "Edit" Then
            Me.DataGridView1.ReadOnly = False
        End If
        '行ヘッダ幅を設定する
        DataGridView1.RowHeadersWidth = 25

        ' Column 0 is c1, hidden but still read as the key by the commit and select handlers.
        Me.DataGridView1.Columns(0).Visible = False

        Me.DataGridView1.Columns(1).HeaderText = "項目単位名称"
        Me.DataGridView1.Columns(1).Width = 120
        Me.DataGridView1.Columns(2).HeaderText = "使用状態"
        Me.DataGridView1.Columns(3).HeaderText = "項目設定日"
        Me.DataGridView1.Columns(4).HeaderText = "表示順"
        Me.DataGridView1.Columns(4).Width = 50
        If strMode = "Select" Then
            Me.DataGridView1.Columns(1).Width = 266
            Me.DataGridView1.Columns(2).Visible = False
            Me.DataGridView1.Columns(3).Visible = False
            Me.DataGridView1.Columns(4).Visible = False
            ' Shrinks the grid and the form by 120 pixels each time this runs in Select mode.
            Me.DataGridView1.Width = Me.DataGridView1.Width - 120
            Me.Width = Me.Width - 120
        End If

        For i = 0 To 4
            Me.DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable

        Next


    End Sub

    ''' <summary>
    ''' Handles both buttons, so one switch fires for the button checked and for the one cleared.
    ''' The Edit branch has no bLoadflg guard.
    ''' </summary>
    Private Sub rdbNew_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbNew.CheckedChanged, rdbEdit.CheckedChanged

        If rdbEdit.Checked Then
            strMode = "Edit"
            Master_Load(sender, e)
        End If
        If rdbNew.Checked And bLoadflg = True Then
            strMode = "Add"
            Master_Load(sender, e)

        End If
    End Sub

End Class
