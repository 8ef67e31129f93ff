<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPerson
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rdbEdit = New System.Windows.Forms.RadioButton()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRelation = New System.Windows.Forms.TextBox()
        Me.grMode = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDispOrder = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.dtpBirthDate = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtAddr = New System.Windows.Forms.TextBox()
        Me.txtTel = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAge = New System.Windows.Forms.TextBox()
        Me.txtPost = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.rdbNew = New System.Windows.Forms.RadioButton()
        Me.btnCommit = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.grbInputItem = New System.Windows.Forms.GroupBox()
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
        Me.rdbEdit.Location = New System.Drawing.Point(120, 18)
        Me.rdbEdit.Name = "rdbEdit"
        Me.rdbEdit.Size = New System.Drawing.Size(80, 24)
        Me.rdbEdit.TabIndex = 1
        Me.rdbEdit.Text = "修正モード"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(886, 377)
        Me.DataGridView1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(136, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "続柄"
        '
        'txtRelation
        '
        Me.txtRelation.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtRelation.Location = New System.Drawing.Point(133, 22)
        Me.txtRelation.Name = "txtRelation"
        Me.txtRelation.Size = New System.Drawing.Size(40, 19)
        Me.txtRelation.TabIndex = 1
        '
        'grMode
        '
        Me.grMode.Controls.Add(Me.rdbEdit)
        Me.grMode.Controls.Add(Me.rdbNew)
        Me.grMode.Controls.Add(Me.btnCommit)
        Me.grMode.Location = New System.Drawing.Point(7, 7)
        Me.grMode.Name = "grMode"
        Me.grMode.Size = New System.Drawing.Size(866, 52)
        Me.grMode.TabIndex = 15
        Me.grMode.TabStop = False
        Me.grMode.Text = "モード"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtEmail)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtDispOrder)
        Me.Panel1.Controls.Add(Me.txtName)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.dtpBirthDate)
        Me.Panel1.Controls.Add(Me.txtRelation)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtAddr)
        Me.Panel1.Controls.Add(Me.txtTel)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtAge)
        Me.Panel1.Controls.Add(Me.txtPost)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Location = New System.Drawing.Point(6, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(847, 91)
        Me.Panel1.TabIndex = 32
        '
        'txtEmail
        '
        Me.txtEmail.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEmail.Location = New System.Drawing.Point(432, 22)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(325, 19)
        Me.txtEmail.TabIndex = 4
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(430, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(108, 16)
        Me.Label9.TabIndex = 38
        Me.Label9.Text = "E-mail"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(180, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 16)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "生年月日"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(668, 49)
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
        Me.Label1.Text = "氏名"
        '
        'txtDispOrder
        '
        Me.txtDispOrder.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDispOrder.Location = New System.Drawing.Point(671, 68)
        Me.txtDispOrder.Name = "txtDispOrder"
        Me.txtDispOrder.Size = New System.Drawing.Size(40, 19)
        Me.txtDispOrder.TabIndex = 7
        '
        'txtName
        '
        Me.txtName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtName.Location = New System.Drawing.Point(1, 22)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(128, 19)
        Me.txtName.TabIndex = 0
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(762, 54)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(71, 32)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "登録"
        '
        'dtpBirthDate
        '
        Me.dtpBirthDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpBirthDate.Location = New System.Drawing.Point(178, 22)
        Me.dtpBirthDate.Name = "dtpBirthDate"
        Me.dtpBirthDate.Size = New System.Drawing.Size(89, 19)
        Me.dtpBirthDate.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(4, 50)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "住所"
        '
        'txtAddr
        '
        Me.txtAddr.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtAddr.Location = New System.Drawing.Point(4, 67)
        Me.txtAddr.Name = "txtAddr"
        Me.txtAddr.Size = New System.Drawing.Size(665, 19)
        Me.txtAddr.TabIndex = 6
        '
        'txtTel
        '
        Me.txtTel.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTel.Location = New System.Drawing.Point(318, 22)
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(110, 19)
        Me.txtTel.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(271, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 16)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "年齢"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(320, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(108, 16)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "電話番号"
        '
        'txtAge
        '
        Me.txtAge.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtAge.Location = New System.Drawing.Point(271, 23)
        Me.txtAge.Name = "txtAge"
        Me.txtAge.ReadOnly = True
        Me.txtAge.Size = New System.Drawing.Size(40, 19)
        Me.txtAge.TabIndex = 3
        Me.txtAge.TabStop = False
        '
        'txtPost
        '
        Me.txtPost.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPost.Location = New System.Drawing.Point(762, 22)
        Me.txtPost.Name = "txtPost"
        Me.txtPost.Size = New System.Drawing.Size(71, 19)
        Me.txtPost.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(761, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 16)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "郵便番号"
        '
        'rdbNew
        '
        Me.rdbNew.Checked = True
        Me.rdbNew.Location = New System.Drawing.Point(8, 16)
        Me.rdbNew.Name = "rdbNew"
        Me.rdbNew.Size = New System.Drawing.Size(112, 24)
        Me.rdbNew.TabIndex = 0
        Me.rdbNew.TabStop = True
        Me.rdbNew.Text = "登録・確認モード"
        '
        'btnCommit
        '
        Me.btnCommit.Location = New System.Drawing.Point(281, 12)
        Me.btnCommit.Name = "btnCommit"
        Me.btnCommit.Size = New System.Drawing.Size(112, 38)
        Me.btnCommit.TabIndex = 0
        Me.btnCommit.Text = "保存"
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.grbInputItem)
        Me.SplitContainer1.Panel1.Controls.Add(Me.grMode)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.DataGridView1)
        Me.SplitContainer1.Size = New System.Drawing.Size(886, 557)
        Me.SplitContainer1.SplitterDistance = 176
        Me.SplitContainer1.TabIndex = 33
        '
        'grbInputItem
        '
        Me.grbInputItem.Controls.Add(Me.Panel1)
        Me.grbInputItem.Location = New System.Drawing.Point(5, 61)
        Me.grbInputItem.Name = "grbInputItem"
        Me.grbInputItem.Size = New System.Drawing.Size(867, 109)
        Me.grbInputItem.TabIndex = 33
        Me.grbInputItem.TabStop = False
        Me.grbInputItem.Text = "入力項目"
        '
        'frmPerson
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(886, 557)
        Me.Controls.Add(Me.SplitContainer1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPerson"
        Me.Text = "家族マスター登録"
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
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRelation As System.Windows.Forms.TextBox
    Friend WithEvents grMode As System.Windows.Forms.GroupBox
    Friend WithEvents rdbNew As System.Windows.Forms.RadioButton
    Friend WithEvents btnCommit As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPost As System.Windows.Forms.TextBox
    Friend WithEvents txtAge As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtAddr As System.Windows.Forms.TextBox
    Friend WithEvents dtpBirthDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDispOrder As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents grbInputItem As System.Windows.Forms.GroupBox
End Class
