' Shows category rows from the M3 table in a grid and lets the user add a category, edit existing
' ones, or pick one to hand back to the caller. Before the form loads, the caller sets the mode
' ("Add", "Edit" or "Select") with SetMode and the group ("Pay", "Income" or "Both") with
' SetKubun. Master_Load then shows the controls for that mode and calls one of three query
' methods, which fill the grid with rows whose c20 is '1', '20' or either. Save inserts a row and
' Commit writes edited rows back. Select or a double-click stores the chosen row's c1 and c2 for
' the caller to read after the form closes.
Option Explicit On

Imports System.data.oledb

Public Class frmMasterCatg

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by the query methods, Save and Commit. Commit reopens whatever connection the last
    ''' query or save created.
    ''' </summary>
    Dim cn As OleDbConnection
    Dim da As OleDbDataAdapter

    ''' <summary>
    ''' Read by Master_Load, the query methods and the double-click handler. It is changed through
    ''' SetMode or the Add/Edit radio buttons.
    ''' </summary>
    Dim strMode As String = "Add"
    ''' <summary>
    ''' Picks the c20 filter. "Pay" maps to '1', "Income" to '20', and "Both" to either of them.
    ''' </summary>
    Dim strKubun As String = "Pay"

    ''' <summary>
    ''' Set only at the end of Master_Load. Until then the rdbNew branch of the radio handler does
    ''' nothing, so the first load is not repeated.
    ''' </summary>
    Dim bLoadflg As Boolean

    ' Data Retrieval string set to Access command 
    Dim CONNSTRING As String = strCon

    Private iItemNo As String
    Private strName As String

    ''' <summary>
    ''' A static slot with no logic of its own. Whatever is stored here stays until it is
    ''' overwritten.
    ''' </summary>
    Private Shared _form1Instance As frmMasterCatg

    Public Shared Property Form1Instance() As frmMasterCatg
        Get
            Return _form1Instance
        End Get
        Set(ByVal Value As frmMasterCatg)
            _form1Instance = Value
        End Set
    End Property

    ' Set or Return Selected ItemNo
    Public Property prmItemName() As String
        Set(ByVal Value As String)
            Me.strName = Value
        End Set
        Get
            prmItemName = Me.strName
        End Get
    End Property

    Public Property prmItemNo() As String
        Set(ByVal Value As String)
            Me.iItemNo = Value
        End Set
        Get
            prmItemNo = Me.iItemNo
        End Get
    End Property

    ''' <summary>
    ''' Must be called before the form loads to take effect. Master_Load and the query methods
    ''' compare this value against the exact strings "Add", "Edit" and "Select".
    ''' </summary>
    Public Sub SetMode(ByVal pMode As String)
        strMode = pMode
    End Sub
    Public Sub SetKubun(ByVal pKubun As String)
        strKubun = pKubun
    End Sub
    ''' <summary>
    ''' Hands back the c1 and c2 values stored by btnSelect_Click or a Select-mode double-click. If
    ''' neither ran, the fields keep whatever was last assigned, possibly through the properties.
    ''' </summary>
    Public Sub GetValue(ByRef pItemNo As String, ByRef pName As String)
        pItemNo = iItemNo
        pName = strName
    End Sub

    ''' <summary>
    ''' Runs on the form's Load event and again from the radio button handler, so each mode branch
    ''' must set every control it depends on.
    ''' </summary>
    Private Sub Master_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '----Surpress Control According to attribute of this master form mode 

        If strMode = "Add" Then
            Me.txtCatgory.Visible = True
            Me.txtOrder.Visible = True
            Me.Label1.Visible = True
            Me.Label2.Visible = True
            Me.Label3.Visible = True
            Me.RegularItem.Visible = True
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
            Me.Label3.Visible = False
            Me.RegularItem.Visible = False
            Me.btnSave.Visible = False
            Me.btnCommit.Visible = True
            Me.btnSelect.Visible = False

        ElseIf strMode = "Select" Then
            Me.txtCatgory.Visible = False
            Me.txtOrder.Visible = False
            Me.Label1.Visible = False
            Me.Label2.Visible = False
            Me.Label3.Visible = False
            Me.RegularItem.Visible = False
            Me.btnSave.Visible = False
            Me.btnCommit.Visible = False
            Me.btnSelect.Visible = True
            Me.grMode.Visible = False
            Me.rdbEdit.Visible = False
            Me.rdbNew.Visible = False
            ' Moves the grid up 40 pixels into the space left by the hidden mode group.
            Me.DataGridView1.Location = New System.Drawing.Point(Me.DataGridView1.Location.X, Me.DataGridView1.Location.Y - 40)
        End If

        '----Query and building Master dataview

        If strKubun = "Pay" Then
            QueryMainDv()
        ElseIf strKubun = "Income" Then
            QueryMainDvIncome()
        ElseIf strKubun = "Both" Then
            QueryMainDvBoth()
        End If

        bLoadflg = True
    End Sub

    ''' <summary>
    ''' Builds a fresh DataSet, fills it with the c20='1' rows sorted by c5, and binds the grid to
    ''' the resulting table. Grid columns 0 to 5 follow the SELECT order: c1, c2, c7, c3, c4, c5.
    ''' </summary>
    Private Sub QueryMainDv()
        Dim bd As String
        Dim ds As DataSet

        ds = New DataSet("M3")
        ds.Clear()
        Me.DataGridView1.DataSource = ds

        cn = New OleDbConnection(Me.CONNSTRING)
        cn.Open()

        bd = "SELECT c1,c2,c7,c3,c4,c5 " _
            & "FROM M3 where c20='1'"
        bd = bd & " Order by c5"
        da = New OleDbDataAdapter(bd, cn)
        da.Fill(ds, "M3")
        ' The connection is closed as soon as Fill has run. The grid then works only on the
        ' disconnected table, which btnCommit_Click later reads back.
        cn.Close()

        Me.DataGridView1.DataSource = ds.Tables("M3")

        If strMode = "Add" Or strMode = "Select" Then
            Me.DataGridView1.ReadOnly = True

        End If

        If strMode = "Edit" Then
            Me.DataGridView1.ReadOnly = False
        End If

        Me.DataGridView1.RowHeadersWidth = 25

        ' Column 0 (c1) is hidden, but the Commit and Select handlers still read it as the row
        ' key.
        Me.DataGridView1.Columns(0).Visible = False
        Me.DataGridView1.Columns(1).HeaderText = "分類項目名称"
        Me.DataGridView1.Columns(1).Width = 120
        Me.DataGridView1.Columns(2).Width = 60
        Me.DataGridView1.Columns(2).HeaderText = "固定項目"

        Me.DataGridView1.Columns(3).Width = 60
        Me.DataGridView1.Columns(3).HeaderText = "使用状態"
        Me.DataGridView1.Columns(4).Width = 80
        Me.DataGridView1.Columns(4).HeaderText = "項目設定日"

        Me.DataGridView1.Columns(5).Width = 80
        Me.DataGridView1.Columns(5).HeaderText = "表示順"

        If strMode = "Select" Then
            Me.DataGridView1.Columns(1).Width = 200
            Me.DataGridView1.Columns(3).Visible = False
            Me.DataGridView1.Columns(4).Visible = False
            Me.DataGridView1.Columns(5).Visible = False
            ' In Select mode the three date and order columns are hidden, so both the grid and the
            ' form shrink by 120 pixels.
            Me.DataGridView1.Width = Me.DataGridView1.Width - 120
            Me.Width = Me.Width - 120
        End If


        Dim iColcount As Integer = 0
        ' The loop covers indexes 0 to 4, so column 5 (c5) keeps the grid's default sort mode.
        While iColcount < 5
            Me.DataGridView1.Columns(iColcount).SortMode = DataGridViewColumnSortMode.NotSortable
            iColcount += 1
        End While

    End Sub


    ''' <summary>
    ''' Same steps as QueryMainDv, but filtered on c20='20'.
    ''' </summary>
    Private Sub QueryMainDvIncome()
        Dim bd As String
        Dim ds As DataSet

        ds = New DataSet("M3")
        ds.Clear()
        Me.DataGridView1.DataSource = ds

        cn = New OleDbConnection(Me.CONNSTRING)
        cn.Open()

        bd = "SELECT c1,c2,c7,c3,c4,c5 " _
            & "FROM M3 where c20='20'"
        bd = bd & " Order by c5"
        da = New OleDbDataAdapter(bd, cn)
        da.Fill(ds, "M3")
        cn.Close()

        Me.DataGridView1.DataSource = ds.Tables("M3")

        If strMode = "Add" Or strMode = "Select" Then
            Me.DataGridView1.ReadOnly = True

        End If

        If strMode = "Edit" Then
            Me.DataGridView1.ReadOnly = False
        End If

        Me.DataGridView1.RowHeadersWidth = 25

        Me.DataGridView1.Columns(0).Visible = False
        Me.DataGridView1.Columns(1).HeaderText = "分類項目名称"
        Me.DataGridView1.Columns(1).Width = 120
        Me.DataGridView1.Columns(2).Width = 60
        Me.DataGridView1.Columns(2).HeaderText = "固定項目"

        Me.DataGridView1.Columns(3).Width = 60
        Me.DataGridView1.Columns(3).HeaderText = "使用状態"
        Me.DataGridView1.Columns(4).Width = 80
        Me.DataGridView1.Columns(4).HeaderText = "項目設定日"

        Me.DataGridView1.Columns(5).Width = 80
        Me.DataGridView1.Columns(5).HeaderText = "表示順"

        If strMode = "Select" Then
            Me.DataGridView1.Columns(1).Width = 200
            Me.DataGridView1.Columns(3).Visible = False
            Me.DataGridView1.Columns(4).Visible = False
            Me.DataGridView1.Columns(5).Visible = False
            Me.DataGridView1.Width = Me.DataGridView1.Width - 120
            Me.Width = Me.Width - 120
        End If


        Dim iColcount As Integer = 0
        While iColcount < 5
            Me.DataGridView1.Columns(iColcount).SortMode = DataGridViewColumnSortMode.NotSortable
            iColcount += 1
        End While

    End Sub


    ''' <summary>
    ''' Same steps as QueryMainDv, but with both c20 values and without the Select-mode narrowing of
    ''' columns and form width.
    ''' </summary>
    Private Sub QueryMainDvBoth()
        Dim bd As String
        Dim ds As DataSet

        ds = New DataSet("M3")
        ds.Clear()
        Me.DataGridView1.DataSource = ds

        cn = New OleDbConnection(Me.CONNSTRING)
        cn.Open()

        bd = "SELECT c1,c2,c7,c3,c4,c5 " _
            & "FROM M3 where c20='1' or c20='20'"
        bd = bd & " Order by c5"
        da = New OleDbDataAdapter(bd, cn)
        da.Fill(ds, "M3")
        cn.Close()

        Me.DataGridView1.DataSource = ds.Tables("M3")

        If strMode = "Add" Or strMode = "Select" Then
            Me.DataGridView1.ReadOnly = True

        End If

        If strMode = "Edit" Then
            Me.DataGridView1.ReadOnly = False
        End If

        Me.DataGridView1.RowHeadersWidth = 25

        Me.DataGridView1.Columns(0).Visible = False
        Me.DataGridView1.Columns(1).HeaderText = "分類項目名称"
        Me.DataGridView1.Columns(1).Width = 120
        Me.DataGridView1.Columns(2).Width = 60
        Me.DataGridView1.Columns(2).HeaderText = "固定項目"

        Me.DataGridView1.Columns(3).Width = 60
        Me.DataGridView1.Columns(3).HeaderText = "使用状態"
        Me.DataGridView1.Columns(4).Width = 80
        Me.DataGridView1.Columns(4).HeaderText = "項目設定日"

        Me.DataGridView1.Columns(5).Width = 80
        Me.DataGridView1.Columns(5).HeaderText = "表示順"

        Dim iColcount As Integer = 0
        While iColcount < 5
            Me.DataGridView1.Columns(iColcount).SortMode = DataGridViewColumnSortMode.NotSortable
            iColcount += 1
        End While

    End Sub

    ''' <summary>
    ''' Inserts one category into the group chosen by strKubun, after checking that the name is not
    ''' already used within that group.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim cmd As OleDbCommand
        Dim rd As OleDbDataReader

        If Me.txtCatgory.Text = "" Then
            MessageBox.Show("登録項目を入力してください", "登録不可")
            Exit Sub
        End If

        If Me.txtOrder.Text = "" Then
            MessageBox.Show("表示順を入力してください", "登録不可")
            Exit Sub
        End If

        Dim sSQL As String
        Dim sAcc As String = "Pay"
        Dim sMonth As String
        Dim sDate As String


        If strKubun = "Pay" Then
            ' The group code is written as a quoted literal into both the duplicate check and the
            ' INSERT.
            sAcc = "1"
        ElseIf strKubun = "Income" Then
            sAcc = "20"
        End If

        ' 現在年月を取得する
        sMonth = Today.Month
        ' Len turns the month number into text and pads it to two digits, so month 3 becomes "03".
        ' The day is not padded.
        sMonth = IIf(Len(sMonth) < 2, "0" + sMonth, sMonth)
        sDate = Today.Year & "/" & sMonth & "/" & Today.Day

        Try
            cn = New OleDbConnection(Me.CONNSTRING)
            cn.Open()

            ' OleDb fills "?" placeholders by position, not by name, so the AddWithValue calls
            ' must stay in placeholder order.
            sSQL = "SELECT * FROM M3 where c20='" & sAcc & "' and c2 = ?"
            sSQL = sSQL & " Order by c5"

            cmd = New OleDbCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@c2", Me.txtCatgory.Text)
            rd = cmd.ExecuteReader

            ' Any matching row means the name already exists in this group. The reader and
            ' connection are closed before returning.
            If rd.Read Then
                rd.Close()
                cn.Close()
                MessageBox.Show("同じ名称の基本項目が登録されているので、2重登録は不可です。", "登録不可")
                Exit Sub
            Else
                rd.Close()
            End If

            ' c3 is always stored as True, c4 as today's date text, and c7 as the checkbox state.
            ' VB concatenation turns the Booleans into "True" or "False" text inside the SQL.
            sSQL = "INSERT  INTO M3(c2,c3,c4,c5,c7,c20) VALUES(?," & True & ",'" & sDate & "',?," & Me.RegularItem.Checked & ",'" & sAcc & "')"

            cmd = New OleDbCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@c2", Me.txtCatgory.Text)
            ' The order value is passed as entered, so a non-numeric entry fails at the database,
            ' and the Catch block shows that error.
            cmd.Parameters.AddWithValue("@c5", Me.txtOrder.Text)
            cmd.ExecuteNonQuery()

            cn.Close()

            ' The grid is reloaded so the new row appears in c5 order.
            If strKubun = "Pay" Then
                QueryMainDv()
            ElseIf strKubun = "Income" Then
                QueryMainDvIncome()
            End If

            Me.txtCatgory.Text = ""
            Me.txtOrder.Text = ""

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー通知")
        Finally
            If rd IsNot Nothing Then rd.Close()
            If cn IsNot Nothing Then cn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Writes each row edited in the grid back to M3, one UPDATE per row.
    ''' </summary>
    Private Sub btnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommit.Click
        ' Pushes any cell still being edited into the DataTable, so that its row is marked
        ' Modified before the loop checks RowState.
        Me.BindingContext(DataGridView1.DataSource).EndCurrentEdit()
        Dim i As Integer
        Dim iResult As Boolean
        Dim dsretrieved As New DataSet
        Dim dtCheck As DataTable
        Dim strSQL_update As String
        Dim sAcc As String = "Pay"

        If strKubun = "Pay" Then
            sAcc = "1"
        ElseIf strKubun = "Income" Then
            sAcc = "20"
        End If

        dtCheck = DataGridView1.DataSource

        For i = 0 To dtCheck.Rows.Count - 1


            ' Rows with any other state are skipped, so an unchanged grid produces no UPDATE and
            ' no message.
            If dtCheck.Rows(i).RowState = DataRowState.Modified Then
                Try

                    cn.Open()

                    ' The SET list is in the order c2, c7, c3, c4, c5, with c1 last in WHERE. This
                    ' matches the parameters below, which read grid columns 1 to 5 and then 0.
                    strSQL_update = "UPDATE M3 SET c2 = ?,c7=?,c3=?"
                    strSQL_update = strSQL_update & ",c4=?,c5=?"
                    strSQL_update = strSQL_update & " WHERE c20 = '" + sAcc & "' and c1 = ?"

                    Dim cmd As New OleDbCommand(strSQL_update, cn)
                    cmd.Parameters.AddWithValue("@c2", dtCheck.Rows(i)(1))
                    cmd.Parameters.AddWithValue("@c7", dtCheck.Rows(i)(2))
                    cmd.Parameters.AddWithValue("@c3", dtCheck.Rows(i)(3))
                    cmd.Parameters.AddWithValue("@c4", dtCheck.Rows(i)(4))
                    cmd.Parameters.AddWithValue("@c5", dtCheck.Rows(i)(5))
                    cmd.Parameters.AddWithValue("@c1", dtCheck.Rows(i)(0))
                    cmd.ExecuteNonQuery()
                    cn.Close()
                    iResult = True

                Catch ex As Exception
                    cn.Close()
                    MessageBox.Show("保存できませんした。エラー発生:" + ex.Message, "保存処理エラー")
                    ' The first failure stops the loop. Rows already updated stay written, and the
                    ' success message is not shown.
                    Exit Sub
                End Try

            End If
        Next

        If iResult = True Then
            MessageBox.Show("保存に成功しました。", "保存処理")

        End If

    End Sub

    ''' <summary>
    ''' Handles both radio buttons. Switching mode reruns Master_Load, which re-queries the grid and
    ''' sets it read-only for Add or editable for Edit.
    ''' </summary>
    Private Sub rdbNew_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbNew.CheckedChanged, rdbEdit.CheckedChanged

        If rdbEdit.Checked = True Then

            strMode = "Edit"
            Master_Load(sender, e)
        End If

        If rdbNew.Checked = True And bLoadflg = True Then
            strMode = "Add"
            Master_Load(sender, e)
        End If

    End Sub


    ''' <summary>
    ''' Stores the current row's c1 and c2 and closes the form, so the caller can read them through
    ''' GetValue or the properties.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        If Me.DataGridView1.CurrentRow Is Nothing Then
            Exit Sub
        End If

        ' The values are read from the row bound to the current grid row, so the grid's sort
        ' order does not matter.
        Dim drv As DataRowView = CType(DataGridView1.CurrentRow.DataBoundItem, DataRowView)

        iItemNo = CStr(drv.Item(0))
        strName = CStr(drv.Item(1))
        Me.Close()

    End Sub

    ''' <summary>
    ''' Only active in Select mode. The form closes even when there is no current row, and in that
    ''' case the stored values are left as they were.
    ''' </summary>
    Private Sub DataGridView1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseDoubleClick
        Dim row As Integer

        If strMode = "Select" Then
            If DataGridView1.CurrentRow Is Nothing Then
                row = -1
            Else
                row = DataGridView1.CurrentRow.Index
            End If
            ' The empty Then branch means that a negative index skips the value copy but still
            ' closes the form.
            If row < 0 Then
            Else
                Dim drv As DataRowView = CType(DataGridView1.CurrentRow.DataBoundItem, DataRowView)
                iItemNo = CStr(drv.Item(0))
                strName = CStr(drv.Item(1))
            End If
            Me.Close()

        End If

    End Sub
End Class
