<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogon
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents UserId As System.Windows.Forms.TextBox
    Friend WithEvents Ok As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents Password As System.Windows.Forms.TextBox
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents lblcheckPass As System.Windows.Forms.RichTextBox
    Friend WithEvents txtcheckPass As System.Windows.Forms.TextBox
    Friend WithEvents lblFirst As System.Windows.Forms.Label

    Friend WithEvents LastLoginTime As System.Windows.Forms.Label
    '注意: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogon))
        Dim GraphicalButtonCtrl2 As Scheduler.GraphicalButtonCtrl
        Me.UserId = New System.Windows.Forms.TextBox()
        Me.Password = New System.Windows.Forms.TextBox()
        Me.Ok = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.LastLoginTime = New System.Windows.Forms.Label()
        Me.Version = New System.Windows.Forms.Label()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.lblcheckPass = New System.Windows.Forms.RichTextBox()
        Me.txtcheckPass = New System.Windows.Forms.TextBox()
        Me.lblFirst = New System.Windows.Forms.Label()
        GraphicalButtonCtrl2 = New Scheduler.GraphicalButtonCtrl()
        Me.SuspendLayout()
        '
        'GraphicalButtonCtrl2
        '
        GraphicalButtonCtrl2.AlphaValue = 100
        GraphicalButtonCtrl2.BackColor = System.Drawing.Color.Transparent
        GraphicalButtonCtrl2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        GraphicalButtonCtrl2.BorderColor = System.Drawing.Color.Chocolate
        GraphicalButtonCtrl2.BottomColor = System.Drawing.Color.SeaGreen
        GraphicalButtonCtrl2.CausesValidation = False
        GraphicalButtonCtrl2.ColorFillMode = Scheduler.GraphicalButtonCtrl.ButtonFillMode.ColorFillFull
        GraphicalButtonCtrl2.DialogResult = System.Windows.Forms.DialogResult.None
        GraphicalButtonCtrl2.DrawBorder = False
        GraphicalButtonCtrl2.DrawLabel = True
        GraphicalButtonCtrl2.Enabled = False
        GraphicalButtonCtrl2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        GraphicalButtonCtrl2.ForeColor = System.Drawing.Color.MidnightBlue
        GraphicalButtonCtrl2.Location = New System.Drawing.Point(-5, -14)
        GraphicalButtonCtrl2.Margin = New System.Windows.Forms.Padding(5)
        GraphicalButtonCtrl2.Name = "GraphicalButtonCtrl2"
        GraphicalButtonCtrl2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        GraphicalButtonCtrl2.Size = New System.Drawing.Size(479, 263)
        GraphicalButtonCtrl2.TabIndex = 18
        GraphicalButtonCtrl2.TextAlign = System.Drawing.ContentAlignment.TopRight
        GraphicalButtonCtrl2.TopColor = System.Drawing.Color.AntiqueWhite
        '
        'UserId
        '
        Me.UserId.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UserId.Location = New System.Drawing.Point(148, 69)
        Me.UserId.Name = "UserId"
        Me.UserId.Size = New System.Drawing.Size(169, 22)
        Me.UserId.TabIndex = 0
        '
        'Password
        '
        Me.Password.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Password.Location = New System.Drawing.Point(148, 101)
        Me.Password.Name = "Password"
        Me.Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Password.Size = New System.Drawing.Size(169, 22)
        Me.Password.TabIndex = 1
        '
        'Ok
        '
        Me.Ok.BackColor = System.Drawing.Color.Transparent
        Me.Ok.Location = New System.Drawing.Point(147, 154)
        Me.Ok.Name = "Ok"
        Me.Ok.Size = New System.Drawing.Size(80, 24)
        Me.Ok.TabIndex = 3
        Me.Ok.Text = "ログイン"
        Me.Ok.UseVisualStyleBackColor = False
        '
        'Cancel
        '
        Me.Cancel.BackColor = System.Drawing.Color.Transparent
        Me.Cancel.Location = New System.Drawing.Point(244, 154)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(80, 24)
        Me.Cancel.TabIndex = 4
        Me.Cancel.Text = "キャンセル"
        Me.Cancel.UseVisualStyleBackColor = False
        '
        'LastLoginTime
        '
        Me.LastLoginTime.BackColor = System.Drawing.Color.Transparent
        Me.LastLoginTime.Location = New System.Drawing.Point(178, 255)
        Me.LastLoginTime.Name = "LastLoginTime"
        Me.LastLoginTime.Size = New System.Drawing.Size(296, 20)
        Me.LastLoginTime.TabIndex = 8
        '
        'Version
        '
        Me.Version.BackColor = System.Drawing.Color.Transparent
        Me.Version.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Version.Location = New System.Drawing.Point(11, 257)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(121, 16)
        Me.Version.TabIndex = 7
        Me.Version.Text = "Version:1.1"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.Color.Cornsilk
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.Enabled = False
        Me.RichTextBox1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RichTextBox1.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.RichTextBox1.Location = New System.Drawing.Point(42, 71)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(100, 22)
        Me.RichTextBox1.TabIndex = 21
        Me.RichTextBox1.Text = "ユーザーID "
        '
        'RichTextBox2
        '
        Me.RichTextBox2.BackColor = System.Drawing.Color.BurlyWood
        Me.RichTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox2.Enabled = False
        Me.RichTextBox2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RichTextBox2.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.RichTextBox2.Location = New System.Drawing.Point(42, 101)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.ReadOnly = True
        Me.RichTextBox2.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RichTextBox2.Size = New System.Drawing.Size(100, 22)
        Me.RichTextBox2.TabIndex = 22
        Me.RichTextBox2.Text = "パスワード"
        '
        'lblcheckPass
        '
        Me.lblcheckPass.BackColor = System.Drawing.Color.BurlyWood
        Me.lblcheckPass.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblcheckPass.Enabled = False
        Me.lblcheckPass.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblcheckPass.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.lblcheckPass.Location = New System.Drawing.Point(14, 128)
        Me.lblcheckPass.Name = "lblcheckPass"
        Me.lblcheckPass.ReadOnly = True
        Me.lblcheckPass.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.lblcheckPass.Size = New System.Drawing.Size(128, 22)
        Me.lblcheckPass.TabIndex = 24
        Me.lblcheckPass.Text = "パスワード再入力"
        Me.lblcheckPass.Visible = False
        '
        'txtcheckPass
        '
        Me.txtcheckPass.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtcheckPass.Location = New System.Drawing.Point(148, 128)
        Me.txtcheckPass.Name = "txtcheckPass"
        Me.txtcheckPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtcheckPass.Size = New System.Drawing.Size(169, 22)
        Me.txtcheckPass.TabIndex = 2
        Me.txtcheckPass.Visible = False
        '
        'lblFirst
        '
        Me.lblFirst.AutoSize = True
        Me.lblFirst.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFirst.Location = New System.Drawing.Point(22, 33)
        Me.lblFirst.Name = "lblFirst"
        Me.lblFirst.Size = New System.Drawing.Size(440, 16)
        Me.lblFirst.TabIndex = 25
        Me.lblFirst.Text = "初めての方はユーザーIDとパスワードを設定してください。"
        Me.lblFirst.Visible = False
        '
        'frmLogon
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ClientSize = New System.Drawing.Size(474, 278)
        Me.Controls.Add(Me.lblFirst)
        Me.Controls.Add(Me.lblcheckPass)
        Me.Controls.Add(Me.txtcheckPass)
        Me.Controls.Add(Me.RichTextBox2)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.Version)
        Me.Controls.Add(Me.LastLoginTime)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.Ok)
        Me.Controls.Add(Me.Password)
        Me.Controls.Add(Me.UserId)
        Me.Controls.Add(GraphicalButtonCtrl2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogon"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "ログイン"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
