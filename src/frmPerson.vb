''' <summary>
''' Lists person records of kubun 'F' from table M4 in a grid and lets the user add or edit them,
''' with the layout chosen by strMode ("Add", "Edit" or "Select"). The load handler applies the
''' layout for the current mode and then calls QueryMainDv to reload the grid; the radio-button
''' handler changes strMode and reruns the load handler. In add mode, btnSave_Click validates the
''' text boxes with InputCheck, passes their values to ComDataProc.InsertPerson and reloads the
''' grid. In edit mode the grid is writable, and btnCommit_Click writes each modified row back with
''' an UPDATE, recalculating age from the birth date first. The connection cn is created by
''' QueryMainDv and reused by the commit and error paths, so QueryMainDv must run before them.
''' </summary>
Public Class frmPerson

    ''' <summary>
    ''' Replaced on every QueryMainDv call; btnCommit_Click opens and closes it once per row, so it
    ''' must be closed when a commit starts.
    ''' </summary>
    Dim cn As OleDb.OleDbConnection
    Dim da As OleDb.OleDbDataAdapter
    Dim strMode As String = "Add"

    ''' <summary>
    ''' Set only after the first load completes, so the new-mode branch of the radio handler does
    ''' not rerun the load handler before then.
    ''' </summary>
    Dim bLoadflg As Boolean
    Dim iItemNo As String
    Dim strName As String
    Dim CONNSTRING As String = CommonString.strCon

    ''' <summary>
    ''' Also called directly by the radio handler, so the layout and the grid query are reapplied on
    ''' every mode change.
    ''' </summary>
    Private Sub frmPerson_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Me.strMode = "Add" Then
            Panel1.Visible = True
            Label1.Visible = True
            Label2.Visible = True
            Me.btnSave.Visible = True
            btnCommit.Visible = False
            grbInputItem.Visible = True
            Me.grMode.Visible = True
            Me.rdbEdit.Visible = True
            Me.rdbNew.Visible = True

        ElseIf Me.strMode = "Edit" Then
            Panel1.Visible = False
            grbInputItem.Visible = False
            Label1.Visible = False
            Label2.Visible = False
            Me.btnSave.Visible = False
            Me.btnCommit.Visible = True
            Me.grMode.Visible = True
            Me.rdbEdit.Visible = True
            Me.rdbNew.Visible = True

        ElseIf Me.strMode = "Select" Then
            Me.txtName.Visible = False
            Me.txtRelation.Visible = False
            Me.Label1.Visible = False
            Me.Label2.Visible = False
            Me.btnSave.Visible = False
            Me.btnCommit.Visible = False
            Me.grMode.Visible = False
            Me.rdbEdit.Visible = False
            Me.rdbNew.Visible = False
            ' The shift is relative to the grid's current position and uses the space freed by the
            ' hidden input controls.
            Me.DataGridView1.Location = New System.Drawing.Point(Me.DataGridView1.Location.X, Me.DataGridView1.Location.Y - 20)

        End If

        ' Runs after the layout step so the grid's ReadOnly setting matches the mode just chosen.
        QueryMainDv()
        bLoadflg = True
    End Sub


    ''' <summary>
    ''' Builds a fresh DataSet on each call, so grid edits that were not committed are discarded.
    ''' </summary>
    Private Sub QueryMainDv()
        Dim ds As New DataSet("M4")

        ds.Clear() ' テーブルをEmptyにする
        DataGridView1.DataSource = ds ' ここで貼っているのでDataTableはClearしない


        Me.cn = New OleDb.OleDbConnection(CONNSTRING)
        Me.cn.Open()

        ' The SELECT column order fixes the grid column indexes 0–9 used below and in
        ' btnCommit_Click.
        Dim strSQL As String = "SELECT id,name,relation,birthdate,age,tel,email,postcode,addr,disporder FROM M4 where kubun='F'"
        strSQL = strSQL & " Order by disporder" ' 表示順にソート
        Me.da = New OleDb.OleDbDataAdapter(strSQL, Me.cn)
        da.Fill(ds, "M4")
        Me.cn.Close()

        Me.DataGridView1.DataSource = ds.Tables("M4")

        ' Only Add, Select and Edit set ReadOnly; any other mode leaves the previous setting in
        ' place.
        If strMode = "Add" Or strMode = "Select" Then
            DataGridView1.ReadOnly = True
        End If

        If strMode = "Edit" Then
            DataGridView1.ReadOnly = False
        End If

        DataGridView1.RowHeadersWidth = 15
        ' Column 0 is id; it stays in the table, hidden, as the key for the UPDATE.
        DataGridView1.Columns(0).Visible = False
        DataGridView1.Columns(1).HeaderText = "氏名"
        DataGridView1.Columns(1).Width = 100
        DataGridView1.Columns(2).HeaderText = "続柄"
        DataGridView1.Columns(2).Width = 50
        DataGridView1.Columns(3).HeaderText = "生年月日"
        DataGridView1.Columns(3).Width = 70
        DataGridView1.Columns(4).HeaderText = "年齢"
        DataGridView1.Columns(4).Width = 35
        DataGridView1.Columns(5).HeaderText = "電話番号"
        DataGridView1.Columns(5).Width = 100
        DataGridView1.Columns(6).HeaderText = "E-mail"
        DataGridView1.Columns(6).Width = 150
        DataGridView1.Columns(7).HeaderText = "郵便番号"
        DataGridView1.Columns(7).Width = 60
        DataGridView1.Columns(8).HeaderText = "住所"
        DataGridView1.Columns(8).Width = 300
        DataGridView1.Columns(9).HeaderText = "表示順"
        DataGridView1.Columns(9).Width = 50

        Dim i As Integer

        ' Header sorting is disabled so the rows keep the disporder order from the query.
        For i = 0 To 9
            DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next i
    End Sub

#Region "入力チェック"
    ''' <summary>
    ''' Stops at the first empty required box, shows its message and returns False; age and birth
    ''' date are not checked.
    ''' </summary>
    Function InputCheck() As Boolean
        If Me.txtName.Text = "" Then
            MessageBox.Show("氏名を入力してください")
            Return False
        End If

        If Me.txtRelation.Text = "" Then
            MessageBox.Show("間柄を入力してください")
            Return False
        End If

        If Me.txtTel.Text = "" Then
            MessageBox.Show("電話番号を入力してください")
            Return False
        End If

        If Me.txtEmail.Text = "" Then
            MessageBox.Show("E-mailを入力してください")
            Return False
        End If


        If Me.txtPost.Text = "" Then
            MessageBox.Show("郵便番号を入力してください")
            Return False
        End If


        If Me.txtAddr.Text = "" Then
            MessageBox.Show("住所を入力してください")
            Return False
        End If


        If Me.txtDispOrder.Text = "" Then
            MessageBox.Show("表示順を入力してください")
            Return False
        End If

        Return True
    End Function
#End Region

#Region "保存処理"
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click


        Dim ret As Boolean
        Dim cmd As OleDb.OleDbCommand

        If InputCheck() = False Then
            Exit Sub
        End If

        Dim com As New ComDataProc
        Dim objList As New ArrayList
        Try

            ' The order of the values must be the order InsertPerson expects: name, relation,
            ' birth date text, age, tel, email, postcode, address, display order.
            objList.Add(Me.txtName.Text)
            objList.Add(Me.txtRelation.Text)
            objList.Add(Me.dtpBirthDate.Text)
            If Me.txtAge.Text <> "" Then
                objList.Add(Me.txtAge.Text)
            Else
                ' A blank age is stored as the integer 0, while every other value is passed as
                ' text.
                objList.Add(0)
            End If

            objList.Add(Me.txtTel.Text)
            objList.Add(Me.txtEmail.Text)
            objList.Add(Me.txtPost.Text)
            objList.Add(Me.txtAddr.Text)
            objList.Add(Me.txtDispOrder.Text)


            ret = com.InsertPerson(objList)
            ' The inputs are cleared only when the insert reports success, and the date picker is
            ' never reset; the grid reloads either way.
            If ret = True Then
                Me.txtName.Text = ""
                Me.txtRelation.Text = ""
                Me.txtAge.Text = ""
                Me.txtTel.Text = ""
                Me.txtEmail.Text = ""
                Me.txtPost.Text = ""
                Me.txtAddr.Text = ""
                Me.txtDispOrder.Text = ""
            End If

            Call QueryMainDv()

        Catch ex As Exception
            ' Closes the shared connection in case the failing step left it open.
            Me.cn.Close()
            MessageBox.Show(ex.Message, "エラー通知")
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Keeps txtAge in step with the picker, so the age sent on save comes from the chosen date
    ''' unless the user edits it.
    ''' </summary>
    Private Sub dtpBirthDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpBirthDate.ValueChanged
        If dtpBirthDate.Text <> "" Then

            Dim iAge As Integer = 0
            ' Year is taken from characters 1-4 and month from 6-7, so this needs a yyyy/MM/dd
            ' short date. Month and day are compared: born 1980/09/15, today in May 2024 gives 44
            ' - 1 = 43.
            iAge = Today.Year - Mid(dtpBirthDate.Text, 1, 4)

            ' The substrings from Mid are converted to numbers implicitly before being compared
            ' with the integer month and day.
            If Today.Month < Mid(dtpBirthDate.Text, 6, 2) Or (Today.Month = Mid(dtpBirthDate.Text, 6, 2) And Today.Day < Mid(dtpBirthDate.Text, 9, 2)) Then
                iAge = iAge - 1
            End If

            txtAge.Text = iAge
        End If

    End Sub

    ''' <summary>
    ''' Handles both radio buttons; a switch fires once for the button losing its check and once for
    ''' the one gaining it, but only the checked button's branch acts.
    ''' </summary>
    Private Sub rdbNew_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbEdit.CheckedChanged, rdbNew.CheckedChanged
        If rdbEdit.Checked = True Then
            strMode = "Edit"
            Call frmPerson_Load(sender, e)
        End If

        If rdbNew.Checked = True And bLoadflg = True Then
            strMode = "Add"
            Call frmPerson_Load(sender, e)
        End If
    End Sub

    Private Sub btnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommit.Click
        ' Pushes any cell still being edited into the DataTable, so its row is marked Modified
        ' before the loop runs.
        Me.BindingContext(DataGridView1.DataSource).EndCurrentEdit()
#Region "グリッドを更新"
        Dim NewDs As New DataSet
        Dim MyTable As DataTable

        MyTable = DataGridView1.DataSource
        Dim BoolCheck As Boolean
        Dim cmd As OleDb.OleDbCommand
        Dim strSQL As String
        Dim age As Integer



        ' Only rows whose state is Modified are written; rows in any other state are not sent.
        For i = 0 To MyTable.Rows.Count - 1
            If MyTable.Rows(i).RowState = DataRowState.Modified Then
                Try

                    ' Uses the same rule as the date-picker handler on the stored text: with
                    ' "1990/12/31" and today 2024/12/30, 2024 − 1990 = 34, and because the day is
                    ' earlier in the same month the age becomes 33.
                    If Not MyTable.Rows(i)(3) = "" Then
                        age = CInt(Today.Year - Mid(CStr(MyTable.Rows(i)(3)), 1, 4))

                        If Today.Month < Mid(CStr(MyTable.Rows(i)(3)), 6, 2) Or (Today.Month = Mid(CStr(MyTable.Rows(i)(3)), 6, 2) And Today.Day < Mid(CStr(MyTable.Rows(i)(3)), 9, 2)) Then
                            age = age - 1
                        End If
                        ' Written back into the row before the parameters read it, so the UPDATE
                        ' saves the recalculated age.
                        MyTable.Rows(i)(4) = age

                    End If
                    Me.cn.Open()
                    strSQL = "UPDATE M4 SET name = ?,relation=?"
                    strSQL = strSQL & ",birthdate=?,age=?"
                    strSQL = strSQL & ",tel=?,email=?"
                    strSQL = strSQL & ",postcode=?"
                    strSQL = strSQL & ",addr=?,disporder=?"
                    strSQL = strSQL & " WHERE kubun = 'F' and id = ?"

                    ' OleDb binds ? markers by position, so the AddWithValue calls must follow the
                    ' SET order with id last; the parameter names are not used for binding.
                    cmd = New OleDb.OleDbCommand(strSQL, Me.cn)
                    cmd.Parameters.AddWithValue("@name", MyTable.Rows(i)(1))
                    cmd.Parameters.AddWithValue("@relation", MyTable.Rows(i)(2))
                    cmd.Parameters.AddWithValue("@birthdate", MyTable.Rows(i)(3))
                    cmd.Parameters.AddWithValue("@age", MyTable.Rows(i)(4))
                    cmd.Parameters.AddWithValue("@tel", MyTable.Rows(i)(5))
                    cmd.Parameters.AddWithValue("@email", MyTable.Rows(i)(6))
                    cmd.Parameters.AddWithValue("@postcode", MyTable.Rows(i)(7))
                    cmd.Parameters.AddWithValue("@addr", MyTable.Rows(i)(8))
                    cmd.Parameters.AddWithValue("@disporder", MyTable.Rows(i)(9))
                    cmd.Parameters.AddWithValue("@id", MyTable.Rows(i)(0))
                    cmd.ExecuteNonQuery()
                    ' AcceptChanges is not called, so the rows stay Modified and are sent again by
                    ' another commit unless the grid is reloaded first.
                    Me.cn.Close()
                    BoolCheck = True
                Catch ex As Exception
                    Me.cn.Close()
                    MessageBox.Show("保存できませんした。エラー発生:" & ex.Message, "保存処理エラー")
                    ' The first failure ends the loop; rows updated before it stay saved, and the
                    ' success message is not shown.
                    Exit Sub
                End Try
            End If
        Next

        ' BoolCheck stays False when no row was modified, so nothing is reported.
        If BoolCheck = True Then
            MessageBox.Show("保存に成功しました。", "保存処理")
        End If
#End Region

    End Sub
End Class
