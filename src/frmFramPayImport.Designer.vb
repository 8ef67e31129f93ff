<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFramPayImport
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFramPayImport))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PrintControl1 = New Musashi.RprtNET.PrintControl()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.tbDetail = New System.Windows.Forms.TabPage()
        Me.SplitContainerBase = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtCount = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtUnitPrice = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDate = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMemo = New System.Windows.Forms.TextBox()
        Me.txtPerson = New System.Windows.Forms.Label()
        Me.cmbPerson = New System.Windows.Forms.ComboBox()
        Me.txtUnit = New System.Windows.Forms.Label()
        Me.cmbUnit = New System.Windows.Forms.ComboBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.BathSet = New System.Windows.Forms.Button()
        Me.allcheck = New System.Windows.Forms.Button()
        Me.txtC9 = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtC2 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtC3 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbC12 = New System.Windows.Forms.ComboBox()
        Me.txtC2Name = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.SplitContainerBaseBtm = New System.Windows.Forms.SplitContainer()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.check = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnCsv = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDtlSum = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tbDetail.SuspendLayout()
        Me.SplitContainerBase.Panel1.SuspendLayout()
        Me.SplitContainerBase.Panel2.SuspendLayout()
        Me.SplitContainerBase.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SplitContainerBaseBtm.Panel1.SuspendLayout()
        Me.SplitContainerBaseBtm.Panel2.SuspendLayout()
        Me.SplitContainerBaseBtm.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'tbDetail
        '
        Me.tbDetail.BackColor = System.Drawing.Color.Transparent
        Me.tbDetail.Controls.Add(Me.SplitContainerBase)
        Me.tbDetail.ImageIndex = 6
        Me.tbDetail.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.tbDetail.Location = New System.Drawing.Point(4, 29)
        Me.tbDetail.Name = "tbDetail"
        Me.tbDetail.Size = New System.Drawing.Size(856, 615)
        Me.tbDetail.TabIndex = 1
        Me.tbDetail.Text = "取り込みデータ確認・登録"
        Me.tbDetail.UseVisualStyleBackColor = True
        '
        'SplitContainerBase
        '
        Me.SplitContainerBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerBase.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerBase.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerBase.Name = "SplitContainerBase"
        Me.SplitContainerBase.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerBase.Panel1
        '
        Me.SplitContainerBase.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainerBase.Panel2
        '
        Me.SplitContainerBase.Panel2.Controls.Add(Me.SplitContainerBaseBtm)
        Me.SplitContainerBase.Size = New System.Drawing.Size(856, 615)
        Me.SplitContainerBase.SplitterDistance = 189
        Me.SplitContainerBase.TabIndex = 35
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Location = New System.Drawing.Point(0, 11)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(844, 171)
        Me.Panel1.TabIndex = 31
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Red
        Me.GroupBox1.Location = New System.Drawing.Point(9, 129)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(299, 34)
        Me.GroupBox1.TabIndex = 39
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "注意事項"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(265, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "・未設定と表示されている項目は必ず設定してください。"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtCount)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.txtUnitPrice)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.txtDate)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.txtMemo)
        Me.GroupBox4.Controls.Add(Me.txtPerson)
        Me.GroupBox4.Controls.Add(Me.cmbPerson)
        Me.GroupBox4.Controls.Add(Me.txtUnit)
        Me.GroupBox4.Controls.Add(Me.cmbUnit)
        Me.GroupBox4.Controls.Add(Me.Button2)
        Me.GroupBox4.Controls.Add(Me.BathSet)
        Me.GroupBox4.Controls.Add(Me.allcheck)
        Me.GroupBox4.Controls.Add(Me.txtC9)
        Me.GroupBox4.Controls.Add(Me.Button1)
        Me.GroupBox4.Controls.Add(Me.txtC2)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.txtC3)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.cmbC12)
        Me.GroupBox4.Controls.Add(Me.txtC2Name)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Location = New System.Drawing.Point(2, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(825, 118)
        Me.GroupBox4.TabIndex = 38
        Me.GroupBox4.TabStop = False
        '
        'txtCount
        '
        Me.txtCount.Location = New System.Drawing.Point(189, 72)
        Me.txtCount.Name = "txtCount"
        Me.txtCount.Size = New System.Drawing.Size(37, 19)
        Me.txtCount.TabIndex = 50
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(169, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 14)
        Me.Label3.TabIndex = 51
        Me.Label3.Text = "数"
        '
        'txtUnitPrice
        '
        Me.txtUnitPrice.Location = New System.Drawing.Point(61, 71)
        Me.txtUnitPrice.Name = "txtUnitPrice"
        Me.txtUnitPrice.Size = New System.Drawing.Size(97, 19)
        Me.txtUnitPrice.TabIndex = 39
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(19, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 14)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "単価"
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(190, 96)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(95, 19)
        Me.txtDate.TabIndex = 48
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(558, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "備考"
        '
        'txtMemo
        '
        Me.txtMemo.Location = New System.Drawing.Point(564, 27)
        Me.txtMemo.Multiline = True
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(174, 91)
        Me.txtMemo.TabIndex = 46
        '
        'txtPerson
        '
        Me.txtPerson.Location = New System.Drawing.Point(304, 25)
        Me.txtPerson.Name = "txtPerson"
        Me.txtPerson.Size = New System.Drawing.Size(54, 16)
        Me.txtPerson.TabIndex = 45
        Me.txtPerson.Text = "利用者"
        '
        'cmbPerson
        '
        Me.cmbPerson.ItemHeight = 12
        Me.cmbPerson.Items.AddRange(New Object() {"現金", "銀行引き落とし", "クレジット支払い", "金券", "ローン", "その他"})
        Me.cmbPerson.Location = New System.Drawing.Point(359, 18)
        Me.cmbPerson.Name = "cmbPerson"
        Me.cmbPerson.Size = New System.Drawing.Size(113, 20)
        Me.cmbPerson.TabIndex = 44
        '
        'txtUnit
        '
        Me.txtUnit.Location = New System.Drawing.Point(25, 98)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(33, 14)
        Me.txtUnit.TabIndex = 43
        Me.txtUnit.Text = "単位"
        '
        'cmbUnit
        '
        Me.cmbUnit.FormattingEnabled = True
        Me.cmbUnit.Location = New System.Drawing.Point(61, 95)
        Me.cmbUnit.Name = "cmbUnit"
        Me.cmbUnit.Size = New System.Drawing.Size(49, 20)
        Me.cmbUnit.TabIndex = 42
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(744, 80)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 28)
        Me.Button2.TabIndex = 41
        Me.Button2.Text = "登録"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'BathSet
        '
        Me.BathSet.Location = New System.Drawing.Point(744, 46)
        Me.BathSet.Name = "BathSet"
        Me.BathSet.Size = New System.Drawing.Size(75, 28)
        Me.BathSet.TabIndex = 39
        Me.BathSet.Text = "更新"
        Me.BathSet.UseVisualStyleBackColor = True
        '
        'allcheck
        '
        Me.allcheck.Location = New System.Drawing.Point(744, 11)
        Me.allcheck.Name = "allcheck"
        Me.allcheck.Size = New System.Drawing.Size(75, 29)
        Me.allcheck.TabIndex = 40
        Me.allcheck.Text = "すべて選択"
        Me.allcheck.UseVisualStyleBackColor = True
        '
        'txtC9
        '
        Me.txtC9.FormattingEnabled = True
        Me.txtC9.Location = New System.Drawing.Point(358, 71)
        Me.txtC9.Name = "txtC9"
        Me.txtC9.Size = New System.Drawing.Size(200, 20)
        Me.txtC9.TabIndex = 38
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(237, 15)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(48, 24)
        Me.Button1.TabIndex = 28
        Me.Button1.Text = "選択"
        '
        'txtC2
        '
        Me.txtC2.Location = New System.Drawing.Point(21, 12)
        Me.txtC2.Name = "txtC2"
        Me.txtC2.Size = New System.Drawing.Size(16, 19)
        Me.txtC2.TabIndex = 33
        Me.txtC2.Visible = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(5, 45)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "内訳内容"
        '
        'txtC3
        '
        Me.txtC3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtC3.Location = New System.Drawing.Point(61, 45)
        Me.txtC3.Name = "txtC3"
        Me.txtC3.Size = New System.Drawing.Size(224, 19)
        Me.txtC3.TabIndex = 29
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(297, 49)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 16)
        Me.Label11.TabIndex = 35
        Me.Label11.Text = "支払口座"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(5, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "分類項目"
        '
        'cmbC12
        '
        Me.cmbC12.ItemHeight = 12
        Me.cmbC12.Items.AddRange(New Object() {"現金", "銀行引き落とし", "クレジット支払い", "金券", "ローン", "その他"})
        Me.cmbC12.Location = New System.Drawing.Point(358, 44)
        Me.cmbC12.Name = "cmbC12"
        Me.cmbC12.Size = New System.Drawing.Size(200, 20)
        Me.cmbC12.TabIndex = 34
        '
        'txtC2Name
        '
        Me.txtC2Name.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtC2Name.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtC2Name.Location = New System.Drawing.Point(61, 20)
        Me.txtC2Name.Name = "txtC2Name"
        Me.txtC2Name.Size = New System.Drawing.Size(176, 19)
        Me.txtC2Name.TabIndex = 26
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(306, 71)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 16)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "購入先"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.Location = New System.Drawing.Point(146, 99)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 16)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "購入日"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SplitContainerBaseBtm
        '
        Me.SplitContainerBaseBtm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerBaseBtm.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainerBaseBtm.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerBaseBtm.Name = "SplitContainerBaseBtm"
        Me.SplitContainerBaseBtm.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerBaseBtm.Panel1
        '
        Me.SplitContainerBaseBtm.Panel1.Controls.Add(Me.DataGridView1)
        '
        'SplitContainerBaseBtm.Panel2
        '
        Me.SplitContainerBaseBtm.Panel2.Controls.Add(Me.btnPrint)
        Me.SplitContainerBaseBtm.Panel2.Controls.Add(Me.btnCsv)
        Me.SplitContainerBaseBtm.Panel2.Controls.Add(Me.Label9)
        Me.SplitContainerBaseBtm.Panel2.Controls.Add(Me.txtDtlSum)
        Me.SplitContainerBaseBtm.Size = New System.Drawing.Size(856, 422)
        Me.SplitContainerBaseBtm.SplitterDistance = 390
        Me.SplitContainerBaseBtm.TabIndex = 35
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.check})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidth = 4
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(856, 390)
        Me.DataGridView1.TabIndex = 33
        '
        'check
        '
        Me.check.HeaderText = "選択"
        Me.check.Name = "check"
        Me.check.ReadOnly = True
        Me.check.Width = 20
        '
        'btnPrint
        '
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnPrint.ImageIndex = 3
        Me.btnPrint.ImageList = Me.ImageList1
        Me.btnPrint.Location = New System.Drawing.Point(506, 4)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 25)
        Me.btnPrint.TabIndex = 49
        Me.btnPrint.Text = "印刷"
        Me.btnPrint.Visible = False
        '
        'btnCsv
        '
        Me.btnCsv.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnCsv.ImageIndex = 6
        Me.btnCsv.ImageList = Me.ImageList1
        Me.btnCsv.Location = New System.Drawing.Point(424, 3)
        Me.btnCsv.Name = "btnCsv"
        Me.btnCsv.Size = New System.Drawing.Size(75, 28)
        Me.btnCsv.TabIndex = 34
        Me.btnCsv.Text = "CSV出力"
        Me.btnCsv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCsv.Visible = False
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(5, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 16)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "支出合計"
        Me.Label9.Visible = False
        '
        'txtDtlSum
        '
        Me.txtDtlSum.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtDtlSum.Location = New System.Drawing.Point(64, 3)
        Me.txtDtlSum.Name = "txtDtlSum"
        Me.txtDtlSum.ReadOnly = True
        Me.txtDtlSum.Size = New System.Drawing.Size(120, 19)
        Me.txtDtlSum.TabIndex = 6
        Me.txtDtlSum.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tbDetail)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.HotTrack = True
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.ItemSize = New System.Drawing.Size(60, 25)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(864, 648)
        Me.TabControl1.TabIndex = 7
        '
        'frmFramPayImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(864, 648)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmFramPayImport"
        Me.tbDetail.ResumeLayout(False)
        Me.SplitContainerBase.Panel1.ResumeLayout(False)
        Me.SplitContainerBase.Panel2.ResumeLayout(False)
        Me.SplitContainerBase.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.SplitContainerBaseBtm.Panel1.ResumeLayout(False)
        Me.SplitContainerBaseBtm.Panel2.ResumeLayout(False)
        Me.SplitContainerBaseBtm.Panel2.PerformLayout()
        Me.SplitContainerBaseBtm.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PrintControl1 As Musashi.RprtNET.PrintControl
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents tbDetail As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainerBase As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtC9 As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtC2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtC3 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbC12 As System.Windows.Forms.ComboBox
    Friend WithEvents txtC2Name As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents SplitContainerBaseBtm As System.Windows.Forms.SplitContainer
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnCsv As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDtlSum As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents allcheck As System.Windows.Forms.Button
    Friend WithEvents BathSet As System.Windows.Forms.Button
    Friend WithEvents check As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtUnit As System.Windows.Forms.Label
    Friend WithEvents cmbUnit As System.Windows.Forms.ComboBox
    Friend WithEvents txtPerson As System.Windows.Forms.Label
    Friend WithEvents cmbPerson As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCount As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtUnitPrice As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
