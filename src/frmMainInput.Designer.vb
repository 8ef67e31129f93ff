<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainInput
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtC2 = New System.Windows.Forms.TextBox
        Me.txtC2Name = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtC3 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtC4 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtC5 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbC10 = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtC6 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtC7 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbC8 = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbC9 = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbC12 = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtC11 = New System.Windows.Forms.TextBox
        Me.btnInput = New System.Windows.Forms.Button
        Me.btnCommit = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.grpPay = New System.Windows.Forms.GroupBox
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.grpDeduct = New System.Windows.Forms.GroupBox
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.grpPay.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDeduct.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.Text = "分類項目"
        '
        'txtC2
        '
        Me.txtC2.Location = New System.Drawing.Point(8, 40)
        Me.txtC2.Name = "txtC2"
        Me.txtC2.Size = New System.Drawing.Size(16, 19)
        Me.txtC2.TabIndex = 1
        Me.txtC2.Visible = False
        '
        'txtC2Name
        '
        Me.txtC2Name.Location = New System.Drawing.Point(80, 12)
        Me.txtC2Name.Name = "txtC2Name"
        Me.txtC2Name.ReadOnly = True
        Me.txtC2Name.Size = New System.Drawing.Size(150, 19)
        Me.txtC2Name.TabIndex = 2
        Me.txtC2Name.TabStop = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(236, 11)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(60, 21)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "選択"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.Text = "内訳内容"
        '
        'txtC3
        '
        Me.txtC3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtC3.Location = New System.Drawing.Point(80, 40)
        Me.txtC3.Name = "txtC3"
        Me.txtC3.Size = New System.Drawing.Size(216, 19)
        Me.txtC3.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.Text = "単価"
        '
        'txtC4
        '
        Me.txtC4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtC4.Location = New System.Drawing.Point(80, 68)
        Me.txtC4.MaxLength = 13
        Me.txtC4.Name = "txtC4"
        Me.txtC4.Size = New System.Drawing.Size(96, 19)
        Me.txtC4.TabIndex = 5
        Me.txtC4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(186, 71)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 16)
        Me.Label4.Text = "数"
        '
        'txtC5
        '
        Me.txtC5.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtC5.Location = New System.Drawing.Point(212, 68)
        Me.txtC5.MaxLength = 5
        Me.txtC5.Name = "txtC5"
        Me.txtC5.Size = New System.Drawing.Size(40, 19)
        Me.txtC5.TabIndex = 6
        Me.txtC5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 99)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.Text = "単位"
        '
        'cmbC10
        '
        Me.cmbC10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbC10.Location = New System.Drawing.Point(80, 96)
        Me.cmbC10.Name = "cmbC10"
        Me.cmbC10.Size = New System.Drawing.Size(96, 20)
        Me.cmbC10.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 127)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.Text = "合計"
        '
        'txtC6
        '
        Me.txtC6.Location = New System.Drawing.Point(80, 124)
        Me.txtC6.Name = "txtC6"
        Me.txtC6.ReadOnly = True
        Me.txtC6.Size = New System.Drawing.Size(96, 19)
        Me.txtC6.TabIndex = 8
        Me.txtC6.TabStop = False
        Me.txtC6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 155)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.Text = "購入日"
        '
        'txtC7
        '
        Me.txtC7.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtC7.Location = New System.Drawing.Point(80, 152)
        Me.txtC7.MaxLength = 10
        Me.txtC7.Name = "txtC7"
        Me.txtC7.Size = New System.Drawing.Size(96, 19)
        Me.txtC7.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 183)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.Text = "利用者"
        '
        'cmbC8
        '
        Me.cmbC8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbC8.Location = New System.Drawing.Point(80, 180)
        Me.cmbC8.Name = "cmbC8"
        Me.cmbC8.Size = New System.Drawing.Size(150, 20)
        Me.cmbC8.TabIndex = 10
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(12, 211)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 16)
        Me.Label9.Text = "購入先"
        '
        'cmbC9
        '
        Me.cmbC9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbC9.Location = New System.Drawing.Point(80, 208)
        Me.cmbC9.Name = "cmbC9"
        Me.cmbC9.Size = New System.Drawing.Size(150, 20)
        Me.cmbC9.TabIndex = 11
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(12, 239)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 16)
        Me.Label10.Text = "支払口座"
        '
        'cmbC12
        '
        Me.cmbC12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbC12.Location = New System.Drawing.Point(80, 236)
        Me.cmbC12.Name = "cmbC12"
        Me.cmbC12.Size = New System.Drawing.Size(150, 20)
        Me.cmbC12.TabIndex = 12
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(12, 267)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 16)
        Me.Label11.Text = "備考"
        '
        'txtC11
        '
        Me.txtC11.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtC11.Location = New System.Drawing.Point(80, 264)
        Me.txtC11.Multiline = True
        Me.txtC11.Name = "txtC11"
        Me.txtC11.Size = New System.Drawing.Size(216, 48)
        Me.txtC11.TabIndex = 13
        '
        'btnInput
        '
        Me.btnInput.Location = New System.Drawing.Point(40, 324)
        Me.btnInput.Name = "btnInput"
        Me.btnInput.Size = New System.Drawing.Size(112, 36)
        Me.btnInput.TabIndex = 14
        Me.btnInput.Text = "登録"
        Me.btnInput.UseVisualStyleBackColor = True
        '
        'btnCommit
        '
        Me.btnCommit.Location = New System.Drawing.Point(40, 324)
        Me.btnCommit.Name = "btnCommit"
        Me.btnCommit.Size = New System.Drawing.Size(112, 36)
        Me.btnCommit.TabIndex = 15
        Me.btnCommit.Text = "保存"
        Me.btnCommit.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(184, 324)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(92, 36)
        Me.btnClose.TabIndex = 16
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'grpPay
        '
        Me.grpPay.Controls.Add(Me.DataGridView1)
        Me.grpPay.Location = New System.Drawing.Point(308, 4)
        Me.grpPay.Name = "grpPay"
        Me.grpPay.Size = New System.Drawing.Size(292, 178)
        Me.grpPay.TabIndex = 17
        Me.grpPay.TabStop = False
        Me.grpPay.Text = "給与支給項目"
        Me.grpPay.Visible = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(8, 16)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersWidth = 20
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(276, 154)
        Me.DataGridView1.TabIndex = 0
        '
        'grpDeduct
        '
        Me.grpDeduct.Controls.Add(Me.DataGridView2)
        Me.grpDeduct.Location = New System.Drawing.Point(308, 188)
        Me.grpDeduct.Name = "grpDeduct"
        Me.grpDeduct.Size = New System.Drawing.Size(292, 178)
        Me.grpDeduct.TabIndex = 18
        Me.grpDeduct.TabStop = False
        Me.grpDeduct.Text = "給与控除項目"
        Me.grpDeduct.Visible = False
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(8, 16)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowHeadersWidth = 20
        Me.DataGridView2.RowTemplate.Height = 21
        Me.DataGridView2.Size = New System.Drawing.Size(276, 154)
        Me.DataGridView2.TabIndex = 0
        '
        'frmMainInput
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(308, 372)
        Me.Controls.Add(Me.grpPay)
        Me.Controls.Add(Me.grpDeduct)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtC2)
        Me.Controls.Add(Me.txtC2Name)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtC3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtC4)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtC5)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmbC10)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtC6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtC7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmbC8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cmbC9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cmbC12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtC11)
        Me.Controls.Add(Me.btnInput)
        Me.Controls.Add(Me.btnCommit)
        Me.Controls.Add(Me.btnClose)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMainInput"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "明細入力"
        Me.grpPay.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDeduct.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtC2 As System.Windows.Forms.TextBox
    Friend WithEvents txtC2Name As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtC3 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtC4 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtC5 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbC10 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtC6 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtC7 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbC8 As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbC9 As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbC12 As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtC11 As System.Windows.Forms.TextBox
    Friend WithEvents btnInput As System.Windows.Forms.Button
    Friend WithEvents btnCommit As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents grpPay As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents grpDeduct As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
End Class
