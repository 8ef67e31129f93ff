<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVender
    Inherits System.Windows.Forms.Form

    'Form は dispose をオーバーライドして、コンポーネントのリストをクリーンアップします。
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
        Me.rdbEdit = New System.Windows.Forms.RadioButton
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.grMode = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.txtFax = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDispOrder = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtAddr = New System.Windows.Forms.TextBox
        Me.txtTel = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtPost = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.rdbNew = New System.Windows.Forms.RadioButton
        Me.btnCommit = New System.Windows.Forms.Button
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.grbInputItem = New System.Windows.Forms.GroupBox
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grMode.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.grbInputItem.SuspendLayout()
        Me.SuspendLayout()
        '
        'rdbEdit
        '
        Me.rdbEdit.Location = New System.Drawing.Point(120, 14)
        Me.rdbEdit.Name = "rdbEdit"
        Me.rdbEdit.Size = New System.Drawing.Size(80, 24)
        Me.rdbEdit.TabIndex = 1
        Me.rdbEdit.Text = "修正モード"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.ControlLight
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(883, 392)
        Me.DataGridView1.TabIndex = 1
        '
        'grMode
        '
        Me.grMode.Controls.Add(Me.rdbEdit)
        Me.grMode.Controls.Add(Me.rdbNew)
        Me.grMode.Controls.Add(Me.btnCommit)
        Me.grMode.Location = New System.Drawing.Point(3, 1)
        Me.grMode.Name = "grMode"
        Me.grMode.Size = New System.Drawing.Size(859, 43)
        Me.grMode.TabIndex = 15
        Me.grMode.TabStop = False
        Me.grMode.Text = "モード"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtEmail)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.txtFax)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtDispOrder)
        Me.Panel1.Controls.Add(Me.txtName)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtAddr)
        Me.Panel1.Controls.Add(Me.txtTel)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtPost)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(838, 85)
        Me.Panel1.TabIndex = 32
        '
        'txtEmail
        '
        Me.txtEmail.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEmail.Location = New System.Drawing.Point(512, 22)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(197, 19)
        Me.txtEmail.TabIndex = 35
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(520, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 16)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "E-mail"
        '
        'TextBox1
        '
        Me.TextBox1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox1.Location = New System.Drawing.Point(403, 23)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(103, 19)
        Me.TextBox1.TabIndex = 33
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(411, 5)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(108, 16)
        Me.txtFax.TabIndex = 34
        Me.txtFax.Text = "FAX"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(672, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 16)
        Me.Label8.TabIndex = 31
        Me.Label8.Text = "表示順"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(1, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "取引先名称"
        '
        'txtDispOrder
        '
        Me.txtDispOrder.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDispOrder.Location = New System.Drawing.Point(670, 63)
        Me.txtDispOrder.Name = "txtDispOrder"
        Me.txtDispOrder.Size = New System.Drawing.Size(40, 19)
        Me.txtDispOrder.TabIndex = 7
        '
        'txtName
        '
        Me.txtName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtName.Location = New System.Drawing.Point(8, 22)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(264, 19)
        Me.txtName.TabIndex = 0
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(722, 56)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(72, 29)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "登録"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(4, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "住所"
        '
        'txtAddr
        '
        Me.txtAddr.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtAddr.Location = New System.Drawing.Point(4, 64)
        Me.txtAddr.Name = "txtAddr"
        Me.txtAddr.Size = New System.Drawing.Size(665, 19)
        Me.txtAddr.TabIndex = 6
        '
        'txtTel
        '
        Me.txtTel.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTel.Location = New System.Drawing.Point(281, 22)
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(116, 19)
        Me.txtTel.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(295, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(108, 16)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "電話番号"
        '
        'txtPost
        '
        Me.txtPost.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPost.Location = New System.Drawing.Point(715, 22)
        Me.txtPost.Name = "txtPost"
        Me.txtPost.Size = New System.Drawing.Size(58, 19)
        Me.txtPost.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(711, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 16)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "郵便番号"
        '
        'rdbNew
        '
        Me.rdbNew.Checked = True
        Me.rdbNew.Location = New System.Drawing.Point(8, 14)
        Me.rdbNew.Name = "rdbNew"
        Me.rdbNew.Size = New System.Drawing.Size(112, 24)
        Me.rdbNew.TabIndex = 0
        Me.rdbNew.TabStop = True
        Me.rdbNew.Text = "登録・確認モード"
        '
        'btnCommit
        '
        Me.btnCommit.Location = New System.Drawing.Point(232, 9)
        Me.btnCommit.Name = "btnCommit"
        Me.btnCommit.Size = New System.Drawing.Size(94, 31)
        Me.btnCommit.TabIndex = 14
        Me.btnCommit.Text = "保存"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.grbInputItem)
        Me.SplitContainer1.Panel1.Controls.Add(Me.grMode)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.DataGridView1)
        Me.SplitContainer1.Size = New System.Drawing.Size(883, 557)
        Me.SplitContainer1.SplitterDistance = 161
        Me.SplitContainer1.TabIndex = 33
        '
        'grbInputItem
        '
        Me.grbInputItem.Controls.Add(Me.Panel1)
        Me.grbInputItem.Location = New System.Drawing.Point(7, 49)
        Me.grbInputItem.Name = "grbInputItem"
        Me.grbInputItem.Size = New System.Drawing.Size(854, 101)
        Me.grbInputItem.TabIndex = 33
        Me.grbInputItem.TabStop = False
        Me.grbInputItem.Text = "入力項目"
        '
        'frmVender
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(883, 557)
        Me.Controls.Add(Me.SplitContainer1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVender"
        Me.Text = "取引先マスター登録"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grMode.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.grbInputItem.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rdbEdit As System.Windows.Forms.RadioButton
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents grMode As System.Windows.Forms.GroupBox
    Friend WithEvents rdbNew As System.Windows.Forms.RadioButton
    Friend WithEvents btnCommit As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPost As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtAddr As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDispOrder As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents txtFax As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents grbInputItem As System.Windows.Forms.GroupBox
End Class
