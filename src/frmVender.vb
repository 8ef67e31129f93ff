' Lists the rows of table M4 whose kubun is 'V' in a grid, and lets the user add new rows or edit
' existing ones in place. strMode decides which controls are shown and whether the grid is
' editable. The load handler applies that mode and then reloads the grid through QueryMainDv. New
' rows pass InputCheck and go to ComDataProc.InsertVender. Edited rows are written back one UPDATE
' per modified grid row. The commit handler reuses the connection field cn that QueryMainDv
' creates.
Imports System.Data.OleDb

Public Class frmVender
    Dim cn As OleDbConnection
    Dim da As OleDbDataAdapter

    ''' <summary>
    ''' Holds "Add", "Edit" or "Select". Any other value matches no branch in the load handler and
    ''' leaves the grid's ReadOnly setting unchanged.
    ''' </summary>
    Dim strMode As String = "Add"   '追加　修正　選択

    ''' <summary>
    ''' Set at the end of the first load. It gates only the rdbNew branch of the radio handler, so
    ''' choosing Add cannot rerun the load before the form has loaded once.
    ''' </summary>
    Dim bLoadflg As Boolean  '一度フォームロードは実施ずみか？
    Dim iItemNo As String   '科目ID
    Dim strName As String   '科目名称        
    Dim CONNSTRING As String = strCon

    ''' <summary>
    ''' Also called from the radio handler, so it runs again on every mode switch.
    ''' </summary>
    Private Sub frmPerson_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        '新規処理から開始される場合
        If strMode = "Add" Then
            Panel1.Visible = True      '編集用コントロール
            Label1.Visible = True
            btnSave.Visible = True
            btnCommit.Visible = False

            grbInputItem.Visible = True
            grMode.Visible = True
            rdbEdit.Visible = True
            rdbNew.Visible = True
        ElseIf strMode = "Edit" Then
            Panel1.Visible = False
            grbInputItem.Visible = False
            Label1.Visible = False
            btnSave.Visible = False
            btnCommit.Visible = True
            grMode.Visible = True
            rdbEdit.Visible = True
            rdbNew.Visible = True

        ElseIf strMode = "Select" Then
            txtName.Visible = False
            Label1.Visible = False
            btnSave.Visible = False
            btnCommit.Visible = False

            grMode.Visible = False
            rdbEdit.Visible = False
            rdbNew.Visible = False

            ' Moves the grid 20 pixels up from wherever it is now, so every pass in Select mode
            ' shifts it again.
            DataGridView1.Location = New Point(DataGridView1.Location.X, DataGridView1.Location.Y - 20)
        End If

        ' Reloading here is what makes the grid's ReadOnly state follow the new mode.
        Call QueryMainDv()
        bLoadflg = True
    End Sub


    Private Sub QueryMainDv()

        ''Local variables
        Dim dsCA As New DataSet("M4")

        dsCA.Clear()
        DataGridView1.DataSource = dsCA
        cn = New OleDbConnection(CONNSTRING)
        ' Open sits outside the Try. If it throws, there is no open connection to close.
        cn.Open()

        Dim retStr As String

        retStr = "SELECT id,name,tel,fax,email,postcode,addr,disporder FROM M4 where kubun='V'"

        retStr &= " Order by disporder"

        da = New OleDbDataAdapter(retStr, cn)
        Try
            da.Fill(dsCA, "M4")
        Finally
            cn.Close()
        End Try

        ' Binds the DataTable itself rather than the DataSet. btnCommit_Click depends on this when
        ' it casts DataSource to DataTable.
        DataGridView1.DataSource = dsCA.Tables("M4")

        If strMode = "Add" Or strMode = "Select" Then
            DataGridView1.ReadOnly = True
        End If

        If strMode = "Edit" Then
            DataGridView1.ReadOnly = False
        End If

        DataGridView1.RowHeadersWidth = 25

        ''Hidden id
        DataGridView1.Columns(0).Visible = False
        DataGridView1.Columns(1).HeaderText = "取引先名称"
        DataGridView1.Columns(1).Width = 150

        DataGridView1.Columns(2).HeaderText = "電話番号"
        DataGridView1.Columns(2).Width = 100

        DataGridView1.Columns(3).HeaderText = "FAX"
        DataGridView1.Columns(3).Width = 100

        DataGridView1.Columns(4).HeaderText = "E-MAIL"
        DataGridView1.Columns(4).Width = 100


        DataGridView1.Columns(5).HeaderText = "郵便番号"
        DataGridView1.Columns(5).Width = 70


        DataGridView1.Columns(6).HeaderText = "住所"
        DataGridView1.Columns(6).Width = 300

        DataGridView1.Columns(7).HeaderText = "表示順"
        DataGridView1.Columns(7).Width = 60

        'No sort
        Dim j As Integer
        For j = 0 To 7
            DataGridView1.Columns.Item(j).SortMode = DataGridViewColumnSortMode.NotSortable
        Next j

    End Sub
    'Fundamental inputs check
    Public Function InputCheck() As Boolean 'Return boolean TRUE:OK, FALSE:NG
        'Null Check
        If txtName.Text = "" Then
            ' Only an exactly empty name is rejected; a name of spaces passes.
            MessageBox.Show("取引先名称を入力してください")
            Return False
        End If

        Return True
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Not InputCheck() Then Exit Sub

        Dim cnData As ComDataProc = New ComDataProc
        Dim ArrayData As ArrayList = New ArrayList

        Try
            ' Filled by position: name, a fixed 0, then tel, TextBox1 (placed where FAX sits),
            ' email, postcode, addr and display order. Empty text fields become a single space.
            ArrayData.Add(txtName.Text)
            ArrayData.Add(0)
            ArrayData.Add(IIf(txtTel.Text = "", " ", txtTel.Text))
            ArrayData.Add(IIf(TextBox1.Text = "", " ", TextBox1.Text))
            ArrayData.Add(IIf(txtEmail.Text = "", " ", txtEmail.Text))
            ArrayData.Add(IIf(txtPost.Text = "", " ", txtPost.Text))
            ArrayData.Add(IIf(txtAddr.Text = "", " ", txtAddr.Text))
            ' An empty display order becomes 99. Otherwise the entered text is passed as is, not
            ' converted to a number.
            ArrayData.Add(IIf(txtDispOrder.Text = "", 99, txtDispOrder.Text))

            Dim res As Boolean = cnData.InsertVender(ArrayData)

            ' On a False result the boxes keep their text so the user can try again.
            If res = True Then
                Call QueryMainDv()

                '成功するとボックスをすべてクリアする
                txtName.Text = ""
                txtTel.Text = ""
                TextBox1.Text = ""
                txtEmail.Text = ""
                txtPost.Text = ""
                txtAddr.Text = ""
                txtDispOrder.Text = ""

            End If

        Catch ex As Exception
            ' Closes the connection last opened by QueryMainDv.
            cn.Close()
            MessageBox.Show(ex.Message, "エラー通知")
        End Try

    End Sub

    ''' <summary>
    ''' Handles both radio buttons and tests each one's current Checked state, so one call can act
    ''' on either mode.
    ''' </summary>
    Private Sub rdbNew_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbNew.CheckedChanged, rdbEdit.CheckedChanged
        If rdbEdit.Checked Then
            strMode = "Edit"
            Me.frmPerson_Load(sender, e)
        End If

        If rdbNew.Checked And bLoadflg = True Then
            strMode = "Add"
            frmPerson_Load(sender, e)
        End If
    End Sub

    Private Sub btnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommit.Click
        ' Pushes any cell still being edited into the DataTable, so that row counts as Modified in
        ' the scan below.
        Me.BindingContext(DataGridView1.DataSource).EndCurrentEdit()

        Dim res As Boolean
        Dim dsCA As New DataSet

        Dim dt As DataTable = CType(DataGridView1.DataSource, DataTable)

        ' Only rows in the Modified state are written; added or deleted rows are not sent.
        For idx As Integer = 0 To dt.Rows.Count - 1
            If dt.Rows(idx).RowState = DataRowState.Modified Then
                Try
                    cn.Open()
                    Dim strCommand As String
                    Dim cm As OleDbCommand

                    '取引先の更新
                    strCommand = "UPDATE M4 SET name = ?"

                    strCommand &= ",tel=?,fax=?"

                    strCommand &= ",email=?,postcode=?"

                    strCommand &= ",addr=?,disporder=?"

                    strCommand &= " WHERE kubun = 'V' and id = ?"
                    cm = New OleDbCommand(strCommand, cn)
                    ' OleDb binds "?" parameters by position. Columns 1 to 7 fill the SET list in
                    ' order, and id (column 0) fills the WHERE clause last.
                    For col As Integer = 1 To 7
                        cm.Parameters.AddWithValue("?", dt.Rows(idx).Item(col))
                    Next
                    cm.Parameters.AddWithValue("?", dt.Rows(idx).Item(0))

                    cm.ExecuteNonQuery()

                    cn.Close()
                    res = True

                Catch e1 As Exception
                    cn.Close()
                    MessageBox.Show("保存できませんした。エラー発生:" & e1.Message, "保存処理エラー")
                    ' Stops at the first failure. Rows already updated stay written, later rows
                    ' are skipped, and no success message appears.
                    Exit Sub
                End Try
            End If
        Next

        ' True only if at least one modified row was updated, so nothing is shown when there were
        ' no edits.
        If res Then
            MessageBox.Show("保存に成功しました。", "保存処理")
        End If


    End Sub

End Class
