Imports System.Data.OleDb
''' <summary>
''' 取引先（M4 の kubun='V'）の一覧から 1 件を選ぶ画面。オンライン基本マスター設定から使う。
''' </summary>
Public Class frmVenderList
    ''' <summary>
    ''' Load で読むので、表示前に SetMode を呼ぶ。"Select" のとき選択するボタンを出す。
    ''' </summary>
    Dim strMode As String = ""
    Dim iItemNo As String   '取引先ID
    Dim strName As String   '取引先名称
    ''' <summary>
    ''' Read once when the form is created; the query opens and closes its own connection with it.
    ''' </summary>
    Dim CONNSTRING As String = CommonString.strCon

    Public Sub SetMode(ByVal pMode As String)
        strMode = pMode
    End Sub
    ''' <summary>
    ''' 選択せずに閉じたときは、どちらも Nothing のまま返る。
    ''' </summary>
    Public Sub GetValue(ByRef pItemNo As String, ByRef pName As String)
        pItemNo = iItemNo
        pName = strName
    End Sub

    Private Sub frmVenderList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any mode other than exactly "Select" hides the button, leaving a plain list with no way
        ' to return a choice.
        btnSelect.Visible = (strMode = "Select")
        QueryMainDv()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' With no current row, the form stays open and both values keep their earlier contents.
        If DataGridView1.CurrentRow Is Nothing Then Return
        Dim dtbl As DataTable = CType(DataGridView1.DataSource, DataTable)
        Dim idx As Integer = DataGridView1.CurrentRow.Index
        ' Item 0 は id、Item 1 は name。並び替え禁止なので行番号はテーブルの行と一致する。
        iItemNo = dtbl.Rows(idx).Item(0)
        strName = dtbl.Rows(idx).Item(1)
        Me.Close()
    End Sub

    Private Sub QueryMainDv()
        Dim myDs As New DataSet("M4")
        Dim cn As New OleDbConnection(CONNSTRING)
        cn.Open()
        ' The single ? is bound by position to the "V" added next; disporder fixes the order of
        ' rows in the grid.
        Dim da As New OleDbDataAdapter("SELECT id,name FROM M4 where kubun = ? Order by disporder", cn)
        da.SelectCommand.Parameters.AddWithValue("?", "V")
        ' Fill names the table M4 inside the DataSet, the name the DataSource lookup below uses.
        da.Fill(myDs, "M4")
        cn.Close()

        DataGridView1.DataSource = myDs.Tables("M4")
        DataGridView1.RowHeadersWidth = 25
        ' The id column stays in the table, only hidden, because selection reads it by position
        ' from the bound DataTable.
        DataGridView1.Columns(0).Visible = False
        DataGridView1.Columns(1).HeaderText = "取引先名称"
        DataGridView1.Columns(1).Width = 266

        '項目の並び替え禁止
        DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView1.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
    End Sub
End Class
