' Exports the detail or list grid to a CSV file, fills two filter combo boxes from the database,
' and prints the detail, list and salary tabs through PrintControl1 report templates. Printing
' starts in btnPrint_Click, which resets the shared paging fields (iPageNumber, iReport, iRowCount
' and the section flags), picks strReport and estimates the page count. PrintDocument then raises
' PrintReport once per page; each call reloads the template, fills rows from the row cursor
' iReport and asks for another page while iPageNumber stays above zero. strTb selects the tab
' being printed, and strKubun chooses between preview ("V") and direct printing. The remaining
' handlers keep a half-year box checked, confirm and delete detail rows, and pass the list's
' monthly totals to a graph form.
Imports System.Data.odbc
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.Win32
Imports System.Text


Partial Public Class frmMainIncome
    Inherits System.Windows.Forms.Form

#Region "CSV出力"
    ''' <summary>
    ''' Writes the grid of whichever tab accepts focus to the chosen file. The header row, built
    ''' from the visible columns' header texts, is written only before the first data row. Each
    ''' later row is preceded by a newline written at the top of its iteration, so the file has no
    ''' trailing newline. Every field, header or value, ends in a comma: two visible columns give
    ''' "H1,H2," and then "x,y,". An empty grid produces an empty file.
    ''' </summary>
    Sub btnCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCsv.Click

        ':ファイル選択ダイアログの表示
        Dim strbuf As String
        Dim Index As Integer
        Dim r, c As Integer

        Dim objSaveDialog As New System.Windows.Forms.SaveFileDialog
        objSaveDialog.FileName = "収入.csv"
        objSaveDialog.InitialDirectory = "C:\"
        objSaveDialog.Filter = "HTMLファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
        ' FilterIndex is 1-based, so 2 preselects the all-files entry rather than *.csv.
        objSaveDialog.FilterIndex = 2
        objSaveDialog.Title = "保存先のファイルを選択してください"
        objSaveDialog.RestoreDirectory = True
        objSaveDialog.OverwritePrompt = True
        objSaveDialog.CheckPathExists = True

        If objSaveDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The file is written in code page 932. The append argument is False, so an existing
            ' file is replaced; the dialog has already asked whether to overwrite it.
            Dim sr As StreamWriter = New StreamWriter(objSaveDialog.FileName, False, System.Text.Encoding.GetEncoding(932))
            ' Focus() is a method call, not a property read. It tries to move input focus to the
            ' tab page and returns whether that worked, so the first page that takes focus decides
            ' which grid is exported. If neither page takes focus, the file is created but left
            ' empty.
            If TabControl1.TabPages(0).Focus Then
                r = 0

                While r <= DataGridView1.Rows.Count - 1
                    strbuf = ""

                    If r = 0 Then
                        Index = 0
                        While Index <= DataGridView1.ColumnCount - 1
                            If DataGridView1.Columns(Index).Visible Then
                                strbuf = strbuf & DataGridView1.Columns(Index).HeaderText & ","
                            End If
                            Index += 1
                        End While
                    End If
                    ' For r = 0 this writes the header line; for later rows strbuf is empty, so
                    ' the call only ends the previous data row.
                    sr.Write(strbuf & vbNewLine)

                    strbuf = ""

                    Index = 0
                    While Index <= DataGridView1.ColumnCount - 1
                        If DataGridView1.Columns(Index).Visible Then
                            ' Values are joined with & as they are, without quoting or escaping,
                            ' so a Nothing cell becomes an empty field.
                            strbuf = strbuf & DataGridView1.Rows(r).Cells(Index).Value & ","
                        End If
                        Index += 1
                    End While

                    ' No newline is written here; the next iteration supplies it.
                    sr.Write(strbuf)
                    r += 1
                End While
            ElseIf (TabControl1.TabPages(1).Focus) Then
                r = 0

                While r <= DataGridView2.Rows.Count - 1
                    strbuf = ""

                    If r = 0 Then
                        Index = 0
                        While Index <= DataGridView2.ColumnCount - 1
                            If DataGridView2.Columns(Index).Visible Then
                                strbuf = strbuf & DataGridView2.Columns(Index).HeaderText & ","
                            End If
                            Index += 1
                        End While
                    End If
                    sr.Write(strbuf & vbNewLine)

                    strbuf = ""

                    Index = 0
                    While Index <= DataGridView2.ColumnCount - 1
                        If DataGridView2.Columns(Index).Visible Then
                            strbuf = strbuf & DataGridView2.Rows(r).Cells(Index).Value & ","
                        End If
                        Index += 1
                    End While

                    sr.Write(strbuf)
                    r += 1
                End While
            End If

            sr.Close()
        End If
    End Sub
#End Region

#Region "取引先コンボ"
    ''' <summary>
    ''' Loads the rows of M3 with c20 = '40', ordered by c5, into cmbC12sub. Each item is an
    ''' ArrayListC built from the second selected column as text and the first as an integer. The
    ''' combo shows the item's LongName and returns its ShortName. The connection is kept in the
    ''' shared cn field and closed at the end. A DBNull in either column makes CStr or CInt throw
    ''' before the combo is bound.
    ''' </summary>
    Private Sub QueryMainDv3sub()
        Dim ary As New ArrayList
        cn = New OleDbConnection(CONNSTRING)
        cn.Open()

        Dim cm As OleDbCommand
        Dim acc1 As OleDbDataReader
        Dim sql As String
        sql = "SELECT c1,c2,c3,c4,c5 FROM M3 where c20='40'"
        sql = sql & " Order by c5"

        cm = New OleDbCommand(sql, cn)
        acc1 = cm.ExecuteReader

        While acc1.Read
            ary.Add(New ArrayListC(CStr(acc1(1)), CInt(acc1(0))))
        End While

        cmbC12sub.DataSource = ary
        cmbC12sub.DisplayMember = "LongName"
        cmbC12sub.ValueMember = "ShortName"

        cn.Close()

    End Sub
