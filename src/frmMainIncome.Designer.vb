Partial Class frmMainIncome
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyleA As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainIncome))
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.chkC3 = New System.Windows.Forms.CheckBox
        Me.chkC2 = New System.Windows.Forms.CheckBox
        Me.cmbC12sub = New System.Windows.Forms.ComboBox
        Me.txtC2Namesub = New System.Windows.Forms.TextBox
        Me.btnC2sub = New System.Windows.Forms.Button
        Me.chkC12 = New System.Windows.Forms.CheckBox
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.tbList = New System.Windows.Forms.TabPage
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Button2 = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.btnQuery = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtC9sub = New System.Windows.Forms.ComboBox
        Me.chkC9 = New System.Windows.Forms.CheckBox
        Me.txtC2sub = New System.Windows.Forms.TextBox
        Me.txtC3sub = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtYear = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkFistHalf = New System.Windows.Forms.CheckBox
        Me.chkLaterHalf = New System.Windows.Forms.CheckBox
        Me.file = New System.Windows.Forms.MenuItem
        Me.Import = New System.Windows.Forms.MenuItem
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.Mset = New System.Windows.Forms.MenuItem
        Me.SetItem = New System.Windows.Forms.MenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnMonth = New System.Windows.Forms.Button
        Me.btnPreM = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtC9 = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtC2Name = New System.Windows.Forms.TextBox
        Me.txtC2 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbC12 = New System.Windows.Forms.ComboBox
        Me.txtC3 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnNextM = New System.Windows.Forms.Button
        Me.txtC7sub = New System.Windows.Forms.DateTimePicker
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtC7 = New System.Windows.Forms.DateTimePicker
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnToday = New System.Windows.Forms.Button
        Me.btnInput = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tbDetail = New System.Windows.Forms.TabPage
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnCsv = New System.Windows.Forms.Button
        Me.txtDtlSum = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.tbSalary = New System.Windows.Forms.TabPage
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.txtYear2 = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkFistHalf2 = New System.Windows.Forms.CheckBox
        Me.chkLaterHalf2 = New System.Windows.Forms.CheckBox
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer
        Me.DataGridView5 = New System.Windows.Forms.DataGridView
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer
        Me.DataGridView3 = New System.Windows.Forms.DataGridView
        Me.DataGridView4 = New System.Windows.Forms.DataGridView
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintControl1 = New Musashi.RprtNET.PrintControl
        Me.PrintControl2 = New Musashi.RprtNET.PrintControl
        Me.PrintPreviewDialog2 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbList.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.txtYear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tbDetail.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbSalary.SuspendLayout()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.txtYear2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkC3
        '
        Me.chkC3.Location = New System.Drawing.Point(-7, 31)
        Me.chkC3.Name = "chkC3"
        Me.chkC3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkC3.Size = New System.Drawing.Size(82, 24)
        Me.chkC3.TabIndex = 42
        Me.chkC3.Text = "内訳内容"
        '
        'chkC2
        '
        Me.chkC2.Checked = True
        Me.chkC2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkC2.Location = New System.Drawing.Point(-7, 8)
        Me.chkC2.Name = "chkC2"
        Me.chkC2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkC2.Size = New System.Drawing.Size(82, 24)
        Me.chkC2.TabIndex = 41
        Me.chkC2.Text = "分類項目"
        '
        'cmbC12sub
        '
        Me.cmbC12sub.ItemHeight = 12
        Me.cmbC12sub.Location = New System.Drawing.Point(376, 11)
        Me.cmbC12sub.Name = "cmbC12sub"
        Me.cmbC12sub.Size = New System.Drawing.Size(175, 20)
        Me.cmbC12sub.TabIndex = 39
        '
        'txtC2Namesub
        '
        Me.txtC2Namesub.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtC2Namesub.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtC2Namesub.Location = New System.Drawing.Point(77, 11)
        Me.txtC2Namesub.Name = "txtC2Namesub"
        Me.txtC2Namesub.Size = New System.Drawing.Size(176, 19)
        Me.txtC2Namesub.TabIndex = 26
        '
        'btnC2sub
        '
        Me.btnC2sub.Location = New System.Drawing.Point(252, 7)
        Me.btnC2sub.Name = "btnC2sub"
        Me.btnC2sub.Size = New System.Drawing.Size(50, 24)
        Me.btnC2sub.TabIndex = 28
        Me.btnC2sub.Text = "選択"
        '
        'chkC12
        '
        Me.chkC12.Location = New System.Drawing.Point(303, 11)
        Me.chkC12.Name = "chkC12"
        Me.chkC12.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkC12.Size = New System.Drawing.Size(73, 24)
        Me.chkC12.TabIndex = 43
        Me.chkC12.Text = "入金口座"
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyleA.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyleA.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyleA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyleA.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyleA.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyleA.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyleA.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyleA
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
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
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridView2.RowTemplate.Height = 21
        Me.DataGridView2.Size = New System.Drawing.Size(929, 428)
        Me.DataGridView2.TabIndex = 34
        '
        'tbList
        '
        Me.tbList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbList.Controls.Add(Me.SplitContainer3)
        Me.tbList.ImageIndex = 4
        Me.tbList.Location = New System.Drawing.Point(4, 29)
        Me.tbList.Name = "tbList"
        Me.tbList.Size = New System.Drawing.Size(931, 531)
        Me.tbList.TabIndex = 0
        Me.tbList.Text = "収入項目月次一覧"
        Me.tbList.UseVisualStyleBackColor = True
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.Panel2)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.DataGridView2)
        Me.SplitContainer3.Size = New System.Drawing.Size(929, 529)
        Me.SplitContainer3.SplitterDistance = 97
        Me.SplitContainer3.TabIndex = 35
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.GroupBox6)
        Me.Panel2.Controls.Add(Me.GroupBox5)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(929, 97)
        Me.Panel2.TabIndex = 32
        '
        'Button2
        '
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.ImageIndex = 4
        Me.Button2.Location = New System.Drawing.Point(762, 60)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(68, 27)
        Me.Button2.TabIndex = 34
        Me.Button2.Text = "グラフ表示"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.btnQuery)
        Me.GroupBox6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(761, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(68, 53)
        Me.GroupBox6.TabIndex = 46
        Me.GroupBox6.TabStop = False
        '
        'btnQuery
        '
        Me.btnQuery.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnQuery.ImageIndex = 4
        Me.btnQuery.ImageList = Me.ImageList1
        Me.btnQuery.Location = New System.Drawing.Point(6, 13)
        Me.btnQuery.Name = "btnQuery"
        Me.btnQuery.Size = New System.Drawing.Size(53, 34)
        Me.btnQuery.TabIndex = 33
        Me.btnQuery.Text = "照会"
        Me.btnQuery.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtC9sub)
        Me.GroupBox5.Controls.Add(Me.chkC9)
        Me.GroupBox5.Controls.Add(Me.txtC2sub)
        Me.GroupBox5.Controls.Add(Me.chkC12)
        Me.GroupBox5.Controls.Add(Me.txtC3sub)
        Me.GroupBox5.Controls.Add(Me.chkC3)
        Me.GroupBox5.Controls.Add(Me.btnC2sub)
        Me.GroupBox5.Controls.Add(Me.chkC2)
        Me.GroupBox5.Controls.Add(Me.txtC2Namesub)
        Me.GroupBox5.Controls.Add(Me.cmbC12sub)
        Me.GroupBox5.Location = New System.Drawing.Point(202, 2)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(557, 60)
        Me.GroupBox5.TabIndex = 45
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "照会条件"
        '
        'txtC9sub
        '
        Me.txtC9sub.FormattingEnabled = True
        Me.txtC9sub.Location = New System.Drawing.Point(376, 36)
        Me.txtC9sub.Name = "txtC9sub"
        Me.txtC9sub.Size = New System.Drawing.Size(175, 20)
        Me.txtC9sub.TabIndex = 47
        '
        'chkC9
        '
        Me.chkC9.Location = New System.Drawing.Point(307, 34)
        Me.chkC9.Name = "chkC9"
        Me.chkC9.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkC9.Size = New System.Drawing.Size(68, 24)
        Me.chkC9.TabIndex = 44
        Me.chkC9.Text = "取引先"
        '
        'txtC2sub
        '
        Me.txtC2sub.Location = New System.Drawing.Point(34, 18)
        Me.txtC2sub.Name = "txtC2sub"
        Me.txtC2sub.Size = New System.Drawing.Size(24, 19)
        Me.txtC2sub.TabIndex = 33
        Me.txtC2sub.Visible = False
        '
        'txtC3sub
        '
        Me.txtC3sub.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtC3sub.Location = New System.Drawing.Point(77, 35)
        Me.txtC3sub.Name = "txtC3sub"
        Me.txtC3sub.Size = New System.Drawing.Size(224, 19)
        Me.txtC3sub.TabIndex = 29
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtYear)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.chkFistHalf)
        Me.GroupBox2.Controls.Add(Me.chkLaterHalf)
        Me.GroupBox2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.GroupBox2.Location = New System.Drawing.Point(1, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(198, 59)
        Me.GroupBox2.TabIndex = 36
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "期間指定"
        '
        'txtYear
        '
        Me.txtYear.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYear.Location = New System.Drawing.Point(30, 20)
        Me.txtYear.Maximum = New Decimal(New Integer() {2050, 0, 0, 0})
        Me.txtYear.Minimum = New Decimal(New Integer() {1900, 0, 0, 0})
        Me.txtYear.Name = "txtYear"
        Me.txtYear.Size = New System.Drawing.Size(55, 19)
        Me.txtYear.TabIndex = 35
        Me.txtYear.Value = New Decimal(New Integer() {1900, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 16)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "年"
        '
        'chkFistHalf
        '
        Me.chkFistHalf.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFistHalf.Location = New System.Drawing.Point(96, 14)
        Me.chkFistHalf.Name = "chkFistHalf"
        Me.chkFistHalf.Size = New System.Drawing.Size(73, 24)
        Me.chkFistHalf.TabIndex = 39
        Me.chkFistHalf.Text = "1～6月"
        Me.chkFistHalf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkLaterHalf
        '
        Me.chkLaterHalf.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLaterHalf.Location = New System.Drawing.Point(97, 35)
        Me.chkLaterHalf.Name = "chkLaterHalf"
        Me.chkLaterHalf.Size = New System.Drawing.Size(73, 24)
        Me.chkLaterHalf.TabIndex = 40
        Me.chkLaterHalf.Text = "7～12月"
        Me.chkLaterHalf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'file
        '
        Me.file.Index = 0
        Me.file.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Import})
        Me.file.Text = "ファイル"
        '
        'Import
        '
        Me.Import.Index = 0
        Me.Import.Text = "取込む"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.file, Me.Mset})
        '
        'Mset
        '
        Me.Mset.Index = 1
        Me.Mset.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.SetItem})
        Me.Mset.Text = "設定"
        '
        'SetItem
        '
        Me.SetItem.Index = 0
        Me.SetItem.Text = "基本項目設定"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(164, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(8, 8)
        Me.Label1.TabIndex = 5
        '
        'btnMonth
        '
        Me.btnMonth.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMonth.Location = New System.Drawing.Point(77, 18)
        Me.btnMonth.Name = "btnMonth"
        Me.btnMonth.Size = New System.Drawing.Size(53, 20)
        Me.btnMonth.TabIndex = 45
        Me.btnMonth.Text = "今月"
        Me.btnMonth.UseVisualStyleBackColor = True
        '
        'btnPreM
        '
        Me.btnPreM.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPreM.Location = New System.Drawing.Point(9, 18)
        Me.btnPreM.Name = "btnPreM"
        Me.btnPreM.Size = New System.Drawing.Size(53, 20)
        Me.btnPreM.TabIndex = 43
        Me.btnPreM.Text = "<<<"
        Me.btnPreM.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(291, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 16)
        Me.Label11.TabIndex = 35
        Me.Label11.Text = "入金口座"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(929, 95)
        Me.Panel1.TabIndex = 31
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.txtC9)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Button1)
        Me.GroupBox4.Controls.Add(Me.txtC2Name)
        Me.GroupBox4.Controls.Add(Me.txtC2)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.cmbC12)
        Me.GroupBox4.Controls.Add(Me.txtC3)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(224, 2)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(521, 71)
        Me.GroupBox4.TabIndex = 48
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "照会条件"
        '
        'txtC9
        '
        Me.txtC9.FormattingEnabled = True
        Me.txtC9.Location = New System.Drawing.Point(351, 40)
        Me.txtC9.Name = "txtC9"
        Me.txtC9.Size = New System.Drawing.Size(164, 20)
        Me.txtC9.TabIndex = 36
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(4, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label5.Size = New System.Drawing.Size(61, 16)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "分類項目"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(241, 10)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(48, 24)
        Me.Button1.TabIndex = 28
        Me.Button1.Text = "選択"
        '
        'txtC2Name
        '
        Me.txtC2Name.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtC2Name.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtC2Name.Location = New System.Drawing.Point(66, 15)
        Me.txtC2Name.Name = "txtC2Name"
        Me.txtC2Name.Size = New System.Drawing.Size(176, 19)
        Me.txtC2Name.TabIndex = 26
        '
        'txtC2
        '
        Me.txtC2.Location = New System.Drawing.Point(74, 29)
        Me.txtC2.Name = "txtC2"
        Me.txtC2.Size = New System.Drawing.Size(16, 19)
        Me.txtC2.TabIndex = 33
        Me.txtC2.Visible = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(305, 43)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 16)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "取引先"
        '
        'cmbC12
        '
        Me.cmbC12.ItemHeight = 12
        Me.cmbC12.Location = New System.Drawing.Point(351, 15)
        Me.cmbC12.Name = "cmbC12"
        Me.cmbC12.Size = New System.Drawing.Size(164, 20)
        Me.cmbC12.TabIndex = 34
        '
        'txtC3
        '
        Me.txtC3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtC3.Location = New System.Drawing.Point(65, 40)
        Me.txtC3.Name = "txtC3"
        Me.txtC3.Size = New System.Drawing.Size(224, 19)
        Me.txtC3.TabIndex = 29
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(9, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 16)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "内訳内容"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.btnMonth)
        Me.GroupBox3.Controls.Add(Me.btnNextM)
        Me.GroupBox3.Controls.Add(Me.txtC7sub)
        Me.GroupBox3.Controls.Add(Me.btnPreM)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.txtC7)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(7, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(212, 70)
        Me.GroupBox3.TabIndex = 47
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "期間指定"
        '
        'btnNextM
        '
        Me.btnNextM.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnNextM.Location = New System.Drawing.Point(144, 17)
        Me.btnNextM.Name = "btnNextM"
        Me.btnNextM.Size = New System.Drawing.Size(53, 20)
        Me.btnNextM.TabIndex = 44
        Me.btnNextM.Text = ">>>"
        Me.btnNextM.UseVisualStyleBackColor = True
        '
        'txtC7sub
        '
        Me.txtC7sub.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtC7sub.Location = New System.Drawing.Point(114, 44)
        Me.txtC7sub.Name = "txtC7sub"
        Me.txtC7sub.Size = New System.Drawing.Size(88, 19)
        Me.txtC7sub.TabIndex = 37
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.Location = New System.Drawing.Point(-101, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 16)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "支払日"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtC7
        '
        Me.txtC7.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtC7.Location = New System.Drawing.Point(9, 44)
        Me.txtC7.Name = "txtC7"
        Me.txtC7.Size = New System.Drawing.Size(88, 19)
        Me.txtC7.TabIndex = 33
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(98, 46)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 16)
        Me.Label7.TabIndex = 33
        Me.Label7.Text = "～"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnEdit)
        Me.GroupBox1.Controls.Add(Me.btnToday)
        Me.GroupBox1.Controls.Add(Me.btnInput)
        Me.GroupBox1.Location = New System.Drawing.Point(751, -4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(79, 94)
        Me.GroupBox1.TabIndex = 46
        Me.GroupBox1.TabStop = False
        '
        'btnEdit
        '
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnEdit.ImageIndex = 6
        Me.btnEdit.ImageList = Me.ImageList1
        Me.btnEdit.Location = New System.Drawing.Point(10, 65)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(59, 24)
        Me.btnEdit.TabIndex = 32
        Me.btnEdit.Text = "修正"
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnToday
        '
        Me.btnToday.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnToday.ImageIndex = 6
        Me.btnToday.ImageList = Me.ImageList1
        Me.btnToday.Location = New System.Drawing.Point(10, 11)
        Me.btnToday.Name = "btnToday"
        Me.btnToday.Size = New System.Drawing.Size(59, 24)
        Me.btnToday.TabIndex = 1
        Me.btnToday.Text = "照会"
        Me.btnToday.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnInput
        '
        Me.btnInput.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnInput.ImageIndex = 6
        Me.btnInput.ImageList = Me.ImageList1
        Me.btnInput.Location = New System.Drawing.Point(10, 38)
        Me.btnInput.Name = "btnInput"
        Me.btnInput.Size = New System.Drawing.Size(59, 24)
        Me.btnInput.TabIndex = 6
        Me.btnInput.Text = "登録"
        Me.btnInput.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tbDetail)
        Me.TabControl1.Controls.Add(Me.tbList)
        Me.TabControl1.Controls.Add(Me.tbSalary)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.HotTrack = True
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.ItemSize = New System.Drawing.Size(60, 25)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(939, 564)
        Me.TabControl1.TabIndex = 7
        '
        'tbDetail
        '
        Me.tbDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbDetail.Controls.Add(Me.SplitContainer1)
        Me.tbDetail.ImageIndex = 6
        Me.tbDetail.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.tbDetail.Location = New System.Drawing.Point(4, 29)
        Me.tbDetail.Name = "tbDetail"
        Me.tbDetail.Size = New System.Drawing.Size(931, 531)
        Me.tbDetail.TabIndex = 1
        Me.tbDetail.Text = "収入項目詳細"
        Me.tbDetail.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(929, 529)
        Me.SplitContainer1.SplitterDistance = 95
        Me.SplitContainer1.TabIndex = 34
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.DataGridView1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.btnPrint)
        Me.SplitContainer2.Panel2.Controls.Add(Me.btnCsv)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtDtlSum)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label9)
        Me.SplitContainer2.Size = New System.Drawing.Size(929, 430)
        Me.SplitContainer2.SplitterDistance = 388
        Me.SplitContainer2.TabIndex = 34
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(929, 388)
        Me.DataGridView1.TabIndex = 33
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(315, 6)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 8
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        Me.btnPrint.Visible = False
        '
        'btnCsv
        '
        Me.btnCsv.Location = New System.Drawing.Point(225, 6)
        Me.btnCsv.Name = "btnCsv"
        Me.btnCsv.Size = New System.Drawing.Size(75, 23)
        Me.btnCsv.TabIndex = 7
        Me.btnCsv.Text = "Csv"
        Me.btnCsv.UseVisualStyleBackColor = True
        Me.btnCsv.Visible = False
        '
        'txtDtlSum
        '
        Me.txtDtlSum.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtDtlSum.Location = New System.Drawing.Point(55, 6)
        Me.txtDtlSum.Name = "txtDtlSum"
        Me.txtDtlSum.ReadOnly = True
        Me.txtDtlSum.Size = New System.Drawing.Size(120, 19)
        Me.txtDtlSum.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(2, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 16)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "収入合計"
        '
        'tbSalary
        '
        Me.tbSalary.Controls.Add(Me.SplitContainer4)
        Me.tbSalary.ImageIndex = 3
        Me.tbSalary.Location = New System.Drawing.Point(4, 29)
        Me.tbSalary.Name = "tbSalary"
        Me.tbSalary.Size = New System.Drawing.Size(931, 531)
        Me.tbSalary.TabIndex = 2
        Me.tbSalary.Text = "給与明細集計"
        Me.tbSalary.UseVisualStyleBackColor = True
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.Panel3)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.SplitContainer5)
        Me.SplitContainer4.Size = New System.Drawing.Size(931, 531)
        Me.SplitContainer4.SplitterDistance = 87
        Me.SplitContainer4.TabIndex = 37
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GroupBox8)
        Me.Panel3.Controls.Add(Me.GroupBox7)
        Me.Panel3.ForeColor = System.Drawing.Color.Transparent
        Me.Panel3.Location = New System.Drawing.Point(5, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(845, 80)
        Me.Panel3.TabIndex = 32
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Button4)
        Me.GroupBox8.Controls.Add(Me.Button5)
        Me.GroupBox8.Location = New System.Drawing.Point(352, 3)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(70, 73)
        Me.GroupBox8.TabIndex = 47
        Me.GroupBox8.TabStop = False
        '
        'Button4
        '
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.ImageIndex = 4
        Me.Button4.Location = New System.Drawing.Point(3, 39)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(65, 28)
        Me.Button4.TabIndex = 47
        Me.Button4.Text = "グラフ表示"
        '
        'Button5
        '
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.ImageIndex = 4
        Me.Button5.ImageList = Me.ImageList2
        Me.Button5.Location = New System.Drawing.Point(4, 12)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(59, 26)
        Me.Button5.TabIndex = 33
        Me.Button5.Text = "照会"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "")
        Me.ImageList2.Images.SetKeyName(1, "")
        Me.ImageList2.Images.SetKeyName(2, "")
        Me.ImageList2.Images.SetKeyName(3, "")
        Me.ImageList2.Images.SetKeyName(4, "")
        Me.ImageList2.Images.SetKeyName(5, "")
        Me.ImageList2.Images.SetKeyName(6, "")
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox7.Controls.Add(Me.txtYear2)
        Me.GroupBox7.Controls.Add(Me.Label2)
        Me.GroupBox7.Controls.Add(Me.chkFistHalf2)
        Me.GroupBox7.Controls.Add(Me.chkLaterHalf2)
        Me.GroupBox7.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.GroupBox7.ForeColor = System.Drawing.Color.Red
        Me.GroupBox7.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.GroupBox7.Location = New System.Drawing.Point(6, 11)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(340, 55)
        Me.GroupBox7.TabIndex = 36
        Me.GroupBox7.TabStop = False
        '
        'txtYear2
        '
        Me.txtYear2.Location = New System.Drawing.Point(21, 19)
        Me.txtYear2.Maximum = New Decimal(New Integer() {2050, 0, 0, 0})
        Me.txtYear2.Minimum = New Decimal(New Integer() {1900, 0, 0, 0})
        Me.txtYear2.Name = "txtYear2"
        Me.txtYear2.Size = New System.Drawing.Size(55, 19)
        Me.txtYear2.TabIndex = 45
        Me.txtYear2.Value = New Decimal(New Integer() {1900, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(4, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 16)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "年"
        '
        'chkFistHalf2
        '
        Me.chkFistHalf2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFistHalf2.Checked = True
        Me.chkFistHalf2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFistHalf2.ForeColor = System.Drawing.Color.Black
        Me.chkFistHalf2.Location = New System.Drawing.Point(87, 20)
        Me.chkFistHalf2.Name = "chkFistHalf2"
        Me.chkFistHalf2.Size = New System.Drawing.Size(68, 24)
        Me.chkFistHalf2.TabIndex = 39
        Me.chkFistHalf2.Text = "1～6月"
        Me.chkFistHalf2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkLaterHalf2
        '
        Me.chkLaterHalf2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLaterHalf2.Checked = True
        Me.chkLaterHalf2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLaterHalf2.ForeColor = System.Drawing.Color.Black
        Me.chkLaterHalf2.Location = New System.Drawing.Point(187, 19)
        Me.chkLaterHalf2.Name = "chkLaterHalf2"
        Me.chkLaterHalf2.Size = New System.Drawing.Size(68, 24)
        Me.chkLaterHalf2.TabIndex = 40
        Me.chkLaterHalf2.Text = "7～12月"
        Me.chkLaterHalf2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.DataGridView5)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.SplitContainer6)
        Me.SplitContainer5.Size = New System.Drawing.Size(931, 440)
        Me.SplitContainer5.SplitterDistance = 117
        Me.SplitContainer5.TabIndex = 0
        '
        'DataGridView5
        '
        Me.DataGridView5.AllowUserToAddRows = False
        Me.DataGridView5.AllowUserToDeleteRows = False
        Me.DataGridView5.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView5.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView5.ColumnHeadersVisible = False
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView5.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridView5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView5.GridColor = System.Drawing.Color.SkyBlue
        Me.DataGridView5.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView5.Margin = New System.Windows.Forms.Padding(0)
        Me.DataGridView5.Name = "DataGridView5"
        Me.DataGridView5.ReadOnly = True
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView5.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridView5.RowHeadersVisible = False
        Me.DataGridView5.RowTemplate.Height = 21
        Me.DataGridView5.Size = New System.Drawing.Size(931, 117)
        Me.DataGridView5.TabIndex = 36
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer6.Name = "SplitContainer6"
        Me.SplitContainer6.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.DataGridView3)
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.DataGridView4)
        Me.SplitContainer6.Size = New System.Drawing.Size(931, 319)
        Me.SplitContainer6.SplitterDistance = 175
        Me.SplitContainer6.TabIndex = 0
        '
        'DataGridView3
        '
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.AllowUserToDeleteRows = False
        Me.DataGridView3.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView3.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.Moccasin
        DataGridViewCellStyle11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView3.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView3.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.ReadOnly = True
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView3.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridView3.RowTemplate.Height = 21
        Me.DataGridView3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridView3.Size = New System.Drawing.Size(931, 175)
        Me.DataGridView3.TabIndex = 34
        '
        'DataGridView4
        '
        Me.DataGridView4.AllowUserToAddRows = False
        Me.DataGridView4.AllowUserToDeleteRows = False
        Me.DataGridView4.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView4.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.LavenderBlush
        DataGridViewCellStyle14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView4.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridView4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView4.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.ReadOnly = True
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView4.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridView4.RowTemplate.Height = 21
        Me.DataGridView4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridView4.Size = New System.Drawing.Size(931, 140)
        Me.DataGridView4.TabIndex = 35
        '
        'PrintDocument1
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
        'PrintControl1
        '
        '
        'PrintControl2
        '
        '
        'PrintPreviewDialog2
        '
        Me.PrintPreviewDialog2.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog2.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog2.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog2.Enabled = True
        Me.PrintPreviewDialog2.Icon = CType(resources.GetObject("PrintPreviewDialog2.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog2.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog2.Visible = False
        '
        'PrintDocument2
        '
        '
        'frmMainIncome
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(939, 564)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmMainIncome"
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbList.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.txtYear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tbDetail.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbSalary.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.txtYear2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.ResumeLayout(False)
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        Me.SplitContainer6.ResumeLayout(False)
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
