Option Explicit On
Imports Musashi.RprtNET
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports KeiriHanbaiNet
Imports System.Windows.Forms
Imports System.Net

Public Class frmFramPayImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Name of the file in the system temp folder where ReadCsvOnline saves the downloaded list
    ''' before parsing it.
    ''' </summary>
    Private Const TEMPFILE As String = "hskalist.csv"

    Dim strTb As String
    Dim strToday As String
    Dim strYear As String
    Dim strMonth As String
    ''' <summary>
    ''' Shared connection; each QueryMainDv method replaces it with a new opened connection and
    ''' closes it, and SetDataGrid closes whichever one was assigned last, so SetDataGrid needs at
    ''' least one of those queries to have run first.
    ''' </summary>
    Dim cn As OleDbConnection
    Dim da As OleDbDataAdapter

    Dim strThisMonth As String
    Dim strPrevMonth As String
    Dim strNextMonth As String
    Dim bDetail As Boolean
    ''' <summary>
    ''' Connection string for the master tables read by the QueryMainDv methods.
    ''' </summary>
    Dim CONNSTRING As String = CommonString.strCon

    Dim bTab As Boolean
    Dim iPageNumber As Integer
    ''' <summary>
    ''' Rows per printed page, used by btnPrint_Click to work out the page count.
    ''' </summary>
    Dim CONSTPAGE As Integer = 25

    Dim iReport As Integer
    Dim strReport As String

    Dim strKubun As String
    ''' <summary>
    ''' Default folder and file used by ReadCsv when its open dialog is cancelled; a confirmed
    ''' dialog overwrites both.
    ''' </summary>
    Dim csvDir As String = "C:\"
    Dim csvFileName As String = "mobile.csv"

    Private strEmail As String
    ''' <summary>
    ''' ReadCsvOnline and DelWebDate take their credentials from My.Settings, not from this property
    ''' or pass.
    ''' </summary>
    Public Property email() As String
        Get
            Return strEmail
        End Get
        Set(ByVal Value As String)
            strEmail = Value
        End Set
    End Property

    Private strPass As String
    Public Property pass() As String
        Get
            Return strPass
        End Get
        Set(ByVal Value As String)
            strPass = Value
        End Set
    End Property
    Private bLogin As Boolean
    Public Property login() As Boolean
        Get
            Return bLogin
        End Get
        Set(ByVal Value As Boolean)
            bLogin = Value
        End Set
    End Property


    ''' <summary>
    ''' Fills the four batch-edit combos from the master tables and then sets their SelectedValue to
    ''' "". BathSet_Click skips any combo whose Text is empty, so these starting selections decide
    ''' which fields a batch set touches.
    ''' </summary>
    Private Sub InitLoad()

        QueryMainDv3()
        QueryMainDv4()
        QueryMainDv5()
        QueryMainDv6()
        cmbC12.SelectedValue = ""
        txtC9.SelectedValue = ""
        cmbPerson.SelectedValue = ""
        cmbUnit.SelectedValue = ""
    End Sub


    Private Sub TabControl1_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        ' DrawItemイベントハンドラ
        ' TabControl1のタブのテキストを縦書きにして描画する
        ' sender イベントを発生させたTabControl
        ' e       イベントデータ

        ' イベントを発生させたTabControlを取得
        Dim tabCtrl As System.Windows.Forms.TabControl = _
            CType(sender, System.Windows.Forms.TabControl)
        ' 描画するタブページを取得
        Dim TabPg As System.Windows.Forms.TabPage = tabCtrl.TabPages(e.Index)
        ' タブのテキストを取得
        Dim txt As String = TabPg.Text
        ' 文字列を描画するときに使用する書式情報
        Dim sf As New System.Drawing.StringFormat()
        ' 文字を縦書きにする
        sf.FormatFlags = System.Drawing.StringFormatFlags.DirectionVertical

        ' タブの背景を描画するためのブラシを決定する
        Dim backBrush As System.Drawing.Brush
        ' Both brushes take their colours from the tab page itself, so each tab keeps its own back
        ' and fore colours when drawn vertically.
        backBrush = New System.Drawing.SolidBrush(TabPg.BackColor)

        ' タブの境界線内部の背景を塗りつぶす
        e.Graphics.FillRectangle(backBrush, e.Bounds)
        ' タブのテキストを描画するためのブラシを決定する
        Dim foreBrush As System.Drawing.Brush
        foreBrush = New System.Drawing.SolidBrush(TabPg.ForeColor)
        ' タブのテキストを描画する
        e.Graphics.DrawString(txt, TabPg.Font, foreBrush, _
            e.Bounds, sf)

        ' 後始末
        foreBrush.Dispose()
        backBrush.Dispose()
    End Sub

    Private Sub OdcMain_InfoMessage(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbInfoMessageEventArgs)

    End Sub
    Private Sub frmFramPayImport_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave

    End Sub
    ''' <summary>
    ''' Combos are filled before the list is downloaded, and DoEvents lets the form paint in
    ''' between. This order is needed because SetDataGrid, called at the end of ReadCsvOnline,
    ''' closes the shared connection that InitLoad assigned.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitLoad()
        Application.DoEvents()
        Me.Text = ""

        'データグリッドへの表示

        ReadCsvOnline()

    End Sub
    ''' <summary>
    ''' Labels and hides the columns bound from the table built in ReadCsvOnline. Grid column 0 is
    ''' the check column, so i is incremented before its first use and grid column n+1 shows table
    ''' column n. For example, column 1 shows kubunname, column 2 (the kubun code) is hidden, and
    ''' column 17 (id) is hidden. The code columns kubun, unit, buyer, corp, bank and id stay
    ''' hidden, and only their display names are shown.
    ''' </summary>
    Private Sub SetDataGrid()


        Dim i As Integer
        i = i + 1
        DataGridView1.Columns(i).HeaderText = "分類項目"
        i = i + 1
        DataGridView1.Columns(i).Visible = False
        i = i + 1
        DataGridView1.Columns(i).HeaderText = "内訳内容"
        i = i + 1
        DataGridView1.Columns(i).HeaderText = "単価"
        ' "c" formats as currency in the current culture, so a price of 1200 shows with the local
        ' currency sign.
        DataGridView1.Columns(i).DefaultCellStyle.Format = "c"
        i = i + 1
        DataGridView1.Columns(i).HeaderText = "数"
        DataGridView1.Columns(i).Width = 25
        i = i + 1
        DataGridView1.Columns(i).HeaderText = "単位"
        DataGridView1.Columns(i).Width = 60
        i = i + 1
        DataGridView1.Columns(i).Visible = False
        i = i + 1
        DataGridView1.Columns(i).HeaderText = "合計"
        DataGridView1.Columns(i).DefaultCellStyle.Format = "c"
        i = i + 1
        DataGridView1.Columns(i).HeaderText = "購入日"
        i = i + 1
        DataGridView1.Columns(i).HeaderText = "利用者"
        i = i + 1
        DataGridView1.Columns(i).Visible = False
        i = i + 1
        DataGridView1.Columns(i).HeaderText = "購入先"
        i = i + 1
        DataGridView1.Columns(i).Visible = False
        i = i + 1
        DataGridView1.Columns(i).HeaderText = "支払口座"
        i = i + 1
        DataGridView1.Columns(i).Visible = False
        i = i + 1
        DataGridView1.Columns(i).HeaderText = "備考"
        i = i + 1
        DataGridView1.Columns(i).Visible = False

        DataGridView1.RowHeadersWidth = 20
        DataGridView1.ColumnHeadersHeight = 30

        cn.Close()
    End Sub
    ''' <summary>
    ''' Shows a new frmMainInput embedded in this form instead of as a separate window. TopLevel
    ''' must be False before a Form can be added to Controls.
    ''' </summary>
    Private Sub btnInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim bFind As Boolean
        If bFind = True Then Exit Sub

        Dim frmProduct As New frmMainInput
        frmProduct.TopLevel = False

        Me.Controls.Add(frmProduct)

        ' Places the child 100 px in from the right edge and 80 px up from the bottom edge of this
        ' form's outer size.
        frmProduct.Location = New Point(Me.Width - frmProduct.Width - 100, Me.Height - frmProduct.Height - 80)

        frmProduct.ControlBox = False
        frmProduct.Text = ""
        frmProduct.Show()
        frmProduct.BringToFront()

    End Sub
    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim bFind As Boolean
        If bFind = True Then Exit Sub

        Dim frmProduct As New frmMainInput
        frmProduct.SetMode("Edit")

        Dim SupplyData As New DataSet("M2")
        Dim DataTable1 As DataTable


        DataTable1 = DataGridView1.DataSource
        ' Reads column 0 of the table row whose index equals the grid's current row index and
        ' passes it as an integer to the edit form.
        frmProduct.SetParm(CInt(DataTable1.Rows(DataGridView1.CurrentRow.Index).Item(0)))

        frmProduct.TopLevel = False

        Me.Controls.Add(frmProduct)

        frmProduct.Location = New Point(Me.Width - frmProduct.Width - 100, Me.Height - frmProduct.Height - 80)

        frmProduct.ControlBox = False
        frmProduct.Text = ""
        frmProduct.Show()
        frmProduct.BringToFront()

    End Sub


    ''' <summary>
    ''' Opens the category master in Select mode as a modal dialog, then copies the chosen name and
    ''' number into the pair of batch-edit boxes.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim dlg As New frmMasterCatg
        dlg.SetMode("Select")
        dlg.ShowDialog()
        txtC2Name.Text = dlg.prmItemName
        txtC2.Text = dlg.prmItemNo

    End Sub

    ''' <summary>
    ''' The category name box accepts no typed characters. Backspace clears both the name and its
    ''' number together, so the pair never holds a name without its number.
    ''' </summary>
    Private Sub txtC2Name_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtC2Name.KeyPress
        If e.KeyChar = vbBack Then
            txtC2Name.Text = ""
            txtC2.Text = ""
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub 基本項目設定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim MstCatg As New frmMasterCatg
        MstCatg.Show()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim frmBtm As New frmPlanInput
        frmBtm.SetMode("Add")

        frmBtm.ShowDialog()

    End Sub
    Private Sub DataGridViewDate_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        strThisMonth = "2"
        Dim iSum As Integer
        txtDtlSum.Text = Format(iSum, "c")
    End Sub

    ''' <summary>
    ''' Writes the visible grid columns to a CSV file in Shift-JIS (code page 932). FilterIndex 2
    ''' preselects the "all files" filter.
    ''' </summary>
    Public Sub btnCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCsv.Click
        Dim strT As String
        Dim SaveFileDialog1 As New System.Windows.Forms.SaveFileDialog

        SaveFileDialog1.FileName = "支出.csv"

        SaveFileDialog1.InitialDirectory = "C:\"

        SaveFileDialog1.Filter = "HTMLファイル(*.csv)|*.csv|" & _
            "すべてのファイル(*.*)|*.*"

        SaveFileDialog1.FilterIndex = 2

        SaveFileDialog1.Title = "保存先のファイルを選択してください"

        SaveFileDialog1.RestoreDirectory = True

        SaveFileDialog1.OverwritePrompt = True

        SaveFileDialog1.CheckPathExists = True

        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            Dim oFileWriter As System.IO.StreamWriter
            ' Passing False for append truncates an existing file, so a confirmed save always
            ' starts from an empty file.
            oFileWriter = New System.IO.StreamWriter( _
                SaveFileDialog1.FileName _
                , False, System.Text.Encoding.GetEncoding(932))

            ' Focus() tries to give the first tab page input focus and returns whether it
            ' succeeded. Rows are written only when it returns True; otherwise the file is left
            ' empty.
            If TabControl1.TabPages(0).Focus Then
                Dim i As Integer = 0
                Do While i <= DataGridView1.Rows.Count - 1
                    '行の全てのセルの値を連結し、CSV形式の文字列を作成する
                    strT = ""
                    ' Each pass first writes strT plus CRLF. On the first pass that is the header,
                    ' and on later passes it is an empty string, so the CRLF ends the previous
                    ' data row. Example with visible columns A and B and rows (1,2) and (3,4):
                    ' "A,B,\r\n1,2," then "\r\n3,4,". Every field is followed by a comma, and the
                    ' last row has no line break.
                    If i = 0 Then
                        Dim j As Integer
                        For j = 0 To DataGridView1.ColumnCount - 1
                            If DataGridView1.Columns(j).Visible = True Then strT = strT & DataGridView1.Columns(j).HeaderText & ","
                        Next
                    End If
                    oFileWriter.Write(strT & vbCrLf)
                    strT = ""
                    Dim k As Integer
                    For k = 0 To DataGridView1.ColumnCount - 1
                        ' Only visible columns are written, in grid column order, matching the
                        ' header built above. Hidden code columns and the hidden id are therefore
                        ' left out.
                        If DataGridView1.Columns(k).Visible = True Then strT &= DataGridView1.Rows(i).Cells(k).Value & ","
                    Next
                    oFileWriter.Write(strT)
                    i = i + 1

                Loop
            End If
            oFileWriter.Close()
        End If
    End Sub

    Public Sub New()

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Loads rows of M3 with c20='40' into cmbC12, which BathSet_Click uses for the payment
    ''' account. Each row becomes an ArrayListC built from the second column and then the first. The
    ''' combo shows its LongName, and SelectedValue returns its ShortName.
    ''' </summary>
    Private Sub QueryMainDv3()
        'Viewデータ制御該当Master検索

        Dim alProdDtl As New ArrayList
        cn = New OleDbConnection(CONNSTRING)
        cn.Open()
        Dim SqlCommand1 As String
        SqlCommand1 = "SELECT c1,c2,c3,c4,c5 FROM M3 where c20='40'"

        SqlCommand1 = SqlCommand1 & " Order by c5"
        Dim cmd1 As New OleDbCommand(SqlCommand1, cn)
        Dim dr As OleDbDataReader = cmd1.ExecuteReader
        While dr.Read()
            alProdDtl.Add(New ArrayListC(dr.Item(1), dr.Item(0)))

        End While
        cmbC12.DataSource = alProdDtl
        cmbC12.DisplayMember = "LongName"
        cmbC12.ValueMember = "ShortName"


        cn.Close()
    End Sub
    ''' <summary>
    ''' Same pattern as QueryMainDv3, but reads M4 entries with kubun 'V' into txtC9, which
    ''' BathSet_Click uses for the supplier. Entries are sorted by disporder.
    ''' </summary>
    Private Sub QueryMainDv4()
        'Viewデータ制御該当Master検索

        Dim alProdDtl As New ArrayList
        cn = New OleDbConnection(CONNSTRING)
        cn.Open()
        Dim SqlCommand1 As String
        SqlCommand1 = "SELECT id,name FROM M4 where kubun='V'"

        SqlCommand1 = SqlCommand1 & " Order by disporder"
        Dim cmd1 As New OleDbCommand(SqlCommand1, cn)
        Dim dr As OleDbDataReader = cmd1.ExecuteReader
        While dr.Read()
            alProdDtl.Add(New ArrayListC(dr.Item(1), dr.Item(0)))

        End While
        txtC9.DataSource = alProdDtl
        txtC9.DisplayMember = "LongName"
        txtC9.ValueMember = "ShortName"

        cn.Close()
    End Sub
    ''' <summary>
    ''' Loads rows of M3 with c20='30' into cmbUnit, which BathSet_Click uses for the unit name and
    ''' code.
    ''' </summary>
    Private Sub QueryMainDv5()
        'Viewデータ制御該当Master検索

        Dim alProdDtl As New ArrayList
        cn = New OleDbConnection(CONNSTRING)
        cn.Open()
        Dim SqlCommand1 As String
        SqlCommand1 = "SELECT c1,c2,c3,c4,c5 FROM M3 where c20='30'"

        SqlCommand1 = SqlCommand1 & " Order by c5"
        Dim cmd1 As New OleDbCommand(SqlCommand1, cn)
        Dim dr As OleDbDataReader = cmd1.ExecuteReader
        While dr.Read()
            alProdDtl.Add(New ArrayListC(dr.Item(1), dr.Item(0)))

        End While
        cmbUnit.DataSource = alProdDtl
        cmbUnit.DisplayMember = "LongName"
        cmbUnit.ValueMember = "ShortName"


        cn.Close()
    End Sub
    ''' <summary>
    ''' Loads M4 entries with kubun 'F' into cmbPerson, which BathSet_Click uses for the user name
    ''' and code.
    ''' </summary>
    Private Sub QueryMainDv6()
        'Viewデータ制御該当Master検索

        Dim alProdDtl As New ArrayList
        cn = New OleDbConnection(CONNSTRING)
        cn.Open()
        Dim SqlCommand1 As String
        SqlCommand1 = "SELECT id,name FROM M4 where kubun='F'"

        SqlCommand1 = SqlCommand1 & " Order by disporder"
        Dim cmd1 As New OleDbCommand(SqlCommand1, cn)
        Dim dr As OleDbDataReader = cmd1.ExecuteReader
        While dr.Read()
            alProdDtl.Add(New ArrayListC(dr.Item(1), dr.Item(0)))

        End While
        cmbPerson.DataSource = alProdDtl
        cmbPerson.DisplayMember = "LongName"
        cmbPerson.ValueMember = "ShortName"


        cn.Close()
    End Sub

#Region "Master"
    ''' <summary>
    ''' Runs the same query as QueryMainDv3 but binds no control; the list exists only inside this
    ''' method.
    ''' </summary>
    Private Sub QueryMainDv3sub()
        'Viewデータ制御該当Master検索

        Dim alProdDtl As New ArrayList
        cn = New OleDbConnection(CONNSTRING)
        cn.Open()
        Dim SqlCommand1 As String
        SqlCommand1 = "SELECT c1,c2,c3,c4,c5 FROM M3 where c20='40'"

        SqlCommand1 = SqlCommand1 & " Order by c5"
        Dim cmd1 As New OleDbCommand(SqlCommand1, cn)
        Dim dr As OleDbDataReader = cmd1.ExecuteReader
        While dr.Read()
            alProdDtl.Add(New ArrayListC(dr.Item(1), dr.Item(0)))

        End While

        cn.Close()
    End Sub

    ''' <summary>
    ''' Runs the same query as QueryMainDv4 without binding the result to any control.
    ''' </summary>
    Private Sub QueryMainDv4sub()
        'Viewデータ制御該当Master検索

        Dim alProdDtl As New ArrayList
        cn = New OleDbConnection(CONNSTRING)
        cn.Open()
        Dim SqlCommand1 As String
        SqlCommand1 = "SELECT id,name FROM M4 where kubun='V'"

        SqlCommand1 = SqlCommand1 & " Order by disporder"
        Dim cmd1 As New OleDbCommand(SqlCommand1, cn)
        Dim dr As OleDbDataReader = cmd1.ExecuteReader
        While dr.Read()
            alProdDtl.Add(New ArrayListC(dr.Item(1), dr.Item(0)))

        End While

        cn.Close()
    End Sub