#End Region


#Region "区分コンボ"
    ''' <summary>
    ''' Follows the same pattern for M4 rows with kubun = 'V', ordered by disporder, and binds the
    ''' name text and integer id pairs to txtC9sub.
    ''' </summary>
    Private Sub QueryMainDv4sub()
        Dim ary As New ArrayList
        cn = New OleDbConnection(CONNSTRING)
        cn.Open()

        Dim cm As OleDbCommand
        Dim acc1 As OleDbDataReader
        Dim sql As String
        sql = "SELECT id,name FROM M4 where kubun='V'"
        sql = sql & " Order by disporder"

        cm = New OleDbCommand(sql, cn)
        acc1 = cm.ExecuteReader

        While acc1.Read
            ary.Add(New ArrayListC(CStr(acc1(1)), CInt(acc1(0))))
        End While

        txtC9sub.DataSource = ary
        txtC9sub.DisplayMember = "LongName"
        txtC9sub.ValueMember = "ShortName"

        cn.Close()

    End Sub
#End Region

#Region "書式ファイル選択"
    ''' <summary>
    ''' Chooses the list tab's report template from the half-year and item check boxes. With both
    ''' halves checked, Col counts the checked items among chkC3, chkC9 and chkC12, and any nonzero
    ''' count selects an A3 layout. Otherwise Row starts at 1, adds 1 for a single half and 1 for
    ''' each checked item, and picks an A4 layout. For example, first half only with chkC3 gives Row
    ''' = 3 and FramPayA4_1.rpr. Both halves with chkC9 and chkC12 give Col = 2 and FramPayA3_2.rpr.
    ''' </summary>
    Private Sub SetReportFile()
        Dim Col As Integer
        Dim Row As Integer = 1 '固定項目

        If chkFistHalf.Checked And chkLaterHalf.Checked Then
            If chkC3.Checked Then Col += 1
            If chkC9.Checked Then Col += 1
            If chkC12.Checked Then Col += 1
        Else
            ' With neither half checked, Row stays 1, the same result as both halves with no item
            ' checked.
            If chkFistHalf.Checked Or chkLaterHalf.Checked Then
                Row += 1
                If chkC3.Checked Then Row += 1
                If chkC9.Checked Then Row += 1
                If chkC12.Checked Then Row += 1
            End If
        End If

        If Col = 1 Then
            strReport = "Report\FramPayA3_1.rpr"
        ElseIf Col = 2 Then
            strReport = "Report\FramPayA3_2.rpr"
        ElseIf Col = 3 Then
            strReport = "Report\FramPayA3_3.rpr"
        Else
            ' Col is 0 here, so Row is between 1 and 5 and one of these branches always sets
            ' strReport.
            If Row = 1 Then
                strReport = "Report\FramPayA4.rpr"
            ElseIf Row = 2 Then
                strReport = "Report\FramPayA4_0.rpr"
            ElseIf Row = 3 Then
                strReport = "Report\FramPayA4_1.rpr"
            ElseIf Row = 4 Then
                strReport = "Report\FramPayA4_2.rpr"
            ElseIf Row = 5 Then
                strReport = "Report\FramPayA4_3.rpr"
            End If
        End If
    End Sub
#End Region


#Region "区分取得"
    ''' <summary>
    ''' Stores the mode that btnPrint_Click reads: "V" opens a print preview, and any other value
    ''' prints straight to the printer.
    ''' </summary>
    Public Sub SetKubun(ByVal pValue As String)
        strKubun = pValue
    End Sub
#End Region

#Region "印刷"
    ''' <summary>
    ''' Resets the paging fields shared with PrintReport and PrintSalary, then sets strReport and
    ''' the page count before starting the print. The detail and list branches run Button1_Click or
    ''' btnQuery_Click first, so Count is taken from the grid after those handlers have run.
    ''' </summary>
    Public Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Dim Count As Integer

        iPageNumber = 1
        iReport = 0

        iListHeader = 0 '一覧ヘッダ用
        iListHeaderIncome = 0
        iListHeaderPay = 0
        iRowCount = 0
        If strTb = "tbDetail" Then
            Button1_Click(sender, e)
            Count = DataGridView1.Rows.Count
            strReport = "Report\FramPay.rpr"
        ElseIf strTb = "tbList" Then
            btnQuery_Click(sender, e)
            Count = DataGridView2.Rows.Count
            '集計
            Call SetReportFile()
        ElseIf strTb = "tbSalary" Then
            ' The added 5 matches the extra table rows PrintSalary uses: one header row for
            ' DataGridView5, plus a blank row and a header row each for DataGridView3 and
            ' DataGridView4.
            Count = DataGridView5.Rows.Count + DataGridView3.Rows.Count + DataGridView4.Rows.Count + 5
            If chkFistHalf2.Checked And chkLaterHalf2.Checked Then
                strReport = "Report\FramPayA4.rpr"
            Else
                strReport = "Report\FramPayA4_0.rpr"
            End If
        End If

        ' An unrecognised strTb also leaves Count at 0, so the method ends here without printing.
        If Count = 0 Then Exit Sub
        ' The page count is integer division plus one. If CONSTPAGE were 30, 65 rows would give 65
        ' \ 30 + 1 = 3 pages, and 60 rows would also give 3. The PrintPage code counts this down
        ' by one per page.
        If Count > 0 Then iPageNumber = (Count \ CONSTPAGE + 1)
        If strKubun = "V" Then
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        Else
            PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController ' a preview leaves its own on the document
            PrintDocument1.Print()
        End If
    End Sub

    ''' <summary>
    ''' PrintPage handler, raised once for each printed page. The locals c and r1 start at 0 on
    ''' every call, so each page rewrites the table header and fills data from table row 1. The
    ''' field iReport carries the next grid row across pages. Each page sets the template texts,
    ''' copies up to CONSTPAGE rows, decrements iPageNumber and keeps HasMorePages True while it
    ''' stays positive. If an exception occurs before HasMorePages is set, the message is shown and
    ''' the job ends.
    ''' </summary>
    Public Sub PrintReport(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim strbuf As String
        Dim Index As Integer
        Dim r, c, r1, c1, r11, c11 As Integer

        Dim g As Graphics

        Try
            If iPageNumber > 0 Then

                If strTb = "tbDetail" Then

                    PrintControl1.OpenFile(strReport)

                    '日時の設定
                    PrintControl1.SetText("PrintDay", Today.ToString.Substring(0, 10) & TimeOfDay.ToString.Substring(10))

                    '見出しの設定
                    PrintControl1.SetText("Title", TabControl1.TabPages(0).Text)

                    '条件の設定
                    PrintControl1.SetText("From", "支払日：" & txtC7.Text & "～" & txtC7sub.Text)

                    PrintControl1.SetText("Bunrui", "分類項目：" & txtC2Name.Text)

                    PrintControl1.SetText("ProductName", "内訳内容：" & txtC3.Text)

                    PrintControl1.SetText("Account", "入金口座：" & cmbC12.Text)
                    PrintControl1.SetText("Vender", "取引先：" & txtC9.Text)

                    While iReport <= DataGridView1.Rows.Count - 1
                        strbuf = ""

                        ' r1 is 0 only for the first row on a page, so the visible column headers
                        ' are written to table row 0 once per page. c11 starts at 0 because it is
                        ' a local of this call.
                        If r1 = 0 Then
                            Index = 0
                            While Index <= DataGridView1.ColumnCount - 1
                                If DataGridView1.Columns(Index).Visible Then
                                    strbuf = DataGridView1.Columns(Index).HeaderText
                                    PrintControl1.SetTableCellText("Table1", 0, c11, strbuf)
                                    c11 += 1
                                End If
                                Index += 1
                            End While
                            r1 = -1
                        End If

                        strbuf = ""

                        c11 = 0
                        Index = 0
                        While Index <= DataGridView1.ColumnCount - 1
                            If DataGridView1.Columns(Index).Visible Then
                                ' Value.ToString throws on a Nothing cell, and the Catch below
                                ' turns that into a message box.
                                strbuf = DataGridView1.Rows(iReport).Cells(Index).Value.ToString
                                ' Column 0 is never reformatted. Other numeric text is converted
                                ' with CLng, which rounds to a whole number, and shown in the
                                ' current culture's currency format; for example, 1500 becomes
                                ' ¥1,500 under a Japanese culture.
                                If Index > 0 And IsNumeric(strbuf) Then
                                    strbuf = Format(CLng(strbuf), "C")
                                End If
                                ' Data goes one table row below the header, so the page's first
                                ' grid row lands in row 1.
                                PrintControl1.SetTableCellText("Table1", c + 1, c11, strbuf)

                                c11 += 1
                            End If
                            Index += 1
                        End While
                        iReport += 1
                        c = c + 1
                        ' After CONSTPAGE rows the page is full, and iReport already points at the
                        ' first row for the next page.
                        If c = (CONSTPAGE) Then
                            Exit While
                        End If
                    End While
                    iPageNumber -= 1
                    r1 = 0 'Clear

                ElseIf strTb = "tbSalary" Then

                    ' PrintSalary fills and draws the salary page, and it also decrements
                    ' iPageNumber, so the check below sees the updated count.
                    PrintSalary(sender, e)

                ElseIf strTb = "tbList" Then

                    PrintControl1.OpenFile(strReport)

                    '日時の設定
                    PrintControl1.SetText("PrintDay", Today.ToString.Substring(0, 10) & TimeOfDay.ToString.Substring(10))

                    '見出しの設定
                    PrintControl1.SetText("Title", TabControl1.TabPages(1).Text)

                    '条件の設定
                    PrintControl1.SetText("Year", txtYear.Value.ToString & "年")

                    PrintControl1.SetText("FistHalf", IIf(chkFistHalf.Checked, "1～6月■", "1～6月□"))
                    PrintControl1.SetText("LaterHalf", IIf(chkLaterHalf.Checked, "7～12月■", "7～12月□"))

                    PrintControl1.SetText("Bunrui", "分類項目：" & txtC2Namesub.Text)

                    PrintControl1.SetText("ProductName", "内訳内容：" & txtC3sub.Text)

                    PrintControl1.SetText("Account", "入金口座：" & cmbC12sub.Text)
                    PrintControl1.SetText("Vender", "取引先：" & txtC9sub.Text)

                    While iReport <= DataGridView2.Rows.Count - 1
                        strbuf = ""

                        ' In this branch r11, not c11, is the column index; it restarts at 0 for
                        ' the header and again for the data.
                        r11 = 0
                        If r1 = 0 Then
                            Index = 0
                            While Index <= DataGridView2.ColumnCount - 1
                                If DataGridView2.Columns(Index).Visible Then
                                    strbuf = DataGridView2.Columns(Index).HeaderText
                                    PrintControl1.SetTableCellText("Table1", 0, r11, strbuf)
                                    r11 += 1
                                End If
                                Index += 1
                            End While
                            r1 = -1
                        End If

                        strbuf = ""

                        r11 = 0
                        Index = 0
                        While Index <= DataGridView2.ColumnCount - 1
                            If DataGridView2.Columns(Index).Visible Then
                                strbuf = DataGridView2.Rows(iReport).Cells(Index).Value.ToString
                                If Index > 0 And IsNumeric(strbuf) Then
                                    strbuf = Format(CLng(strbuf), "C")
                                End If
                                ' Data rows are placed as in the detail branch: row c + 1, under
                                ' the header in row 0.
                                PrintControl1.SetTableCellText("Table1", c + 1, r11, strbuf)

                                r11 += 1
                            End If
                            Index += 1
                        End While
                        iReport += 1
                        c = c + 1
                        If c = (CONSTPAGE) Then
                            Exit While
                        End If
                    End While
                    iPageNumber -= 1
                    r1 = 0 'Clear
                End If

                ' HasMorePages makes PrintDocument raise PrintPage again; on the last page,
                ' iPageNumber is set to exactly 0.
                If iPageNumber > 0 Then
                    e.HasMorePages = True
                Else
                    e.HasMorePages = False
                    iPageNumber = 0
                End If
            End If

            g = e.Graphics
            ' The filled template is drawn onto this page's Graphics, and this happens even when
            ' iPageNumber was already 0 on entry.
            PrintControl1.PrintPage(g)

        Catch Exce As System.Exception
            MessageBox.Show(Exce.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Fills one salary-tab page with three sections in order: DataGridView5, then DataGridView3
    ''' and DataGridView4, each of the last two after a blank row and its own header. Progress is
    ''' kept in fields so that later pages resume where the last one stopped. iListHeader,
    ''' iListHeaderIncome and iListHeaderPay mark finished sections, iReport is the row cursor
    ''' within the current section, and iRowCount is the current table row on the page. Only the
    ''' last two sections check CONSTPAGE.
    ''' </summary>
    Private Sub PrintSalary(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim strbuf As String
        Dim Index As Integer
        Dim r, c, r1, c1, r11, c11 As Integer

        Dim g As Graphics

        Try
            If iPageNumber > 0 Then

                PrintControl1.OpenFile(strReport)

                '日時の設定
                PrintControl1.SetText("PrintDay", Today.ToString.Substring(0, 10) & TimeOfDay.ToString.Substring(10))

                '見出しの設定
                PrintControl1.SetText("Title", TabControl1.TabPages(2).Text)

                '条件の設定
                PrintControl1.SetText("Year", txtYear2.Value.ToString & "年")

                PrintControl1.SetText("FistHalf", IIf(chkFistHalf2.Checked, "1～6月■", "1～6月□"))
                PrintControl1.SetText("LaterHalf", IIf(chkLaterHalf2.Checked, "7～12月■", "7～12月□"))

                ' DataGridView5 is written only once, with its header in table row 0 and its rows
                ' from row 1, and without any page-size check. Afterwards iReport is reset for the
                ' next section.
                If iListHeader = 0 Then
                    While iReport <= DataGridView5.Rows.Count - 1
                        strbuf = ""

                        r11 = 0
                        If iReport = 0 Then
                            Index = 0
                            While Index <= DataGridView5.ColumnCount - 1
                                If DataGridView5.Columns(Index).Visible Then
                                    strbuf = DataGridView5.Columns(Index).HeaderText
                                    PrintControl1.SetTableCellText("Table1", 0, r11, strbuf)
                                    r11 += 1
                                End If
                                Index += 1
                            End While
                        End If

                        strbuf = ""

                        r11 = 0
                        Index = 0
                        While Index <= DataGridView5.ColumnCount - 1
                            If DataGridView5.Columns(Index).Visible Then
                                strbuf = DataGridView5.Rows(iReport).Cells(Index).Value.ToString
                                If Index > 0 And IsNumeric(strbuf) Then
                                    strbuf = Format(CLng(strbuf), "C")
                                End If
                                PrintControl1.SetTableCellText("Table1", iRowCount + 1, r11, strbuf)

                                r11 += 1
                            End If
                            Index += 1
                        End While
                        iReport += 1
                        iRowCount += 1
                    End While
                    iListHeader = 1
                    iReport = 0
                End If

                ''一覧
                If iListHeaderIncome = 0 Then
                    While iReport <= DataGridView3.Rows.Count - 1
                        strbuf = ""

                        c11 = 0

                        If iReport = 0 Then
                            ' Leaves one blank table row and puts the header on the next. With
                            ' three DataGridView5 rows, iRowCount is 3, so the header goes to row
                            ' 5 and the first data row to row 6.
                            iRowCount += 2
                            Index = 0
                            While Index <= DataGridView3.ColumnCount - 1
                                If DataGridView3.Columns(Index).Visible Then
                                    strbuf = DataGridView3.Columns(Index).HeaderText
                                    PrintControl1.SetTableCellText("Table1", iRowCount, c11, strbuf)
                                    c11 += 1
                                End If
                                Index += 1
                            End While
                        End If

                        strbuf = ""

                        c11 = 0

                        iRowCount += 1
                        ' When the next row would fall on or past CONSTPAGE, the page ends without
                        ' writing that row. iReport is not advanced, so the same row is printed
                        ' first on the next page, at table row 0 because -1 + 1 = 0. The jump also
                        ' skips the pay section for this page.
                        If iRowCount >= CONSTPAGE Then
                            iRowCount = -1
                            GoTo PageEnd
                        End If

                        Index = 0
                        While Index <= DataGridView3.ColumnCount - 1
                            If DataGridView3.Columns(Index).Visible Then
                                strbuf = DataGridView3.Rows(iReport).Cells(Index).Value.ToString
                                If Index > 0 And IsNumeric(strbuf) Then
                                    strbuf = Format(CLng(strbuf), "C")
                                End If
                                PrintControl1.SetTableCellText("Table1", iRowCount, c11, strbuf)

                                c11 += 1
                            End If
                            Index += 1
                        End While
                        iReport += 1
                        ' After the last income row, the cursor is reset for the pay section. The
                        ' loop must be left explicitly here, because with iReport back at 0 its
                        ' condition would still hold.
                        If iReport = DataGridView3.Rows.Count Then
                            iReport = 0
                            iListHeaderIncome = 1
                            Exit While
                        End If
                    End While
                End If

                ''一覧
                If iListHeaderPay = 0 Then
                    While iReport <= DataGridView4.Rows.Count - 1
                        strbuf = ""

                        c11 = 0

                        If iReport = 0 Then
                            ' Adds the same blank row and header as the income section, but checks
                            ' the header itself against CONSTPAGE. If the header does not fit,
                            ' iRowCount becomes -2, so the next page's +2 puts the header at row
                            ' 0.
                            iRowCount += 2
                            If iRowCount >= CONSTPAGE Then
                                iRowCount = -2
                                Exit While
                            End If

                            Index = 0
                            While Index <= DataGridView4.ColumnCount - 1
                                If DataGridView4.Columns(Index).Visible Then
                                    strbuf = DataGridView4.Columns(Index).HeaderText
                                    PrintControl1.SetTableCellText("Table1", iRowCount, c11, strbuf)
                                    c11 += 1
                                End If
                                Index += 1
                            End While
                        End If

                        strbuf = ""

                        c11 = 0

                        iRowCount += 1
                        ' A row that does not fit ends the loop with iReport unchanged, so that
                        ' row starts the next page at table row 0.
                        If iRowCount >= CONSTPAGE Then
                            iRowCount = -1
                            Exit While
                        End If

                        Index = 0
                        While Index <= DataGridView4.ColumnCount - 1
                            If DataGridView4.Columns(Index).Visible Then
                                strbuf = DataGridView4.Rows(iReport).Cells(Index).Value.ToString
                                If Index > 0 And IsNumeric(strbuf) Then
                                    strbuf = Format(CLng(strbuf), "C")
                                End If
                                PrintControl1.SetTableCellText("Table1", iRowCount, c11, strbuf)

                                c11 += 1
                            End If
                            Index += 1
                        End While
                        iReport += 1
                        ' The flag is set after the last row, and the loop then ends through its
                        ' own condition because iReport is not reset here.
                        If iReport = DataGridView4.Rows.Count Then
                            iListHeaderPay = 1
                        End If
                    End While
                End If

' Every path through the sections ends here, and each call takes one page off iPageNumber,
' whatever number of rows it wrote.
PageEnd:
                iPageNumber -= 1
                r1 = 0 'Clear
            End If

            If iPageNumber > 0 Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                iPageNumber = 0
            End If

            g = e.Graphics
            PrintControl1.PrintPage(g)

        Catch Exce As System.Exception
            MessageBox.Show(Exce.Message)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Unchecking the last checked half re-checks the other one, so at least one of the two halves
    ''' stays checked after a user change. Setting Checked raises the other box's CheckedChanged,
    ''' but its condition is then false, so the two handlers do not loop.
    ''' </summary>
    Private Sub chkLaterHalf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLaterHalf.CheckedChanged
        If chkLaterHalf.Checked = False And chkFistHalf.Checked = False Then

            chkFistHalf.Checked = True

        End If
    End Sub

    ''' <summary>
    ''' Mirrors the handler above, this time for the first-half box.
    ''' </summary>
    Private Sub chkFistHalf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFistHalf.CheckedChanged
        If chkLaterHalf.Checked = False And chkFistHalf.Checked = False Then
            chkLaterHalf.Checked = True
        End If
    End Sub

    ' The salary tab's halves keep the same rule.
    Private Sub chkLaterHalf2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLaterHalf2.CheckedChanged
        If chkLaterHalf2.Checked = False And chkFistHalf2.Checked = False Then
            chkFistHalf2.Checked = True
        End If
    End Sub

    Private Sub chkFistHalf2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFistHalf2.CheckedChanged
        If chkLaterHalf2.Checked = False And chkFistHalf2.Checked = False Then
            chkLaterHalf2.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Raised before the grid removes a row that the user deletes. Answering No cancels the
    ''' removal, so both the grid row and the stored record remain. Answering Yes deletes the stored
    ''' income through ComDataProc, and the grid then removes the row itself.
    ''' </summary>
    Private Sub DataGridView1_UserDeletingRow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles DataGridView1.UserDeletingRow
        If MessageBox.Show("本当に削除しますか？", "行の削除", MessageBoxButtons.YesNo) = _
        DialogResult.No Then
            '「いいえ」と答えられたとき
            e.Cancel = True
        Else
            Dim cmbD As ComDataProc = New ComDataProc
            ' Cell 0 of the row being deleted must hold the income id. CInt throws if the cell is empty.
            cmbD.DelIncome(CInt(e.Row.Cells(0).Value))
        End If
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' ProcessDeleteKey receives the grid, the key and this form's row-deleting handler. OrElse
        ' short-circuits, so when it returns True the key counts as handled and the base class
        ' never sees it.
        Return ProcessDeleteKey(DataGridView1, keyData, AddressOf DataGridView1_UserDeletingRow) OrElse MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Sends the list grid's monthly totals to frmGraphicAnly and opens that form modally. Values
    ''' come from the last visible row and are matched by header text, so column order does not
    ''' matter and columns without an "N月合計" header are ignored. For example, if column 5 is headed
    ''' "3月合計", P_Mar receives CInt of that row's cell 5.
    ''' </summary>
    Private Sub Button2_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim buf As String
        Dim fg As frmGraphicAnly = New frmGraphicAnly

        Dim r, c As Integer

        ' GetLastRow returns -1 when no row is visible; the r < 1 test also exits when the last
        ' visible row is row 0.
        r = DataGridView2.Rows.GetLastRow(DataGridViewElementStates.Visible)

        If r < 1 Then Exit Sub
        c = 0
        While c <= DataGridView2.Columns.Count - 1
            buf = DataGridView2.Columns(c).HeaderText
            If buf = "1月合計" Then
                ' CInt rounds fractional values and throws on DBNull or non-numeric text, ending
                ' the handler before the graph is shown.
                fg.P_Jan = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "2月合計" Then
                fg.P_Feb = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "3月合計" Then
                fg.P_Mar = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "4月合計" Then
                fg.P_Apr = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "5月合計" Then
                fg.P_May = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "6月合計" Then
                fg.P_Jun = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "7月合計" Then
                fg.P_Jul = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "8月合計" Then
                fg.P_Aug = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "9月合計" Then
                fg.P_Sep = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "10月合計" Then
                fg.P_Oct = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "11月合計" Then
                fg.P_Nov = CInt(DataGridView2.Rows(r).Cells(c).Value)
            ElseIf buf = "12月合計" Then
                fg.P_Dec = CInt(DataGridView2.Rows(r).Cells(c).Value)
            End If
            c += 1
        End While
        fg.p_label = TabControl1.TabPages(1).Text
        fg.ShowDialog()

    End Sub

End Class
