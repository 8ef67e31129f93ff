' A dialog form that lists the active rows (c6 = 0) of t_salary_mas in a grid ordered by c5 and
' works in one of three modes, set by SetMode before the form is shown. Add inserts a row from two
' text boxes after a duplicate-name check, Edit makes the grid writable and sends changed rows
' back, and Select lets the caller pick a row and read it through GetValue after the form closes.
' Master_Load sets control visibility for the mode and then calls QueryMainDv, which rebinds the
' grid and replaces the shared connection field cn that btnCommit later reuses. The two radio
' buttons switch between Add and Edit by rerunning Master_Load.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Windows.Forms
Public Class frmSalaryDetail
    Inherits System.Windows.Forms.Form
    Dim cn As OleDbConnection
    Dim da As OleDbDataAdapter
    ''' <summary>
    ''' Defaults to Add when SetMode is never called; every mode test is an exact, case-sensitive
    ''' string comparison.
    ''' </summary>
    Dim strMode As String = "Add"
    ''' <summary>
    ''' Set only at the end of the first load, so an rdbNew check that arrives before loading
    ''' finishes does not rerun the load.
    ''' </summary>
    Dim bLoadflg As Boolean
    ''' <summary>
    ''' Holds the c1 value as a String; it and strName are filled only by btnSelect and stay Nothing
    ''' otherwise.
    ''' </summary>
    Dim iItemNo As String
    Dim strName As String
    Dim CONNSTRING As String = CommonString.strCon

    Public Sub SetMode(ByVal pMode As String)
        strMode = pMode
    End Sub


    ''' <summary>
    ''' Returns Nothing in both arguments if the form closed without a Select click.
    ''' </summary>
    Public Sub GetValue(ByRef pItemNo As String, ByRef pName As String)
        pItemNo = iItemNo
        pName = strName
    End Sub

    Private Sub Master_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
            ' Moves the grid up 40 pixels into the space left by the hidden mode group box.
            Me.DataGridView1.Location = New System.Drawing.Point(Me.DataGridView1.Location.X, Me.DataGridView1.Location.Y - 40)
        End If

        Call QueryMainDv()

        Me.bLoadflg = True

    End Sub

    Private Sub btnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommit.Click
        ' Pushes any cell still being edited into the DataTable, so that its row is marked
        ' Modified and is included in the loop below.
        Me.BindingContext(DataGridView1.DataSource).EndCurrentEdit()
        Dim blaModify As Boolean

        Dim ds As New DataSet

        Dim dt As DataTable = CType(Me.DataGridView1.DataSource, DataTable)
        Dim i As Integer
        ' Opens and closes cn once per modified row; cn is the connection last created by
        ' QueryMainDv. OleDb binds the ? placeholders by position, so the parameters must be added
        ' in SET order, with c1 last for the WHERE clause.
        For i = 0 To dt.Rows.Count - 1
            If dt.Rows(i).RowState = DataRowState.Modified Then
                Try

                    cn.Open()

                    Dim SqlQuery As String
                    SqlQuery = "UPDATE t_salary_mas SET c2 = ?"
                    SqlQuery = SqlQuery & ",c3=?"
                    SqlQuery = SqlQuery & ",c4=?,c5=?"
                    SqlQuery = SqlQuery & " WHERE c6 = 0 and c1 = ?"

                    Dim cms1 As New OleDbCommand(SqlQuery, cn)
                    cms1.Parameters.AddWithValue("@c2", dt.Rows(i)(1))
                    cms1.Parameters.AddWithValue("@c3", dt.Rows(i)(2))
                    cms1.Parameters.AddWithValue("@c4", dt.Rows(i)(3))
                    cms1.Parameters.AddWithValue("@c5", dt.Rows(i)(4))
                    cms1.Parameters.AddWithValue("@c1", dt.Rows(i)(0))
                    cms1.ExecuteNonQuery()

                    cn.Close()

                    blaModify = True

                Catch ex As Exception
                    ' The first failing row ends the whole commit, and rows updated before it stay
                    ' written.
                    cn.Close()
                    MessageBox.Show("保存できませんした。エラー発生:" & ex.Message, "保存処理エラー")
                    Exit Sub
                End Try
            End If
        Next

        ' The success message appears only when at least one row was updated.
        If blaModify = True Then
            MessageBox.Show("保存に成功しました。", "保存処理")

        End If

    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        If Me.DataGridView1.CurrentRow Is Nothing Then
            Exit Sub
        End If

        Dim dt As DataTable = CType(Me.DataGridView1.DataSource, DataTable)
        ' The grid index equals the DataTable row index because the grid is bound straight to the
        ' table and QueryMainDv disables column sorting.
        Dim i As Integer = Me.DataGridView1.CurrentRow.Index

        ' Column 0 is the hidden c1 and column 1 is the c2 name, following the SELECT order in
        ' QueryMainDv.
        Me.iItemNo = dt.Rows(i)(0)
        Me.strName = dt.Rows(i)(1)

        Me.Close()

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If Me.txtCatgory.Text = "" Then
            MessageBox.Show("登録項目を入力してください", "登録不可")
            Exit Sub
        End If

        If Me.txtOrder.Text = "" Then
            MessageBox.Show("表示順を入力してください", "登録不可")
            Exit Sub
        End If

        Dim strDate As String
        Dim iMonth As String = CStr(Today.Month)

        ' Pads only the month. For month 3 and day 5 the result is the year followed by /03/5,
        ' with the day left unpadded.
        iMonth = CStr(IIf(Len(iMonth) < 2, "0" & iMonth, iMonth))
        strDate = Today.Year & "/" & iMonth & "/" & Today.Day

        Try
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()


            Dim SqlQuery As String
            SqlQuery = "SELECT * FROM t_salary_mas where c6=0 and c2 = ?"

            SqlQuery = SqlQuery & " Order by c5"

            Dim cms As New OleDbCommand(SqlQuery, cn)
            cms.Parameters.AddWithValue("@c2", Me.txtCatgory.Text)
            Dim dr As OleDbDataReader = cms.ExecuteReader

            ' Any active row with the same c2 text blocks the insert.
            If dr.Read = True Then
                dr.Close()
                cn.Close()
                MessageBox.Show("同じ名称の基本項目が登録されているので、2重登録は不可です。", "登録不可")
                Exit Sub
            End If

            dr.Close()

            ' The Boolean True is written into the SQL text as literal text, and c6 is fixed at 0
            ' so the new row counts as active. The three placeholders map in order to c2, c4 and
            ' c5.
            SqlQuery = "INSERT  INTO t_salary_mas(c2,c3,c4,c5,c6) VALUES(?," & True & ",?,?,0)"


            Dim cms1 As New OleDbCommand(SqlQuery, cn)
            cms1.Parameters.AddWithValue("@c2", Me.txtCatgory.Text)
            cms1.Parameters.AddWithValue("@c4", strDate)
            cms1.Parameters.AddWithValue("@c5", Me.txtOrder.Text)
            cms1.ExecuteNonQuery()

            cn.Close()

            ' Reloads the grid so that the new row appears in c5 order.
            Call QueryMainDv()

            Me.txtCatgory.Text = ""
            Me.txtOrder.Text = ""

        Catch ex As Exception
            If cn IsNot Nothing Then cn.Close()
            MessageBox.Show(ex.Message, "エラー通知")
        End Try

    End Sub


    Private Sub QueryMainDv()


        'OLEDB Connection
        Dim ds As New DataSet("M3")
        ds.Clear()
        Me.DataGridView1.DataSource = ds

        cn = New OleDbConnection(CONNSTRING)
        cn.Open()

        Dim SqlQuery As String
        SqlQuery = "SELECT c1,c2,c3,c4,c5 FROM t_salary_mas where c6=0"

        SqlQuery = SqlQuery & " Order by c5"

        da = New OleDbDataAdapter(SqlQuery, cn)


        da.Fill(ds, "M3")

        cn.Close()

        ' Binds to the DataTable itself, because btnCommit and btnSelect cast DataSource to
        ' DataTable.
        Me.DataGridView1.DataSource = ds.Tables("M3")

        If strMode = "Add" Or strMode = "Select" Then
            Me.DataGridView1.ReadOnly = True
        End If

        If strMode = "Edit" Then
            Me.DataGridView1.ReadOnly = False
        End If


        Me.DataGridView1.RowHeadersWidth = 25

        ' The column indices follow the SELECT list, so column 0 (c1) is hidden as the row key.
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

            ' Shrinks the grid and the form by 120 pixels each time this runs in Select mode. That
            ' happens once per load, because btnSave, the other caller, is hidden in that mode.
            Me.DataGridView1.Width = Me.DataGridView1.Width - 120
            Me.Width = Me.Width - 120
        End If

        ' The range 0 to 4 matches the five selected columns.
        For i As Integer = 0 To 4

            Me.DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next i

    End Sub


    ''' <summary>
    ''' Both radio buttons share this handler, so switching fires it twice, once for the button
    ''' being unchecked and once for the one being checked. Only a checked button changes the mode
    ''' and reloads.
    ''' </summary>
    Private Sub rdbNew_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbEdit.CheckedChanged, rdbNew.CheckedChanged
        If Me.rdbEdit.Checked = True Then
            strMode = "Edit"
            Call Master_Load(sender, e)
        End If

        If Me.rdbNew.Checked = True And bLoadflg = True Then
            strMode = "Add"
            Call Master_Load(sender, e)
        End If
    End Sub
End Class