#End Region

    ''' <summary>
    ''' Sets the mode read by btnPrint_Click: "V" shows a print preview, and any other value sends
    ''' the document straight to the printer.
    ''' </summary>
    Public Sub SetKubun(ByVal pValue As String)
        strKubun = pValue
    End Sub
    ''' <summary>
    ''' Only the "tbDetail" state sets a row count and report path. Any other value leaves rowCount
    ''' at 0, and the method returns without printing.
    ''' </summary>
    Public Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        iPageNumber = 1
        iReport = 0
        Dim rowCount As Integer
        If strTb = "tbDetail" Then
            rowCount = DataGridView1.Rows.Count
            strReport = "Report\FramPay.rpr"

        ElseIf strTb = "tbList" Then
        End If

        If rowCount = 0 Then
            Exit Sub
        End If
        If rowCount > 0 Then
            ' Integer division gives the page count. For example, 30 rows gives 30 \ 25 + 1 = 2
            ' pages, and 10 rows gives 0 + 1 = 1 page.
            iPageNumber = rowCount \ CONSTPAGE + 1
        End If


        If strKubun = "V" Then
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        Else
            PrintDocument1.Print()
        End If


    End Sub

    ''' <summary>
    ''' Reads a local CSV through the ODBC text driver and binds it to the grid. It then replaces
    ''' the name columns 0, 5, 9, 11 and 13 with names looked up from the code held in the column
    ''' just after each one. Any exception is caught into strMsg and not shown.
    ''' </summary>
    Private Sub ReadCsv()

        Dim cls As New ComDataProc

        Dim strSelect As String
        Dim OdbcConn As OdbcConnection
        Dim myConnectionString As String
        Dim myOdbcAdapter As OdbcDataAdapter
        Dim CvsTable As DataTable
        Try
            'CSVファイルの場所を指定する
            Dim ofdGetCsv As New OpenFileDialog()
            ofdGetCsv.FileName = "mobile.csv"
            ofdGetCsv.InitialDirectory = "C:\"
            ofdGetCsv.Filter = "csvファイル(*.csv;*.csv)|*.csv;*.csv"
            ofdGetCsv.FilterIndex = 2
            ofdGetCsv.Title = "開くファイルを選択してください"
            ofdGetCsv.RestoreDirectory = True
            ofdGetCsv.CheckFileExists = True
            ofdGetCsv.CheckPathExists = True

            'OKボタンがクリックされたとき
            If ofdGetCsv.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                'ディレクトリとファイル名を取得
                csvDir = ofdGetCsv.InitialDirectory.ToString
                Dim posInt As Int32
                ' Splits the chosen path at the last backslash. For example, "C:\data\mobile.csv"
                ' gives the directory "C:\data\" and the file name "mobile.csv".
                posInt = ofdGetCsv.FileName.LastIndexOfAny("\")
                csvDir = ofdGetCsv.FileName.Substring(0, posInt + 1)
                csvFileName = ofdGetCsv.FileName.Substring(posInt + 1)
            End If

            ' The text driver treats the directory as the database and each file in it as a table,
            ' which is why the file name is used in the FROM clause below.
            myConnectionString = "Driver={Microsoft Text Driver (*.txt; *.csv)};Dbq=" & _
                csvDir & ";Extensions=asc,csv,tab,txt;"
            OdbcConn = New OdbcConnection(myConnectionString)
            strSelect = "SELECT * FROM [" & csvFileName & "]"
            myOdbcAdapter = New OdbcDataAdapter(strSelect, OdbcConn)
            CvsTable = New DataTable
            Dim i As Integer
            myOdbcAdapter.Fill(CvsTable)


            For i = 0 To CvsTable.Rows.Count - 1
                CvsTable.Rows(i).Item(0) = cls.GetItemName(CvsTable.Rows(i).Item(1))
                CvsTable.Rows(i).Item(5) = cls.GetItemName(CvsTable.Rows(i).Item(6))
                CvsTable.Rows(i).Item(9) = cls.GetRersonName(CvsTable.Rows(i).Item(10))
                CvsTable.Rows(i).Item(11) = cls.GetItemName(CvsTable.Rows(i).Item(12))
                CvsTable.Rows(i).Item(13) = cls.GetItemName(CvsTable.Rows(i).Item(14))
            Next
            DataGridView1.DataSource = CvsTable


            'データグリッド書式整理
            SetDataGrid()

        Catch ex As Exception
            Dim strMsg As String
            strMsg = ex.ToString
        Finally

        End Try


    End Sub

    ''' <summary>
    ''' Downloads the expense list from the online service into a temp file, unless the menu is
    ''' "NetSupperIto", and parses it into a typed table bound to the grid. Each CSV line maps by
    ''' position: 0 id, 1 buyer, 2 category, 3 product, 4 unit, 5 count, 6 price, 7 supplier, 8
    ''' account, 9 comment, 10 date. Code fields are stored alongside a looked-up display name.
    ''' </summary>
    Private Sub ReadCsvOnline()

        Dim cls As New ComDataProc

        Try
            Dim f As String
            f = System.IO.Path.GetTempPath() & TEMPFILE

            Dim cvsTableds As New DataSet
            Dim cvsTableTb As New DataTable

            Dim arrData As New ArrayList
            ' In this branch nothing is downloaded or created. Whatever file already exists at f,
            ' if any, is what gets parsed below.
            If ImportMenu.strMenu = "NetSupperIto" Then
            Else
                'オンライン
                Dim stream As System.IO.FileStream
                ' Creating the file first leaves an empty file in place before the download writes
                ' over it.
                stream = System.IO.File.Create(f) 'Textファイルを作成する
                'close
                stream.Close()
                'オンラインデータへのアクセス
                Dim email As String = My.Settings.email
                Dim password As String = My.Settings.pass

                Dim register As Boolean = False

                Dim w As New System.Net.WebClient

                ' The email and password go as the a and b query parameters of list.php, and the
                ' response body is saved to f.
                w.DownloadFile(My.Settings.OnlineServiceUrl & "list.php?a=" & email & "&b=" & password, f)

            End If

            'Datagrid格納形式設定
            cvsTableTb.Columns.Add(New DataColumn("kubunname", System.Type.GetType("System.String")))
            cvsTableTb.Columns.Add(New DataColumn("kubun", System.Type.GetType("System.Int32")))
            cvsTableTb.Columns.Add(New DataColumn("prodname", System.Type.GetType("System.String")))
            cvsTableTb.Columns.Add(New DataColumn("price", System.Type.GetType("System.Int32")))
            cvsTableTb.Columns.Add(New DataColumn("unitcount", System.Type.GetType("System.Int32")))
            cvsTableTb.Columns.Add(New DataColumn("unitname", System.Type.GetType("System.String")))
            cvsTableTb.Columns.Add(New DataColumn("unit", System.Type.GetType("System.Int32")))
            cvsTableTb.Columns.Add(New DataColumn("total", System.Type.GetType("System.Int32")))
            cvsTableTb.Columns.Add(New DataColumn("buydate", System.Type.GetType("System.String")))
            cvsTableTb.Columns.Add(New DataColumn("buyername", System.Type.GetType("System.String")))
            cvsTableTb.Columns.Add(New DataColumn("buyer", System.Type.GetType("System.Int32")))
            cvsTableTb.Columns.Add(New DataColumn("corpname", System.Type.GetType("System.String")))
            cvsTableTb.Columns.Add(New DataColumn("corp", System.Type.GetType("System.Int32")))
            cvsTableTb.Columns.Add(New DataColumn("bankname", System.Type.GetType("System.String")))
            cvsTableTb.Columns.Add(New DataColumn("bank", System.Type.GetType("System.Int32")))
            cvsTableTb.Columns.Add(New DataColumn("comment", System.Type.GetType("System.String")))
            cvsTableTb.Columns.Add(New DataColumn("id", System.Type.GetType("System.Int32")))

            Dim dr As DataRow

            ' The parser reads Shift-JIS. Quoted fields may contain commas, and each field is
            ' trimmed of surrounding spaces.
            If System.IO.File.Exists(f) = True Then

                '読込み用のファイルを開く
                Dim tf As Microsoft.VisualBasic.FileIO.TextFieldParser = _
                            New Microsoft.VisualBasic.FileIO.TextFieldParser(f, System.Text.Encoding.GetEncoding(932))

                tf.TextFieldType = FileIO.FieldType.Delimited
                tf.Delimiters = New String() {","}
                tf.HasFieldsEnclosedInQuotes = True
                tf.TrimWhiteSpace = True

                While Not tf.EndOfData
                    Dim m As String() = tf.ReadFields
                    arrData.Add(m)
                    dr = cvsTableTb.NewRow
                    dr.Item("kubunname") = cls.GetItemName(m(2))
                    dr.Item("kubun") = m(2)
                    dr.Item("prodname") = m(3)
                    ' Only a leading or trailing 円 is removed before the value goes into the Int32
                    ' column. For example, "1200円" becomes 1200.
                    dr.Item("price") = m(6).Trim("円"c)
                    dr.Item("unitcount") = m(5).Trim("円"c)
                    dr.Item("unitname") = cls.GetItemName(m(4))
                    dr.Item("unit") = m(4)
                    ' Total is computed locally rather than read from the file. For example, price
                    ' 1200 and count 3 give 3600.
                    dr.Item("total") = dr.Item("price") * dr.Item("unitcount")
                    ' The date is parsed and stored as a short date string in the current
                    ' culture's format.
                    dr.Item("buydate") = CDate(m(10)).ToShortDateString
                    dr.Item("buyername") = cls.GetRersonName(m(1))
                    dr.Item("buyer") = m(1)
                    dr.Item("corpname") = cls.GetRersonName(m(7))
                    dr.Item("corp") = m(7)
                    dr.Item("bankname") = cls.GetItemName(m(8))
                    dr.Item("bank") = m(8)
                    dr.Item("comment") = m(9)
                    dr.Item("id") = m(0)

                    cvsTableTb.Rows.Add(dr)
                End While
                tf.Close()

            End If

            ' Any exception in parsing, such as a short line, a non-numeric price or a bad date,
            ' jumps to the catch. The grid is then not rebound and the error text is shown.
            DataGridView1.DataSource = cvsTableTb

            'データグリッド書式整理
            SetDataGrid()

        Catch ex As Exception
            Dim strMsg As String
            strMsg = ex.ToString
            MessageBox.Show(strMsg, "取込みエラー")

        Finally

        End Try


    End Sub

    ''' <summary>
    ''' The button caption works as a toggle between select-all and clear-all. A caption matching
    ''' neither label leaves bFlag False, so every row is cleared.
    ''' </summary>
    Private Sub allcheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles allcheck.Click
        Dim i As Integer
        Dim bFlag As Boolean

        If allcheck.Text = "すべて選択" Then
            bFlag = True
            allcheck.Text = "選択解除"
        ElseIf allcheck.Text = "選択解除" Then
            bFlag = False
            allcheck.Text = "すべて選択"
        End If

        While Not (i >= DataGridView1.Rows.Count)
            DataGridView1.Rows(i).Cells(0).Value = bFlag
            i = i + 1
        End While

    End Sub

    ''' <summary>
    ''' Copies each non-empty batch-edit input into every checked row. Name and code are written as
    ''' a pair: for example, table columns 9 and 10 receive the user's name and id. The indexes are
    ''' table column indexes, one less than the grid indexes used in SetDataGrid.
    ''' </summary>
    Private Sub BathSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BathSet.Click
        Dim CvsTable As New DataTable
        Dim i As Integer
        CvsTable = DataGridView1.DataSource
        While Not (i >= DataGridView1.Rows.Count)
            If DataGridView1.Rows(i).Cells(0).Value = True Then
                ' The grid may be sorted, so the row is reached through the grid row's data.
                Dim row As DataRow = CType(DataGridView1.Rows(i).DataBoundItem, DataRowView).Row
                'Datagrid更新（分類項目）
                If Not (txtC2Name.Text = "") Then
                    row.Item(0) = txtC2Name.Text
                    row.Item(1) = txtC2.Text
                End If
                'Datagrid更新（内訳内容）
                If Not (txtC3.Text = "") Then
                    row.Item(2) = txtC3.Text
                End If

                'Datagrid更新（内訳項目単位）
                If Not (cmbUnit.Text = "") Then
                    row.Item(5) = cmbUnit.Text
                    row.Item(6) = cmbUnit.SelectedValue
                End If

                'Datagrid更新（購入日）
                If Not (txtDate.Text = "") Then row.Item(8) = txtDate.Text
                'Datagrid更新（利用者）
                If Not (cmbPerson.Text = "") Then
                    row.Item(9) = cmbPerson.Text
                    row.Item(10) = cmbPerson.SelectedValue
                End If
                'Datagrid更新（購入先）
                If Not (txtC9.Text = "") Then
                    row.Item(11) = txtC9.Text
                    row.Item(12) = txtC9.SelectedValue
                End If

                'Datagrid更新（支払口座）
                If Not (cmbC12.Text = "") Then
                    row.Item(13) = cmbC12.Text
                    row.Item(14) = cmbC12.SelectedValue
                End If
                'Datagrid更新（備考）
                If Not (txtMemo.Text = "") Then row.Item(15) = txtMemo.Text

            End If


            i = i + 1
        End While
        DataGridView1.DataSource = CvsTable
    End Sub

    ''' <summary>
    ''' Normalizes a typed date to yyyy/MM/dd when the box loses focus. For example, "2007-1-5"
    ''' becomes "2007/01/05". Text that CDate cannot parse is cleared, and a message is shown.
    ''' </summary>
    Private Sub txtDate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate.Leave
        Try
            If Not (txtDate.Text = "") Then
                Dim strDate As String
                strDate = txtDate.Text
                txtDate.Text = Format(CDate(strDate), "yyyy/MM/dd")
            End If
        Catch ex As Exception
            txtDate.Text = ""
            MessageBox.Show("日付の入力形式があっていません。YYYY/MM/DDで入力してください。例：2007/01/01")
        End Try
    End Sub


    ''' <summary>
    ''' Registers each checked row through ComDataProc.Insert after CheckSet passes. Rows are
    ''' visited from the bottom up, so deleting one does not shift the indexes of rows still to be
    ''' visited.
    ''' </summary>
    Private Sub Button2_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click


        Dim bResult As Boolean = False
        Dim strRes As String = ""
        If Me.CheckSet = False Then
            Exit Sub
        End If

        Dim arrReq As New SortedList
        Dim cls As New ComDataProc

        Dim idata As Integer

        For idata = DataGridView1.Rows.Count - 1 To 0 Step -1
            If DataGridView1.Rows(idata).Cells(0).Value = True Then

                Dim info As New ArrayList

                ' The order of values is the order Insert receives. Grid cells map as 2 category
                ' code, 3 product, 4 price, 5 count, 8 total, 9 date, 11 user code, 13 supplier
                ' code, 7 unit code, 16 comment, 15 account code, then the fixed mark and the id
                ' from cell 17.
                info.Add(DataGridView1.Rows(idata).Cells(2).Value)
                info.Add(DataGridView1.Rows(idata).Cells(3).Value)
                info.Add(DataGridView1.Rows(idata).Cells(4).Value)
                info.Add(DataGridView1.Rows(idata).Cells(5).Value)
                info.Add(DataGridView1.Rows(idata).Cells(8).Value)
                info.Add(DataGridView1.Rows(idata).Cells(9).Value)
                info.Add(DataGridView1.Rows(idata).Cells(11).Value)
                info.Add(DataGridView1.Rows(idata).Cells(13).Value)
                info.Add(DataGridView1.Rows(idata).Cells(7).Value)
                info.Add(DataGridView1.Rows(idata).Cells(16).Value)
                info.Add(DataGridView1.Rows(idata).Cells(15).Value)
                info.Add("○")
                info.Add(CInt(DataGridView1.Rows(idata).Cells(17).Value))

                strRes = cls.Insert(info)
                ' An empty return is taken as success, and the registered row is removed from the
                ' table. Any other return is shown as the error, and the loop stops. Rows already
                ' registered stay removed, and unprocessed rows remain.
                If strRes = "" Then
                    CType(DataGridView1.Rows(idata).DataBoundItem, DataRowView).Delete() ' through its data: Mono drops another row on Rows.Remove

                    bResult = True
                Else
                    MessageBox.Show(strRes, "登録エラー")
                    bResult = False
                    Exit For
                End If
            End If
        Next

        ' bResult reflects only the last row handled. After an error it is False, so the
        ' completion message is not shown even if earlier rows were registered.
        If bResult = True Then MessageBox.Show("登録完了しました。", "登録完了")

    End Sub

    ''' <summary>
    ''' Posts the credentials and the record id as form fields a, b and sk to listDel.php. It
    ''' returns True only when the UTF-8 response text equals the text of expectRes. Any other
    ''' response shows a failure message. An exception shows its text, and flag stays False.
    ''' </summary>
    Private Function DelWebDate(ByVal id As Integer) As Boolean
        Dim flag As Boolean

        Dim expectRes As Byte()
        Dim actualRes As Byte()
        Try
            Dim t As String = My.Settings.OnlineServiceUrl & "listDel.php"

            ' 送信に使用するオブジェクトの作成
            Dim w As New System.Net.WebClient

            Dim postParams As New System.Collections.Specialized.NameValueCollection()

            postParams.Add("a", My.Settings.email)
            postParams.Add("b", My.Settings.pass)
            postParams.Add("sk", CStr(id))


            Dim resData As Byte() = w.UploadValues(t, postParams)
            w.Dispose()

            Dim messageBody As String = System.Text.Encoding.UTF8.GetString(resData)


            Dim NewLineByte As Byte() = New Byte(2) {10, 79, 75}
            Dim NewLineByte2 As Byte() = New Byte(6) {10, 83, 65, 77, 69, 73, 68}

            expectRes = NewLineByte
            actualRes = NewLineByte2

            ' Writes the raw response to the console whatever it contains.
            System.Console.Write(messageBody)

            If System.Text.Encoding.UTF8.GetString(resData) = System.Text.Encoding.UTF8.GetString(expectRes) Then
                flag = True
            Else
                MessageBox.Show("失敗：webデータ削除できません")
                flag = False

            End If
        Catch ep As Exception
            MessageBox.Show("エラー発生" & ep.ToString)
        Finally

        End Try
        Return flag

    End Function

    ''' <summary>
    ''' Requires at least one checked row and rejects the batch if any checked row has a cell whose
    ''' text is exactly "未設定". Scanning starts at cell 1 to skip the check column and stops before
    ''' the last cell. The first hit shows a message and returns False at once.
    ''' </summary>
    Public Function CheckSet() As Boolean
        Dim flag As Boolean
        flag = False
        Dim arrReq As New SortedList
        Dim cls As New ComDataProc

        Dim iChkCount As Integer
        iChkCount = 0

        While iChkCount < DataGridView1.Rows.Count
            If DataGridView1.Rows(iChkCount).Cells(0).Value = True Then
                Dim iCount As Integer = 1
                While iCount < DataGridView1.Rows(iChkCount).Cells.Count - 1
                    If CStr(DataGridView1.Rows(iChkCount).Cells(iCount).Value) = "未設定" Then
                        MessageBox.Show("未設定項目があります。ご確認ください。")
                        Return False
                    End If
                    iCount = iCount + 1
                End While
                flag = True
            End If
            iChkCount = iChkCount + 1
        End While

        If flag = False Then
            MessageBox.Show("登録する行を選択してください。")
        End If

        Return flag
    End Function

    ''' <summary>
    ''' The check column is toggled here on any click in column 0, rather than by the cell's own
    ''' editing. Header clicks (row index -1) are ignored.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        If e.ColumnIndex = 0 Then
            If DataGridView1.Rows(e.RowIndex).Cells(0).Value = True Then
                DataGridView1.Rows(e.RowIndex).Cells(0).Value = False
            Else
                DataGridView1.Rows(e.RowIndex).Cells(0).Value = True
            End If

        End If


    End Sub

    ''' <summary>
    ''' Every column except the check column turns red when its text contains "未設定". This matches
    ''' what CheckSet refuses to register.
    ''' </summary>
    Private Sub DataGridView1_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        If e.ColumnIndex > 0 Then
            Dim strValue As String = e.Value.ToString()
            '"未設定"という文字があった場合にフォントを色を赤くする
            If strValue.Contains("未設定") Then
                e.CellStyle.ForeColor = Color.Red
                e.CellStyle.SelectionForeColor = Color.Red
            End If
        End If
    End Sub

End Class
