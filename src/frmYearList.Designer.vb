<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmYearList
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmYearList))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PrintControl1 = New Musashi.RprtNET.PrintControl
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.tbList = New System.Windows.Forms.TabPage
        Me.SplitContainerBase2 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.btnQuery = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtC9sub = New System.Windows.Forms.ComboBox
        Me.chkC9 = New System.Windows.Forms.CheckBox
        Me.chkC12 = New System.Windows.Forms.CheckBox
        Me.chkC3 = New System.Windows.Forms.CheckBox
        Me.chkC2 = New System.Windows.Forms.CheckBox
        Me.cmbC12sub = New System.Windows.Forms.ComboBox
        Me.txtC2Namesub = New System.Windows.Forms.TextBox
        Me.btnC2sub = New System.Windows.Forms.Button
        Me.txtC3sub = New System.Windows.Forms.TextBox
        Me.txtC2sub = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkKotei = New System.Windows.Forms.CheckBox
        Me.txtYear = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkFistHalf = New System.Windows.Forms.CheckBox
        Me.chkLaterHalf = New System.Windows.Forms.CheckBox
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Label1 = New System.Windows.Forms.Label
        Me.SplitContainerBtm2 = New System.Windows.Forms.SplitContainer
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.DataGridView4 = New System.Windows.Forms.DataGridView
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tbList.SuspendLayout()
        Me.SplitContainerBase2.Panel1.SuspendLayout()
        Me.SplitContainerBase2.Panel2.SuspendLayout()
        Me.SplitContainerBase2.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.txtYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerBtm2.Panel1.SuspendLayout()
        Me.SplitContainerBtm2.Panel2.SuspendLayout()
        Me.SplitContainerBtm2.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'PrintControl1
        '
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
        'PrintDocument1
        '
        '
        'tbList
        '
        Me.tbList.Controls.Add(Me.SplitContainerBase2)
        Me.tbList.ImageIndex = 4
        Me.tbList.Location = New System.Drawing.Point(4, 29)
        Me.tbList.Name = "tbList"
        Me.tbList.Size = New System.Drawing.Size(856, 615)
        Me.tbList.TabIndex = 0
        Me.tbList.Text = "年間収支決算"
        Me.tbList.UseVisualStyleBackColor = True
        '
        'SplitContainerBase2
        '
        Me.SplitContainerBase2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerBase2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerBase2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerBase2.Name = "SplitContainerBase2"
        Me.SplitContainerBase2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerBase2.Panel1
        '
        Me.SplitContainerBase2.Panel1.Controls.Add(Me.SplitContainer1)
        Me.SplitContainerBase2.Panel1.Controls.Add(Me.Label1)
        '
        'SplitContainerBase2.Panel2
        '
        Me.SplitContainerBase2.Panel2.Controls.Add(Me.SplitContainerBtm2)
        Me.SplitContainerBase2.Size = New System.Drawing.Size(856, 615)
        Me.SplitContainerBase2.SplitterDistance = 209
        Me.SplitContainerBase2.TabIndex = 37
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.DataGridView1)
        Me.SplitContainer1.Size = New System.Drawing.Size(856, 209)
        Me.SplitContainer1.SplitterDistance = 96
        Me.SplitContainer1.TabIndex = 34
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GroupBox3)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.ForeColor = System.Drawing.Color.Transparent
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(845, 88)
        Me.Panel2.TabIndex = 32
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.Controls.Add(Me.btnQuery)
        Me.GroupBox3.Location = New System.Drawing.Point(772, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(70, 73)
        Me.GroupBox3.TabIndex = 47
        Me.GroupBox3.TabStop = False
        '
        'Button2
        '
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.ImageIndex = 4
        Me.Button2.Location = New System.Drawing.Point(3, 39)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(65, 28)
        Me.Button2.TabIndex = 47
        Me.Button2.Text = "グラフ表示"
        '
        'btnQuery
        '
        Me.btnQuery.ForeColor = System.Drawing.Color.Black
        Me.btnQuery.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnQuery.ImageIndex = 4
        Me.btnQuery.ImageList = Me.ImageList1
        Me.btnQuery.Location = New System.Drawing.Point(4, 12)
        Me.btnQuery.Name = "btnQuery"
        Me.btnQuery.Size = New System.Drawing.Size(59, 26)
        Me.btnQuery.TabIndex = 33
        Me.btnQuery.Text = "照会"
        Me.btnQuery.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtC9sub)
        Me.GroupBox1.Controls.Add(Me.chkC9)
        Me.GroupBox1.Controls.Add(Me.chkC12)
        Me.GroupBox1.Controls.Add(Me.chkC3)
        Me.GroupBox1.Controls.Add(Me.chkC2)
        Me.GroupBox1.Controls.Add(Me.cmbC12sub)
        Me.GroupBox1.Controls.Add(Me.txtC2Namesub)
        Me.GroupBox1.Controls.Add(Me.btnC2sub)
        Me.GroupBox1.Controls.Add(Me.txtC3sub)
        Me.GroupBox1.Controls.Add(Me.txtC2sub)
        Me.GroupBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.GroupBox1.Location = New System.Drawing.Point(160, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(606, 73)
        Me.GroupBox1.TabIndex = 46
        Me.GroupBox1.TabStop = False
        '
        'txtC9sub
        '
        Me.txtC9sub.FormattingEnabled = True
        Me.txtC9sub.Location = New System.Drawing.Point(400, 42)
        Me.txtC9sub.Name = "txtC9sub"
        Me.txtC9sub.Size = New System.Drawing.Size(200, 20)
        Me.txtC9sub.TabIndex = 45
        '
        'chkC9
        '
        Me.chkC9.ForeColor = System.Drawing.Color.Black
        Me.chkC9.Location = New System.Drawing.Point(336, 41)
        Me.chkC9.Name = "chkC9"
        Me.chkC9.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkC9.Size = New System.Drawing.Size(64, 24)
        Me.chkC9.TabIndex = 44
        Me.chkC9.Text = "購入先"
        '
        'chkC12
        '
        Me.chkC12.ForeColor = System.Drawing.Color.Black
        Me.chkC12.Location = New System.Drawing.Point(320, 16)
        Me.chkC12.Name = "chkC12"
        Me.chkC12.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkC12.Size = New System.Drawing.Size(80, 24)
        Me.chkC12.TabIndex = 43
        Me.chkC12.Text = "取引口座"
        '
        'chkC3
        '
        Me.chkC3.ForeColor = System.Drawing.Color.Black
        Me.chkC3.Location = New System.Drawing.Point(13, 39)
        Me.chkC3.Name = "chkC3"
        Me.chkC3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkC3.Size = New System.Drawing.Size(74, 24)
        Me.chkC3.TabIndex = 42
        Me.chkC3.Text = "内訳内容"
        '
        'chkC2
        '
        Me.chkC2.Checked = True
        Me.chkC2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkC2.Enabled = False
        Me.chkC2.ForeColor = System.Drawing.Color.Black
        Me.chkC2.Location = New System.Drawing.Point(13, 16)
        Me.chkC2.Name = "chkC2"
        Me.chkC2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkC2.Size = New System.Drawing.Size(74, 24)
        Me.chkC2.TabIndex = 41
        Me.chkC2.Text = "分類項目"
        '
        'cmbC12sub
        '
        Me.cmbC12sub.ItemHeight = 12
        Me.cmbC12sub.Items.AddRange(New Object() {"現金", "銀行引き落とし", "クレジット支払い", "金券", "ローン", "その他"})
        Me.cmbC12sub.Location = New System.Drawing.Point(400, 16)
        Me.cmbC12sub.Name = "cmbC12sub"
        Me.cmbC12sub.Size = New System.Drawing.Size(200, 20)
        Me.cmbC12sub.TabIndex = 39
        '
        'txtC2Namesub
        '
        Me.txtC2Namesub.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtC2Namesub.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtC2Namesub.Location = New System.Drawing.Point(91, 18)
        Me.txtC2Namesub.Name = "txtC2Namesub"
        Me.txtC2Namesub.Size = New System.Drawing.Size(176, 19)
        Me.txtC2Namesub.TabIndex = 26
        '
        'btnC2sub
        '
        Me.btnC2sub.ForeColor = System.Drawing.Color.Black
        Me.btnC2sub.Location = New System.Drawing.Point(268, 14)
        Me.btnC2sub.Name = "btnC2sub"
        Me.btnC2sub.Size = New System.Drawing.Size(48, 24)
        Me.btnC2sub.TabIndex = 28
        Me.btnC2sub.Text = "選択"
        '
        'txtC3sub
        '
        Me.txtC3sub.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtC3sub.Location = New System.Drawing.Point(90, 43)
        Me.txtC3sub.Name = "txtC3sub"
        Me.txtC3sub.Size = New System.Drawing.Size(224, 19)
        Me.txtC3sub.TabIndex = 29
        '
        'txtC2sub
        '
        Me.txtC2sub.Location = New System.Drawing.Point(21, 9)
        Me.txtC2sub.Name = "txtC2sub"
        Me.txtC2sub.Size = New System.Drawing.Size(16, 19)
        Me.txtC2sub.TabIndex = 33
        Me.txtC2sub.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.chkKotei)
        Me.GroupBox2.Controls.Add(Me.txtYear)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.chkFistHalf)
        Me.GroupBox2.Controls.Add(Me.chkLaterHalf)
        Me.GroupBox2.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.GroupBox2.ForeColor = System.Drawing.Color.Red
        Me.GroupBox2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.GroupBox2.Location = New System.Drawing.Point(6, 2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(148, 73)
        Me.GroupBox2.TabIndex = 36
        Me.GroupBox2.TabStop = False
        '
        'chkKotei
        '
        Me.chkKotei.ForeColor = System.Drawing.Color.Black
        Me.chkKotei.Location = New System.Drawing.Point(2, 51)
        Me.chkKotei.Name = "chkKotei"
        Me.chkKotei.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkKotei.Size = New System.Drawing.Size(143, 24)
        Me.chkKotei.TabIndex = 46
        Me.chkKotei.Text = "固定分類項目"
        '
        'txtYear
        '
        Me.txtYear.Location = New System.Drawing.Point(21, 19)
        Me.txtYear.Maximum = New Decimal(New Integer() {2050, 0, 0, 0})
        Me.txtYear.Name = "txtYear"
        Me.txtYear.Size = New System.Drawing.Size(55, 19)
        Me.txtYear.TabIndex = 45
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(4, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 16)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "年"
        '
        'chkFistHalf
        '
        Me.chkFistHalf.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFistHalf.Checked = True
        Me.chkFistHalf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFistHalf.ForeColor = System.Drawing.Color.Black
        Me.chkFistHalf.Location = New System.Drawing.Point(77, 9)
        Me.chkFistHalf.Name = "chkFistHalf"
        Me.chkFistHalf.Size = New System.Drawing.Size(68, 24)
        Me.chkFistHalf.TabIndex = 39
        Me.chkFistHalf.Text = "1～6月"
        Me.chkFistHalf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkLaterHalf
        '
        Me.chkLaterHalf.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLaterHalf.Checked = True
        Me.chkLaterHalf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLaterHalf.ForeColor = System.Drawing.Color.Black
        Me.chkLaterHalf.Location = New System.Drawing.Point(77, 28)
        Me.chkLaterHalf.Name = "chkLaterHalf"
        Me.chkLaterHalf.Size = New System.Drawing.Size(68, 24)
        Me.chkLaterHalf.TabIndex = 40
        Me.chkLaterHalf.Text = "7～12月"
        Me.chkLaterHalf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.ColumnHeadersVisible = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.GridColor = System.Drawing.Color.SkyBlue
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(856, 109)
        Me.DataGridView1.TabIndex = 36
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(-2, 186)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "収入一覧"
        '
        'SplitContainerBtm2
        '
        Me.SplitContainerBtm2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerBtm2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerBtm2.Name = "SplitContainerBtm2"
        Me.SplitContainerBtm2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerBtm2.Panel1
        '
        Me.SplitContainerBtm2.Panel1.Controls.Add(Me.DataGridView2)
        '
        'SplitContainerBtm2.Panel2
        '
        Me.SplitContainerBtm2.Panel2.Controls.Add(Me.DataGridView4)
        Me.SplitContainerBtm2.Size = New System.Drawing.Size(856, 402)
        Me.SplitContainerBtm2.SplitterDistance = 174
        Me.SplitContainerBtm2.TabIndex = 0
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Moccasin
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.RowTemplate.Height = 21
        Me.DataGridView2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridView2.Size = New System.Drawing.Size(856, 174)
        Me.DataGridView2.TabIndex = 34
        '
        'DataGridView4
        '
        Me.DataGridView4.AllowUserToAddRows = False
        Me.DataGridView4.AllowUserToDeleteRows = False
        Me.DataGridView4.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.LavenderBlush
        DataGridViewCellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView4.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridView4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView4.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.ReadOnly = True
        Me.DataGridView4.RowTemplate.Height = 21
        Me.DataGridView4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridView4.Size = New System.Drawing.Size(856, 224)
        Me.DataGridView4.TabIndex = 35
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tbList)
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
        'frmYearList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(864, 648)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmYearList"
        Me.tbList.ResumeLayout(False)
        Me.SplitContainerBase2.Panel1.ResumeLayout(False)
        Me.SplitContainerBase2.Panel1.PerformLayout()
        Me.SplitContainerBase2.Panel2.ResumeLayout(False)
        Me.SplitContainerBase2.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.txtYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerBtm2.Panel1.ResumeLayout(False)
        Me.SplitContainerBtm2.Panel2.ResumeLayout(False)
        Me.SplitContainerBtm2.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PrintControl1 As Musashi.RprtNET.PrintControl
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents tbList As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainerBase2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainerBtm2 As System.Windows.Forms.SplitContainer
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtC9sub As System.Windows.Forms.ComboBox
    Friend WithEvents btnQuery As System.Windows.Forms.Button
    Friend WithEvents chkC9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkC12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkC3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkC2 As System.Windows.Forms.CheckBox
    Friend WithEvents cmbC12sub As System.Windows.Forms.ComboBox
    Friend WithEvents txtC2Namesub As System.Windows.Forms.TextBox
    Friend WithEvents btnC2sub As System.Windows.Forms.Button
    Friend WithEvents txtC3sub As System.Windows.Forms.TextBox
    Friend WithEvents txtC2sub As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkKotei As System.Windows.Forms.CheckBox
    Friend WithEvents txtYear As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkFistHalf As System.Windows.Forms.CheckBox
    Friend WithEvents chkLaterHalf As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
