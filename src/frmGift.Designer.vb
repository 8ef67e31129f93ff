<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGift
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGift))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.btnSave = New System.Windows.Forms.Button
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.btnPrint = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkRecive = New System.Windows.Forms.CheckBox
        Me.chkGift = New System.Windows.Forms.CheckBox
        Me.txtQgoods = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtQname = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.nupYear = New System.Windows.Forms.NumericUpDown
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.btnQuery = New System.Windows.Forms.Button
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSendSum = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtReciveSum = New System.Windows.Forms.TextBox
        Me.PrintControl1 = New Musashi.RprtNET.PrintControl
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nupYear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(886, 422)
        Me.DataGridView1.TabIndex = 0
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(22, 33)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(94, 24)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "登録"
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnPrint)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(886, 557)
        Me.SplitContainer1.SplitterDistance = 86
        Me.SplitContainer1.TabIndex = 33
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(601, 0)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 35
        Me.btnPrint.Text = "印刷"
        Me.btnPrint.UseVisualStyleBackColor = True
        Me.btnPrint.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkRecive)
        Me.GroupBox2.Controls.Add(Me.chkGift)
        Me.GroupBox2.Controls.Add(Me.txtQgoods)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtQname)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.nupYear)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 15)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(645, 48)
        Me.GroupBox2.TabIndex = 34
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "照会"
        '
        'chkRecive
        '
        Me.chkRecive.AutoSize = True
        Me.chkRecive.Checked = True
        Me.chkRecive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRecive.Location = New System.Drawing.Point(66, 17)
        Me.chkRecive.Name = "chkRecive"
        Me.chkRecive.Size = New System.Drawing.Size(57, 16)
        Me.chkRecive.TabIndex = 48
        Me.chkRecive.Text = "頂き物"
        Me.chkRecive.UseVisualStyleBackColor = True
        '
        'chkGift
        '
        Me.chkGift.AutoSize = True
        Me.chkGift.Checked = True
        Me.chkGift.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGift.Location = New System.Drawing.Point(8, 17)
        Me.chkGift.Name = "chkGift"
        Me.chkGift.Size = New System.Drawing.Size(56, 16)
        Me.chkGift.TabIndex = 47
        Me.chkGift.Text = "贈り物"
        Me.chkGift.UseVisualStyleBackColor = True
        '
        'txtQgoods
        '
        Me.txtQgoods.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtQgoods.Location = New System.Drawing.Point(479, 15)
        Me.txtQgoods.Name = "txtQgoods"
        Me.txtQgoods.Size = New System.Drawing.Size(152, 19)
        Me.txtQgoods.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(437, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 16)
        Me.Label7.TabIndex = 46
        Me.Label7.Text = "商品名"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(229, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 18)
        Me.Label6.TabIndex = 38
        Me.Label6.Text = "相手"
        '
        'txtQname
        '
        Me.txtQname.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtQname.Location = New System.Drawing.Point(270, 13)
        Me.txtQname.Name = "txtQname"
        Me.txtQname.Size = New System.Drawing.Size(152, 19)
        Me.txtQname.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(132, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "年"
        '
        'nupYear
        '
        Me.nupYear.Location = New System.Drawing.Point(156, 15)
        Me.nupYear.Maximum = New Decimal(New Integer() {2080, 0, 0, 0})
        Me.nupYear.Minimum = New Decimal(New Integer() {1900, 0, 0, 0})
        Me.nupYear.Name = "nupYear"
        Me.nupYear.Size = New System.Drawing.Size(54, 19)
        Me.nupYear.TabIndex = 34
        Me.nupYear.Value = New Decimal(New Integer() {1900, 0, 0, 0})
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.btnSave)
        Me.GroupBox1.Controls.Add(Me.btnQuery)
        Me.GroupBox1.Location = New System.Drawing.Point(682, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(135, 82)
        Me.GroupBox1.TabIndex = 33
        Me.GroupBox1.TabStop = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(22, 56)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(94, 24)
        Me.Button1.TabIndex = 46
        Me.Button1.Text = "修正"
        '
        'btnQuery
        '
        Me.btnQuery.Location = New System.Drawing.Point(22, 8)
        Me.btnQuery.Name = "btnQuery"
        Me.btnQuery.Size = New System.Drawing.Size(94, 25)
        Me.btnQuery.TabIndex = 3
        Me.btnQuery.Text = "照会"
        Me.btnQuery.UseVisualStyleBackColor = True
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
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtSendSum)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label9)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtReciveSum)
        Me.SplitContainer2.Size = New System.Drawing.Size(886, 467)
        Me.SplitContainer2.SplitterDistance = 422
        Me.SplitContainer2.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 16)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "贈り物合計"
        '
        'txtSendSum
        '
        Me.txtSendSum.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtSendSum.Location = New System.Drawing.Point(79, 12)
        Me.txtSendSum.Name = "txtSendSum"
        Me.txtSendSum.ReadOnly = True
        Me.txtSendSum.Size = New System.Drawing.Size(120, 19)
        Me.txtSendSum.TabIndex = 10
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(231, 14)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 16)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "頂き物合計"
        '
        'txtReciveSum
        '
        Me.txtReciveSum.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtReciveSum.Location = New System.Drawing.Point(305, 12)
        Me.txtReciveSum.Name = "txtReciveSum"
        Me.txtReciveSum.ReadOnly = True
        Me.txtReciveSum.Size = New System.Drawing.Size(120, 19)
        Me.txtReciveSum.TabIndex = 8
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
        'frmGift
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(886, 557)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "frmGift"
        Me.Text = "贈答"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nupYear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        Me.SplitContainer2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnQuery As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nupYear As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtQgoods As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtQname As System.Windows.Forms.TextBox
    Friend WithEvents chkRecive As System.Windows.Forms.CheckBox
    Friend WithEvents chkGift As System.Windows.Forms.CheckBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents PrintControl1 As Musashi.RprtNET.PrintControl
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSendSum As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtReciveSum As System.Windows.Forms.TextBox
End Class
