Partial Public Class frmPlanInput
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ' メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    ' Windows フォーム デザイナを使用して変更できます。  
    ' コード エディタを使って変更しないでください。
    Friend WithEvents btnInput As System.Windows.Forms.Button
    Friend WithEvents txtC2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCommit As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbC4 As System.Windows.Forms.ComboBox
    Friend WithEvents txtC9 As System.Windows.Forms.TextBox
    Friend WithEvents txtC7 As System.Windows.Forms.TextBox
    Friend WithEvents txtC5 As System.Windows.Forms.TextBox
    Friend WithEvents cmbC3 As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnInput = New System.Windows.Forms.Button
        Me.txtC2 = New System.Windows.Forms.TextBox
        Me.cmbC4 = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtC9 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtC7 = New System.Windows.Forms.TextBox
        Me.btnCommit = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtC5 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbC3 = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'btnInput
        '
        Me.btnInput.Location = New System.Drawing.Point(168, 176)
        Me.btnInput.Name = "btnInput"
        Me.btnInput.Size = New System.Drawing.Size(92, 39)
        Me.btnInput.TabIndex = 11
        Me.btnInput.Text = "登録"
        '
        'txtC2
        '
        Me.txtC2.Location = New System.Drawing.Point(8, 16)
        Me.txtC2.Name = "txtC2"
        Me.txtC2.Size = New System.Drawing.Size(16, 19)
        Me.txtC2.TabIndex = 26
        Me.txtC2.Visible = False
        '
        'cmbC4
        '
        Me.cmbC4.ItemHeight = 12
        Me.cmbC4.Items.AddRange(New Object() {"1月", "2月", "3月", "4月", "5月", "6月", "7月", "8月", "9月", "10月", "11月", "12月", ""})
        Me.cmbC4.Location = New System.Drawing.Point(104, 64)
        Me.cmbC4.Name = "cmbC4"
        Me.cmbC4.Size = New System.Drawing.Size(64, 20)
        Me.cmbC4.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(40, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "残高予算"
        '
        'txtC9
        '
        Me.txtC9.Location = New System.Drawing.Point(104, 136)
        Me.txtC9.MaxLength = 13
        Me.txtC9.Name = "txtC9"
        Me.txtC9.ReadOnly = True
        Me.txtC9.Size = New System.Drawing.Size(112, 19)
        Me.txtC9.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(40, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "支出予算"
        '
        'txtC7
        '
        Me.txtC7.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtC7.Location = New System.Drawing.Point(104, 112)
        Me.txtC7.MaxLength = 13
        Me.txtC7.Name = "txtC7"
        Me.txtC7.Size = New System.Drawing.Size(112, 19)
        Me.txtC7.TabIndex = 2
        '
        'btnCommit
        '
        Me.btnCommit.Location = New System.Drawing.Point(32, 176)
        Me.btnCommit.Name = "btnCommit"
        Me.btnCommit.Size = New System.Drawing.Size(112, 40)
        Me.btnCommit.TabIndex = 10
        Me.btnCommit.Text = "保存"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(40, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "収入予算"
        '
        'txtC5
        '
        Me.txtC5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtC5.Location = New System.Drawing.Point(104, 88)
        Me.txtC5.MaxLength = 13
        Me.txtC5.Name = "txtC5"
        Me.txtC5.Size = New System.Drawing.Size(112, 19)
        Me.txtC5.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(40, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "月次"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(40, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "年"
        '
        'cmbC3
        '
        Me.cmbC3.ItemHeight = 12
        Me.cmbC3.Items.AddRange(New Object() {"2006年", "2007年", "2008年", "2009年", "2010年", "2011年", "2012年", "2013年", "2014年", "2015年", "2016年"})
        Me.cmbC3.Location = New System.Drawing.Point(104, 40)
        Me.cmbC3.Name = "cmbC3"
        Me.cmbC3.Size = New System.Drawing.Size(64, 20)
        Me.cmbC3.TabIndex = 30
        '
        'frmPlanInput
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(282, 254)
        Me.Controls.Add(Me.cmbC3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCommit)
        Me.Controls.Add(Me.txtC2)
        Me.Controls.Add(Me.btnInput)
        Me.Controls.Add(Me.cmbC4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtC9)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtC7)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtC5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPlanInput"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "収支予算・実績"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
