<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackUP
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
        Me.Process1 = New System.Diagnostics.Process()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Dim callItem As Scheduler.GraphicalButtonCtrl = New Scheduler.GraphicalButtonCtrl()
        Dim GraphicalButtonCtrl1 As Scheduler.GraphicalButtonCtrl = New Scheduler.GraphicalButtonCtrl()
        Dim GraphicalButtonCtrl2 As Scheduler.GraphicalButtonCtrl = New Scheduler.GraphicalButtonCtrl()
        Me.SuspendLayout()
        '
        'callItem
        '
        callItem.AlphaValue = 100
        callItem.BackColor = System.Drawing.Color.Transparent
        callItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        callItem.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        callItem.BottomColor = System.Drawing.Color.LightBlue
        callItem.ColorFillMode = Scheduler.GraphicalButtonCtrl.ButtonFillMode.FixedCenterRadialFill
        callItem.DialogResult = System.Windows.Forms.DialogResult.None
        callItem.DrawBorder = True
        callItem.DrawLabel = True
        callItem.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        callItem.ForeColor = System.Drawing.Color.MidnightBlue
        callItem.Location = New System.Drawing.Point(44, 37)
        callItem.Margin = New System.Windows.Forms.Padding(4)
        callItem.Name = "callItem"
        callItem.Size = New System.Drawing.Size(184, 59)
        callItem.TabIndex = 13
        callItem.Text = "バックアップ"
        callItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        callItem.TopColor = System.Drawing.Color.AliceBlue
        AddHandler callItem.Click, AddressOf callItem_Click
        '
        'GraphicalButtonCtrl1
        '
        GraphicalButtonCtrl1.AlphaValue = 100
        GraphicalButtonCtrl1.BackColor = System.Drawing.Color.Transparent
        GraphicalButtonCtrl1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        GraphicalButtonCtrl1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        GraphicalButtonCtrl1.BottomColor = System.Drawing.Color.LightBlue
        GraphicalButtonCtrl1.ColorFillMode = Scheduler.GraphicalButtonCtrl.ButtonFillMode.FixedCenterRadialFill
        GraphicalButtonCtrl1.DialogResult = System.Windows.Forms.DialogResult.None
        GraphicalButtonCtrl1.DrawBorder = True
        GraphicalButtonCtrl1.DrawLabel = True
        GraphicalButtonCtrl1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        GraphicalButtonCtrl1.ForeColor = System.Drawing.Color.MidnightBlue
        GraphicalButtonCtrl1.Location = New System.Drawing.Point(268, 37)
        GraphicalButtonCtrl1.Margin = New System.Windows.Forms.Padding(4)
        GraphicalButtonCtrl1.Name = "GraphicalButtonCtrl1"
        GraphicalButtonCtrl1.Size = New System.Drawing.Size(174, 59)
        GraphicalButtonCtrl1.TabIndex = 14
        GraphicalButtonCtrl1.Text = "バックアップからデータの復元"
        GraphicalButtonCtrl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        GraphicalButtonCtrl1.TopColor = System.Drawing.Color.AliceBlue
        AddHandler GraphicalButtonCtrl1.Click, AddressOf GraphicalButtonCtrl1_Click
        '
        'Process1
        '
        Me.Process1.StartInfo.Domain = ""
        Me.Process1.StartInfo.LoadUserProfile = False
        Me.Process1.StartInfo.Password = Nothing
        Me.Process1.StartInfo.StandardErrorEncoding = Nothing
        Me.Process1.StartInfo.StandardOutputEncoding = Nothing
        Me.Process1.StartInfo.UserName = ""
        Me.Process1.SynchronizingObject = Me
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(44, 125)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(398, 15)
        Me.ProgressBar1.TabIndex = 15
        Me.ProgressBar1.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.MintCream
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(44, 155)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(398, 23)
        Me.TextBox1.TabIndex = 16
        Me.TextBox1.Visible = False
        '
        'GraphicalButtonCtrl2
        '
        GraphicalButtonCtrl2.AlphaValue = 100
        GraphicalButtonCtrl2.BackColor = System.Drawing.Color.Transparent
        GraphicalButtonCtrl2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        GraphicalButtonCtrl2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        GraphicalButtonCtrl2.BottomColor = System.Drawing.Color.LightBlue
        GraphicalButtonCtrl2.CausesValidation = False
        GraphicalButtonCtrl2.ColorFillMode = Scheduler.GraphicalButtonCtrl.ButtonFillMode.FixedCenterRadialFill
        GraphicalButtonCtrl2.DialogResult = System.Windows.Forms.DialogResult.None
        GraphicalButtonCtrl2.DrawBorder = True
        GraphicalButtonCtrl2.DrawLabel = True
        GraphicalButtonCtrl2.Enabled = False
        GraphicalButtonCtrl2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        GraphicalButtonCtrl2.ForeColor = System.Drawing.Color.MidnightBlue
        GraphicalButtonCtrl2.Location = New System.Drawing.Point(-1, 1)
        GraphicalButtonCtrl2.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        GraphicalButtonCtrl2.Name = "GraphicalButtonCtrl2"
        GraphicalButtonCtrl2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        GraphicalButtonCtrl2.Size = New System.Drawing.Size(511, 198)
        GraphicalButtonCtrl2.TabIndex = 17
        GraphicalButtonCtrl2.Text = "バックアップは定期的におこなうようお勧めします。"
        GraphicalButtonCtrl2.TextAlign = System.Drawing.ContentAlignment.TopRight
        GraphicalButtonCtrl2.TopColor = System.Drawing.Color.AntiqueWhite
        '
        'frmBackUP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(509, 200)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(GraphicalButtonCtrl1)
        Me.Controls.Add(callItem)
        Me.Controls.Add(GraphicalButtonCtrl2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBackUP"
        Me.Text = "バックアップ・復元"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Process1 As System.Diagnostics.Process

    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
End Class
