<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountList
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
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
        Me.rdbEdit = New System.Windows.Forms.RadioButton()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtOrder = New System.Windows.Forms.TextBox()
        Me.grMode = New System.Windows.Forms.GroupBox()
        Me.rdbNew = New System.Windows.Forms.RadioButton()
        Me.btnCommit = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.txtCatgory = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grMode.SuspendLayout()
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
        Me.DataGridView1.Location = New System.Drawing.Point(22, 100)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(415, 325)
        Me.DataGridView1.TabIndex = 18
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(215, 7)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(112, 44)
        Me.btnSelect.TabIndex = 17
        Me.btnSelect.Text = "選択する"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(190, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "表示順"
        '
        'txtOrder
        '
        Me.txtOrder.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtOrder.Location = New System.Drawing.Point(188, 71)
        Me.txtOrder.Name = "txtOrder"
        Me.txtOrder.Size = New System.Drawing.Size(40, 19)
        Me.txtOrder.TabIndex = 11
        '
        'grMode
        '
        Me.grMode.Controls.Add(Me.rdbEdit)
        Me.grMode.Controls.Add(Me.rdbNew)
        Me.grMode.Location = New System.Drawing.Point(20, 7)
        Me.grMode.Name = "grMode"
        Me.grMode.Size = New System.Drawing.Size(208, 40)
        Me.grMode.TabIndex = 15
        Me.grMode.TabStop = False
        Me.grMode.Text = "モード"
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
        Me.btnCommit.Location = New System.Drawing.Point(268, 10)
        Me.btnCommit.Name = "btnCommit"
        Me.btnCommit.Size = New System.Drawing.Size(112, 43)
        Me.btnCommit.TabIndex = 14
        Me.btnCommit.Text = "保存"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(268, 54)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(112, 40)
        Me.btnSave.TabIndex = 12
        Me.btnSave.Text = "登録"
        '
        'txtCatgory
        '
        Me.txtCatgory.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtCatgory.Location = New System.Drawing.Point(20, 71)
        Me.txtCatgory.Name = "txtCatgory"
        Me.txtCatgory.Size = New System.Drawing.Size(152, 19)
        Me.txtCatgory.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(20, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "口座名称"
        '
        'frmAccountList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(457, 456)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtOrder)
        Me.Controls.Add(Me.grMode)
        Me.Controls.Add(Me.btnCommit)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtCatgory)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccountList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "口座登録"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grMode.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rdbEdit As System.Windows.Forms.RadioButton
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtOrder As System.Windows.Forms.TextBox
    Friend WithEvents grMode As System.Windows.Forms.GroupBox
    Friend WithEvents rdbNew As System.Windows.Forms.RadioButton
    Friend WithEvents btnCommit As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtCatgory As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
