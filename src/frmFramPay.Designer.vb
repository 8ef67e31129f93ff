<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFramPay
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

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
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintControl1 = New Musashi.RprtNET.PrintControl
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
        Me.chkC12.Text = "支払口座"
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
        Me.tbList.Location = New System.Drawing.Point(4, 29)
        Me.tbList.Name = "tbList"
        Me.tbList.Size = New System.Drawing.Size(931, 531)
        Me.tbList.TabIndex = 0
        Me.tbList.Text = "支出項目月次一覧"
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
        Me.btnQuery.Location = New System.Drawing.Point(6, 13)
        Me.btnQuery.Name = "btnQuery"
        Me.btnQuery.Size = New System.Drawing.Size(53, 34)
        Me.btnQuery.TabIndex = 33
        Me.btnQuery.Text = "照会"
        Me.btnQuery.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.chkC9.Text = "購入先"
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
        Me.Label11.Text = "支払口座"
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
        Me.Label10.Text = "購入先"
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
        Me.GroupBox3.Controls.Add(Me.btnMonth)
        Me.GroupBox3.Controls.Add(Me.btnNextM)
        Me.GroupBox3.Controls.Add(Me.txtC7sub)
        Me.GroupBox3.Controls.Add(Me.btnPreM)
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
        Me.btnEdit.Location = New System.Drawing.Point(10, 65)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(59, 24)
        Me.btnEdit.TabIndex = 32
        Me.btnEdit.Text = "修正"
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnToday
        '
        Me.btnToday.Location = New System.Drawing.Point(10, 11)
        Me.btnToday.Name = "btnToday"
        Me.btnToday.Size = New System.Drawing.Size(59, 24)
        Me.btnToday.TabIndex = 1
        Me.btnToday.Text = "照会"
        Me.btnToday.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnInput
        '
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
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.HotTrack = True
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
        Me.tbDetail.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.tbDetail.Location = New System.Drawing.Point(4, 29)
        Me.tbDetail.Name = "tbDetail"
        Me.tbDetail.Size = New System.Drawing.Size(931, 531)
        Me.tbDetail.TabIndex = 1
        Me.tbDetail.Text = "支出項目詳細"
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
        Me.Label9.Text = "支出合計"
        '
        'PrintDocument1
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintControl1
        '
        'frmFramPay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(939, 564)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmFramPay"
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
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents chkC3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkC2 As System.Windows.Forms.CheckBox
    Friend WithEvents cmbC12sub As System.Windows.Forms.ComboBox
    Friend WithEvents txtC2Namesub As System.Windows.Forms.TextBox
    Friend WithEvents btnC2sub As System.Windows.Forms.Button
    Friend WithEvents chkC12 As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents tbList As System.Windows.Forms.TabPage
    Friend WithEvents btnQuery As System.Windows.Forms.Button
    Friend WithEvents chkC9 As System.Windows.Forms.CheckBox
    Friend WithEvents txtC3sub As System.Windows.Forms.TextBox
    Friend WithEvents txtC2sub As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtYear As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkFistHalf As System.Windows.Forms.CheckBox
    Friend WithEvents chkLaterHalf As System.Windows.Forms.CheckBox
    Friend WithEvents btnMonth As System.Windows.Forms.Button
    Friend WithEvents btnPreM As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnNextM As System.Windows.Forms.Button
    Friend WithEvents cmbC12 As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtC2Name As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtC3 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtC2 As System.Windows.Forms.TextBox
    Friend WithEvents txtC7sub As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtC7 As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnInput As System.Windows.Forms.Button
    Friend WithEvents btnToday As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tbDetail As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents txtDtlSum As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCsv As System.Windows.Forms.Button
    Friend WithEvents txtC9 As System.Windows.Forms.ComboBox
    Friend WithEvents txtC9sub As System.Windows.Forms.ComboBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintControl1 As Musashi.RprtNET.PrintControl
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel

End Class
