Imports System.Text
Imports System.Net

''' <summary>
''' Form that lists users for online registration in a grid and lets the operator set or clear a web
''' password and push the selected row to the online service.
''' </summary>
Public Class frmOnlineUser

    Private Sub frmOnlineUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.QueryOnlineMaster()
    End Sub

    ''' <summary>
    ''' Rebinds the grid to the first table from ComDataProc.GetOnlineUser and restyles it. Styling
    ''' goes by column position, so the query must return at least six columns: column 0 is the key
    ''' passed to the updates, then name, e-mail and password. Every handler calls this after a
    ''' change, which reloads the data and resets the styling.
    ''' </summary>
    Private Sub QueryOnlineMaster()
        Dim cdp As New ComDataProc
        Dim i As Integer


        Me.DataGridView1.DataSource = cdp.GetOnlineUser.Tables(0)
        Me.DataGridView1.Columns(0).Visible = False
        Me.DataGridView1.Columns(1).HeaderText = "氏名"
        Me.DataGridView1.Columns(1).Width = 150
        Me.DataGridView1.Columns(1).DefaultCellStyle.BackColor = Color.SeaShell
        Me.DataGridView1.Columns(2).HeaderText = "E-mail"
        Me.DataGridView1.Columns(3).HeaderText = "パスワード"
        Me.DataGridView1.Columns(4).Visible = False
        Me.DataGridView1.Columns(5).HeaderText = "同期"
        Me.DataGridView1.Columns(5).Width = 20
        Me.DataGridView1.RowHeadersWidth = 20
        Me.DataGridView1.ColumnHeadersHeight = 30
        Me.DataGridView1.ReadOnly = True
        ' Sorting is off for all six columns, so the grid row index stays equal to the DataTable
        ' row index that btnOnlineUP_Click relies on.
        For i = 0 To 5
            Me.DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub


    ''' <summary>
    ''' Prompts for a new web password for the selected row and saves it through UpdateOnlineUser
    ''' with code 1, the same code Button1_Click uses to clear it.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim index As Integer
        index = Me.DataGridView1.CurrentCell.RowIndex
        If index >= 0 Then
            ' A row with a null or empty e-mail is refused before any prompt. DBNull is tested
            ' first because comparing DBNull with "" would throw.
            If Me.DataGridView1.Rows(index).Cells(2).Value Is DBNull.Value Then
                MessageBox.Show("家族マスターからメールアドレスを設定してください。メールアドレスの設定がないユーザーはオンラインユーザー登録できません")
                Exit Sub
            ElseIf Me.DataGridView1.Rows(index).Cells(2).Value = "" Then
                MessageBox.Show("家族マスターからメールアドレスを設定してください。メールアドレスの設定がないユーザーはオンラインユーザー登録できません")
                Exit Sub
            End If
            Dim WebPass As String
            WebPass = ""
            Dim sin As New SubInput
            sin.Text = "パスワード設定"
            sin.ShowDialog()
            ' GetV returns the entered text. An empty value ends the handler without saving.
            WebPass = sin.GetV
            If WebPass = "" Then
                Exit Sub
            End If
            Dim cdp As New ComDataProc
            Dim c As Integer
            c = Me.DataGridView1.Rows(0).Cells.Count
            If cdp.UpdateOnlineUser(Me.DataGridView1.Rows(index).Cells(0).Value, 1, WebPass) Then
                ' Cell 3 is written only when the database update reports success, and the requery
                ' that follows reloads it anyway.
                Me.DataGridView1.Rows(index).Cells(3).Value = WebPass
            End If

        End If
        Me.QueryOnlineMaster()
    End Sub


    ''' <summary>
    ''' Posts the row's e-mail, web password, name and id, together with the account e-mail and
    ''' password stored in My.Settings, as form fields to upuser.php under the configured service
    ''' URL. It then decodes the reply as UTF-8.
    ''' </summary>
    Private Function UpdateWebDate(ByVal id As Integer, ByVal email As String, ByVal webpass As String, ByVal name As String) As Boolean
        Try
            'WebClientオブジェクトの作成
            Dim uri As String
            uri = My.Settings.OnlineServiceUrl & "upuser.php"
            Dim wc As New WebClient()
            Dim q As New System.Collections.Specialized.NameValueCollection
            q.Add("a", My.Settings.email)
            q.Add("b", My.Settings.pass)
            q.Add("e", email)
            q.Add("w", webpass)
            q.Add("n", name)
            q.Add("s", id)
            Dim b As Byte()
            b = wc.UploadValues(uri, q)
            wc.Dispose()

            'web読み込み
            Dim w As String
            w = System.Text.Encoding.UTF8.GetString(b)
            Dim OK As Byte()
            Dim NG As Byte()
            OK = {&HA, &H4F, &H4B}
            NG = {&HA, &H53, &H41, &H4D, &H45, &H49, &H44}

            System.Console.Write(w)
            ' The whole reply is compared against two fixed byte sequences. The first gives True,
            ' the second means the user ID already exists, and any other reply is reported as a
            ' sync failure.
            If System.Text.Encoding.UTF8.GetString(b) = System.Text.Encoding.UTF8.GetString(OK) Then
                UpdateWebDate = True
            ElseIf System.Text.Encoding.UTF8.GetString(b) = System.Text.Encoding.UTF8.GetString(NG) Then
                MessageBox.Show("失敗：すでに同じユーザーIDが存在します。違うユーザーIDを指定してください。")
                UpdateWebDate = False
            Else
                MessageBox.Show("オンラインマスターの同期が失敗しました。")
                UpdateWebDate = False
            End If
        Catch ex As Exception
            ' On an exception the message is shown and the function returns its default result,
            ' False.
            MessageBox.Show("エラー発生" & ex.ToString)
        End Try
    End Function


    ''' <summary>
    ''' Syncs the selected row to the online service. If My.Settings.bLogin is not set, it first
    ''' opens frmOnlineImport. The flag is checked again afterwards, so closing that dialog without
    ''' logging in stops here.
    ''' </summary>
    Private Sub btnOnlineUP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOnlineUP.Click
        Dim str As String
        Dim qua As String = ""
        Dim OperationResult As String

        If My.Settings.bLogin = False Then
            Dim frOnIm = New frmOnlineImport
            frOnIm.ShowDialog()
        End If

        If My.Settings.bLogin = False Then
            Exit Sub
        End If

        Dim ds As New DataSet
        Dim dt As New DataTable
        ' The DataSource is the DataTable bound in QueryOnlineMaster, and the current grid row
        ' index is used directly as the table row.
        dt = Me.DataGridView1.DataSource
        str = ""
        Dim r As Integer
        OperationResult = "◎"
        r = Me.DataGridView1.CurrentRow.Index
        Dim cdp As New ComDataProc
        Try
            ' Only a null password blocks the upload. The single space left by Button1_Click is
            ' not null, so it passes.
            If dt.Rows(r).Item(3) Is DBNull.Value Then
                MessageBox.Show("オンラインユーザー作成するには、パスワードを設定ください")
                Return
            End If

            If UpdateWebDate(dt.Rows(r).Item(0), dt.Rows(r).Item(2), dt.Rows(r).Item(3), dt.Rows(r).Item(1)) = False Then
                OperationResult = "X"
            End If

            ' Code 6 stores the outcome mark in the row: "◎" on success and "X" after any failure.
            ' The grid is reloaded only if that write succeeds.
            If cdp.UpdateOnlineUser(dt.Rows(r).Item(0), 6, OperationResult) Then
                If OperationResult = "◎" Then
                    MessageBox.Show("オンラインマスターの同期が完了しました。")
                End If
                Me.QueryOnlineMaster()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Exit Sub
        Finally
        End Try


    End Sub

    ''' <summary>
    ''' After the user answers Yes, overwrites the selected row's password with a single space
    ''' through the same code 1 update used by btnEdit_Click.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If MessageBox.Show("本当に削除しますか、パスワードを削除すると" + vbCrLf + "オンラインユーザーから削除されます", "パスワード削除", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If


        Dim index As Integer
        Dim str As String = " "
        index = Me.DataGridView1.CurrentCell.RowIndex
        If index >= 0 Then
            Dim cdp As New ComDataProc
            If cdp.UpdateOnlineUser(Me.DataGridView1.Rows(index).Cells(0).Value, 1, str) Then
                Me.DataGridView1.Rows(index).Cells(3).Value = str
            End If
        End If
        Me.QueryOnlineMaster()
    End Sub



    ''' <summary>
    ''' Colours the whole row when its password text is six or more characters long. For example,
    ''' "abcdef" marks the row, while the single space left by clearing does not.
    ''' </summary>
    Private Sub DataGridView1_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        Dim x As Integer
        Dim y As Integer

        x = e.ColumnIndex
        y = e.RowIndex
        If x = 3 Then
            Dim str As String = e.Value.ToString
            If str.Length >= 6 Then
                Me.DataGridView1.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.BurlyWood
            End If
        End If
    End Sub
End Class
