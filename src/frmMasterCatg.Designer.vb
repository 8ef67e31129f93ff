<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMasterCatg
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtCatgory = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCommit = New System.Windows.Forms.Button()
        Me.grMode = New System.Windows.Forms.GroupBox()
        Me.rdbEdit = New System.Windows.Forms.RadioButton()
        Me.rdbNew = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtOrder = New System.Windows.Forms.TextBox()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.RegularItem = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grMode.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCatgory
        '
        Me.txtCatgory.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtCatgory.Location = New System.Drawing.Point(16, 72)
        Me.txtCatgory.Name = "txtCatgory"
        Me.txtCatgory.Size = New System.Drawing.Size(152, 19)
        Me.txtCatgory.TabIndex = 0
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(278, 56)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(112, 37)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "登録"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "分類項目名称"
        '
        'btnCommit
        '
        Me.btnCommit.Location = New System.Drawing.Point(264, 11)
        Me.btnCommit.Name = "btnCommit"
        Me.btnCommit.Size = New System.Drawing.Size(112, 40)
        Me.btnCommit.TabIndex = 4
        Me.btnCommit.Text = "保存"
        '
        'grMode
        '
        Me.grMode.Controls.Add(Me.rdbEdit)
        Me.grMode.Controls.Add(Me.rdbNew)
        Me.grMode.Location = New System.Drawing.Point(16, 8)
        Me.grMode.Name = "grMode"
        Me.grMode.Size = New System.Drawing.Size(208, 40)
        Me.grMode.TabIndex = 5
        Me.grMode.TabStop = False
        Me.grMode.Text = "モード"
        '
        'rdbEdit
        '
        Me.rdbEdit.Location = New System.Drawing.Point(120, 14)
        Me.rdbEdit.Name = "rdbEdit"
        Me.rdbEdit.Size = New System.Drawing.Size(80, 24)
        Me.rdbEdit.TabIndex = 1
        Me.rdbEdit.Text = "修正モード"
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
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(223, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "表示順"
        '
        'txtOrder
        '
        Me.txtOrder.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtOrder.Location = New System.Drawing.Point(225, 72)
        Me.txtOrder.Name = "txtOrder"
        Me.txtOrder.Size = New System.Drawing.Size(40, 19)
        Me.txtOrder.TabIndex = 1
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(212, 9)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(112, 40)
        Me.btnSelect.TabIndex = 8
        Me.btnSelect.Text = "選択する"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.ControlLight
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(14, 101)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(428, 325)
        Me.DataGridView1.TabIndex = 9
        '
        'RegularItem
        '
        Me.RegularItem.AutoSize = True
        Me.RegularItem.Location = New System.Drawing.Point(186, 75)
        Me.RegularItem.Name = "RegularItem"
        Me.RegularItem.Size = New System.Drawing.Size(15, 14)
        Me.RegularItem.TabIndex = 10
        Me.RegularItem.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(169, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 16)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "固定項目"
        '
        'frmMasterCatg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(458, 438)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.RegularItem)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtOrder)
        Me.Controls.Add(Me.grMode)
        Me.Controls.Add(Me.btnCommit)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtCatgory)
        Me.Location = New System.Drawing.Point(200, 200)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMasterCatg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "項目マスター"
        Me.grMode.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtCatgory As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCommit As System.Windows.Forms.Button
    Friend WithEvents grMode As System.Windows.Forms.GroupBox
    Friend WithEvents rdbNew As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEdit As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtOrder As System.Windows.Forms.TextBox
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents RegularItem As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
