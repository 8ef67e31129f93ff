<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCharge
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCharge))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PrintControl1 = New Musashi.RprtNET.PrintControl
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.tbList = New System.Windows.Forms.TabPage
        Me.SplitContainerBase2 = New System.Windows.Forms.SplitContainer
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.FronzColHide = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.FronzCol = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rbtnOnly = New System.Windows.Forms.RadioButton
        Me.rbtnJyogai = New System.Windows.Forms.RadioButton
        Me.rbtnHukumu = New System.Windows.Forms.RadioButton
        Me.txtYear = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkFistHalf = New System.Windows.Forms.CheckBox
        Me.btnQuery = New System.Windows.Forms.Button
        Me.chkLaterHalf = New System.Windows.Forms.CheckBox
        Me.SplitContainerBtm2 = New System.Windows.Forms.SplitContainer
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.SplitContainerBtm3 = New System.Windows.Forms.SplitContainer
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.DataGridView4 = New System.Windows.Forms.DataGridView
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.Label5 = New System.Windows.Forms.Label
        Me.tbList.SuspendLayout()
        Me.SplitContainerBase2.Panel1.SuspendLayout()
        Me.SplitContainerBase2.Panel2.SuspendLayout()
        Me.SplitContainerBase2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.txtYear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerBtm2.Panel1.SuspendLayout()
        Me.SplitContainerBtm2.Panel2.SuspendLayout()
        Me.SplitContainerBtm2.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerBtm3.Panel1.SuspendLayout()
        Me.SplitContainerBtm3.Panel2.SuspendLayout()
        Me.SplitContainerBtm3.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'tbList
        '
        Me.tbList.Controls.Add(Me.SplitContainerBase2)
        Me.tbList.ImageIndex = 4
        Me.tbList.Location = New System.Drawing.Point(4, 29)
        Me.tbList.Name = "tbList"
        Me.tbList.Size = New System.Drawing.Size(856, 615)
        Me.tbList.TabIndex = 0
        Me.tbList.Text = "チャージ管理画面"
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
        Me.SplitContainerBase2.Panel1.Controls.Add(Me.Panel2)
        '
        'SplitContainerBase2.Panel2
        '
        Me.SplitContainerBase2.Panel2.Controls.Add(Me.SplitContainerBtm2)
        Me.SplitContainerBase2.Size = New System.Drawing.Size(856, 615)
        Me.SplitContainerBase2.SplitterDistance = 87
        Me.SplitContainerBase2.TabIndex = 37
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.FronzColHide)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(832, 71)
        Me.Panel2.TabIndex = 32
        '
        'FronzColHide
        '
        Me.FronzColHide.Location = New System.Drawing.Point(601, 3)
        Me.FronzColHide.Name = "FronzColHide"
        Me.FronzColHide.Size = New System.Drawing.Size(31, 19)
        Me.FronzColHide.TabIndex = 41
        Me.FronzColHide.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.FronzCol)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Location = New System.Drawing.Point(638, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(176, 53)
        Me.GroupBox1.TabIndex = 39
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "列固定"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "列番"
        '
        'FronzCol
        '
        Me.FronzCol.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.FronzCol.Location = New System.Drawing.Point(38, 21)
        Me.FronzCol.Name = "FronzCol"
        Me.FronzCol.Size = New System.Drawing.Size(31, 19)
        Me.FronzCol.TabIndex = 39
        Me.FronzCol.Text = "0"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(82, 14)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(87, 32)
        Me.Button2.TabIndex = 38
        Me.Button2.Text = "固定にする"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImageIndex = 4
        Me.Button1.ImageList = Me.ImageList1
        Me.Button1.Location = New System.Drawing.Point(513, 21)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(103, 32)
        Me.Button1.TabIndex = 37
        Me.Button1.Text = "チャージする"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.txtYear)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.chkFistHalf)
        Me.GroupBox2.Controls.Add(Me.btnQuery)
        Me.GroupBox2.Controls.Add(Me.chkLaterHalf)
        Me.GroupBox2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.GroupBox2.Location = New System.Drawing.Point(10, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(481, 53)
        Me.GroupBox2.TabIndex = 36
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "期間指定"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rbtnOnly)
        Me.GroupBox3.Controls.Add(Me.rbtnJyogai)
        Me.GroupBox3.Controls.Add(Me.rbtnHukumu)
        Me.GroupBox3.Location = New System.Drawing.Point(220, 9)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(154, 36)
        Me.GroupBox3.TabIndex = 33
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "オンラインチャージ"
        Me.GroupBox3.Visible = False
        '
        'rbtnOnly
        '
        Me.rbtnOnly.AutoSize = True
        Me.rbtnOnly.Location = New System.Drawing.Point(105, 14)
        Me.rbtnOnly.Name = "rbtnOnly"
        Me.rbtnOnly.Size = New System.Drawing.Size(44, 16)
        Me.rbtnOnly.TabIndex = 2
        Me.rbtnOnly.Text = "のみ"
        Me.rbtnOnly.UseVisualStyleBackColor = True
        Me.rbtnOnly.Visible = False
        '
        'rbtnJyogai
        '
        Me.rbtnJyogai.AutoSize = True
        Me.rbtnJyogai.Location = New System.Drawing.Point(56, 14)
        Me.rbtnJyogai.Name = "rbtnJyogai"
        Me.rbtnJyogai.Size = New System.Drawing.Size(47, 16)
        Me.rbtnJyogai.TabIndex = 1
        Me.rbtnJyogai.Text = "除外"
        Me.rbtnJyogai.UseVisualStyleBackColor = True
        Me.rbtnJyogai.Visible = False
        '
        'rbtnHukumu
        '
        Me.rbtnHukumu.AutoSize = True
        Me.rbtnHukumu.Checked = True
        Me.rbtnHukumu.Location = New System.Drawing.Point(7, 14)
        Me.rbtnHukumu.Name = "rbtnHukumu"
        Me.rbtnHukumu.Size = New System.Drawing.Size(45, 16)
        Me.rbtnHukumu.TabIndex = 0
        Me.rbtnHukumu.TabStop = True
        Me.rbtnHukumu.Text = "含む"
        Me.rbtnHukumu.UseVisualStyleBackColor = True
        Me.rbtnHukumu.Visible = False
        '
        'txtYear
        '
        Me.txtYear.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtYear.Location = New System.Drawing.Point(34, 18)
        Me.txtYear.Maximum = New Decimal(New Integer() {2050, 0, 0, 0})
        Me.txtYear.Name = "txtYear"
        Me.txtYear.Size = New System.Drawing.Size(55, 19)
        Me.txtYear.TabIndex = 45
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 16)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "年"
        '
        'chkFistHalf
        '
        Me.chkFistHalf.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFistHalf.Location = New System.Drawing.Point(105, 9)
        Me.chkFistHalf.Name = "chkFistHalf"
        Me.chkFistHalf.Size = New System.Drawing.Size(61, 24)
        Me.chkFistHalf.TabIndex = 39
        Me.chkFistHalf.Text = "1～6月"
        Me.chkFistHalf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnQuery
        '
        Me.btnQuery.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnQuery.ImageIndex = 4
        Me.btnQuery.ImageList = Me.ImageList1
        Me.btnQuery.Location = New System.Drawing.Point(386, 14)
        Me.btnQuery.Name = "btnQuery"
        Me.btnQuery.Size = New System.Drawing.Size(89, 32)
        Me.btnQuery.TabIndex = 33
        Me.btnQuery.Text = "照会"
        '
        'chkLaterHalf
        '
        Me.chkLaterHalf.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLaterHalf.Location = New System.Drawing.Point(95, 29)
        Me.chkLaterHalf.Name = "chkLaterHalf"
        Me.chkLaterHalf.Size = New System.Drawing.Size(71, 24)
        Me.chkLaterHalf.TabIndex = 40
        Me.chkLaterHalf.Text = "7～12月"
        Me.chkLaterHalf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.SplitContainerBtm2.Panel2.Controls.Add(Me.SplitContainerBtm3)
        Me.SplitContainerBtm2.Size = New System.Drawing.Size(856, 524)
        Me.SplitContainerBtm2.SplitterDistance = 286
        Me.SplitContainerBtm2.TabIndex = 0
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.RowTemplate.Height = 21
        Me.DataGridView2.Size = New System.Drawing.Size(856, 286)
        Me.DataGridView2.TabIndex = 34
        '
        'SplitContainerBtm3
        '
        Me.SplitContainerBtm3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerBtm3.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerBtm3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerBtm3.Name = "SplitContainerBtm3"
        Me.SplitContainerBtm3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerBtm3.Panel1
        '
        Me.SplitContainerBtm3.Panel1.Controls.Add(Me.Label5)
        Me.SplitContainerBtm3.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainerBtm3.Panel1.Controls.Add(Me.Label1)
        '
        'SplitContainerBtm3.Panel2
        '
        Me.SplitContainerBtm3.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainerBtm3.Size = New System.Drawing.Size(856, 234)
        Me.SplitContainerBtm3.SplitterDistance = 28
        Me.SplitContainerBtm3.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(287, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "利用状況詳細一覧"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "チャージ履歴詳細一覧"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.DataGridView1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.DataGridView4)
        Me.SplitContainer1.Size = New System.Drawing.Size(856, 202)
        Me.SplitContainer1.SplitterDistance = 285
        Me.SplitContainer1.TabIndex = 0
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(285, 202)
        Me.DataGridView1.TabIndex = 36
        '
        'DataGridView4
        '
        Me.DataGridView4.AllowUserToAddRows = False
        Me.DataGridView4.AllowUserToDeleteRows = False
        Me.DataGridView4.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView4.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.ReadOnly = True
        Me.DataGridView4.RowTemplate.Height = 21
        Me.DataGridView4.Size = New System.Drawing.Size(567, 202)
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
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label5.Location = New System.Drawing.Point(3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(407, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "※上記月チャージ金額(０以上)をダブルクリックすると、詳細一覧に詳細が表示される。"
        '
        'frmCharge
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(864, 648)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmCharge"
        Me.tbList.ResumeLayout(False)
        Me.SplitContainerBase2.Panel1.ResumeLayout(False)
        Me.SplitContainerBase2.Panel2.ResumeLayout(False)
        Me.SplitContainerBase2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.txtYear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerBtm2.Panel1.ResumeLayout(False)
        Me.SplitContainerBtm2.Panel2.ResumeLayout(False)
        Me.SplitContainerBtm2.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerBtm3.Panel1.ResumeLayout(False)
        Me.SplitContainerBtm3.Panel1.PerformLayout()
        Me.SplitContainerBtm3.Panel2.ResumeLayout(False)
        Me.SplitContainerBtm3.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents btnQuery As System.Windows.Forms.Button
    Friend WithEvents SplitContainerBtm2 As System.Windows.Forms.SplitContainer
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents SplitContainerBtm3 As System.Windows.Forms.SplitContainer
    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtYear As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkFistHalf As System.Windows.Forms.CheckBox
    Friend WithEvents chkLaterHalf As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents FronzCol As System.Windows.Forms.TextBox
    Private WithEvents FronzColHide As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnOnly As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnJyogai As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnHukumu As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label

End Class
