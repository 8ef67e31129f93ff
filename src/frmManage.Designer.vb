<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManage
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Button1 = New Scheduler.GraphicalButtonCtrl
        Me.Button2 = New Scheduler.GraphicalButtonCtrl
        Me.Button3 = New Scheduler.GraphicalButtonCtrl
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GraphicalButtonCtrl3 = New Scheduler.GraphicalButtonCtrl
        Me.GraphicalButtonCtrl2 = New Scheduler.GraphicalButtonCtrl
        Dim GraphicalButtonCtrl4 As New Scheduler.GraphicalButtonCtrl
        Dim GraphicalButtonCtrl1 As New Scheduler.GraphicalButtonCtrl
        Dim callUnit As New Scheduler.GraphicalButtonCtrl
        Dim callItem As New Scheduler.GraphicalButtonCtrl
        Dim GraphicalButtonCtrl5 As New Scheduler.GraphicalButtonCtrl
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GraphicalButtonCtrl4
        '
        GraphicalButtonCtrl4.AlphaValue = CType(100, Short)
        GraphicalButtonCtrl4.BackColor = System.Drawing.Color.Transparent
        GraphicalButtonCtrl4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        GraphicalButtonCtrl4.BottomColor = System.Drawing.Color.LightBlue
        GraphicalButtonCtrl4.ColorFillMode = Scheduler.GraphicalButtonCtrl.ButtonFillMode.Vertical
        GraphicalButtonCtrl4.DialogResult = System.Windows.Forms.DialogResult.None
        GraphicalButtonCtrl4.DrawBorder = True
        GraphicalButtonCtrl4.DrawLabel = True
        GraphicalButtonCtrl4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        GraphicalButtonCtrl4.ForeColor = System.Drawing.Color.MidnightBlue
        GraphicalButtonCtrl4.Location = New System.Drawing.Point(240, 304)
        GraphicalButtonCtrl4.Margin = New System.Windows.Forms.Padding(4)
        GraphicalButtonCtrl4.Name = "GraphicalButtonCtrl4"
        GraphicalButtonCtrl4.Size = New System.Drawing.Size(183, 102)
        GraphicalButtonCtrl4.TabIndex = 13
        GraphicalButtonCtrl4.Text = "給与（支給項目）マスター登録"
        GraphicalButtonCtrl4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        GraphicalButtonCtrl4.TopColor = System.Drawing.Color.AliceBlue
        AddHandler GraphicalButtonCtrl4.Click, AddressOf Me.GraphicalButtonCtrl4_Click
        '
        'GraphicalButtonCtrl1
        '
        GraphicalButtonCtrl1.AlphaValue = CType(100, Short)
        GraphicalButtonCtrl1.BackColor = System.Drawing.Color.Transparent
        GraphicalButtonCtrl1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        GraphicalButtonCtrl1.BottomColor = System.Drawing.Color.LightBlue
        GraphicalButtonCtrl1.ColorFillMode = Scheduler.GraphicalButtonCtrl.ButtonFillMode.Vertical
        GraphicalButtonCtrl1.DialogResult = System.Windows.Forms.DialogResult.None
        GraphicalButtonCtrl1.DrawBorder = True
        GraphicalButtonCtrl1.DrawLabel = True
        GraphicalButtonCtrl1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        GraphicalButtonCtrl1.ForeColor = System.Drawing.Color.MidnightBlue
        GraphicalButtonCtrl1.Location = New System.Drawing.Point(240, 166)
        GraphicalButtonCtrl1.Margin = New System.Windows.Forms.Padding(4)
        GraphicalButtonCtrl1.Name = "GraphicalButtonCtrl1"
        GraphicalButtonCtrl1.Size = New System.Drawing.Size(183, 108)
        GraphicalButtonCtrl1.TabIndex = 12
        GraphicalButtonCtrl1.Text = "支出項目マスター登録"
        GraphicalButtonCtrl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        GraphicalButtonCtrl1.TopColor = System.Drawing.Color.AliceBlue
        AddHandler GraphicalButtonCtrl1.Click, AddressOf Me.GraphicalButtonCtrl1_Click
        '
        'callUnit
        '
        callUnit.AlphaValue = CType(100, Short)
        callUnit.BackColor = System.Drawing.Color.Transparent
        callUnit.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        callUnit.BottomColor = System.Drawing.Color.LightBlue
        callUnit.ColorFillMode = Scheduler.GraphicalButtonCtrl.ButtonFillMode.Vertical
        callUnit.DialogResult = System.Windows.Forms.DialogResult.None
        callUnit.DrawBorder = True
        callUnit.DrawLabel = True
        callUnit.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        callUnit.ForeColor = System.Drawing.Color.MidnightBlue
        callUnit.Location = New System.Drawing.Point(15, 423)
        callUnit.Margin = New System.Windows.Forms.Padding(4)
        callUnit.Name = "callUnit"
        callUnit.Size = New System.Drawing.Size(183, 108)
        callUnit.TabIndex = 10
        callUnit.Text = "項目単位マスター登録"
        callUnit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        callUnit.TopColor = System.Drawing.Color.AliceBlue
        AddHandler callUnit.Click, AddressOf Me.callUnit_Click_1
        '
        'callItem
        '
        callItem.AlphaValue = CType(100, Short)
        callItem.BackColor = System.Drawing.Color.Transparent
        callItem.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        callItem.BottomColor = System.Drawing.Color.LightBlue
        callItem.ColorFillMode = Scheduler.GraphicalButtonCtrl.ButtonFillMode.Vertical
        callItem.DialogResult = System.Windows.Forms.DialogResult.None
        callItem.DrawBorder = True
        callItem.DrawLabel = True
        callItem.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        callItem.ForeColor = System.Drawing.Color.MidnightBlue
        callItem.Location = New System.Drawing.Point(240, 30)
        callItem.Margin = New System.Windows.Forms.Padding(4)
        callItem.Name = "callItem"
        callItem.Size = New System.Drawing.Size(183, 102)
        callItem.TabIndex = 11
        callItem.Text = "収入項目マスター登録"
        callItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        callItem.TopColor = System.Drawing.Color.AliceBlue
        AddHandler callItem.Click, AddressOf Me.callItem_Click_1
        '
        'GraphicalButtonCtrl5
        '
        GraphicalButtonCtrl5.AlphaValue = CType(100, Short)
        GraphicalButtonCtrl5.BackColor = System.Drawing.Color.Transparent
        GraphicalButtonCtrl5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        GraphicalButtonCtrl5.BottomColor = System.Drawing.Color.LightBlue
        GraphicalButtonCtrl5.ColorFillMode = Scheduler.GraphicalButtonCtrl.ButtonFillMode.Vertical
        GraphicalButtonCtrl5.DialogResult = System.Windows.Forms.DialogResult.None
        GraphicalButtonCtrl5.DrawBorder = True
        GraphicalButtonCtrl5.DrawLabel = True
        GraphicalButtonCtrl5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        GraphicalButtonCtrl5.ForeColor = System.Drawing.Color.MidnightBlue
        GraphicalButtonCtrl5.Location = New System.Drawing.Point(240, 423)
        GraphicalButtonCtrl5.Margin = New System.Windows.Forms.Padding(4)
        GraphicalButtonCtrl5.Name = "GraphicalButtonCtrl5"
        GraphicalButtonCtrl5.Size = New System.Drawing.Size(183, 108)
        GraphicalButtonCtrl5.TabIndex = 14
        GraphicalButtonCtrl5.Text = "給与（控除項目）マスター登録"
        GraphicalButtonCtrl5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        GraphicalButtonCtrl5.TopColor = System.Drawing.Color.AliceBlue
        AddHandler GraphicalButtonCtrl5.Click, AddressOf Me.GraphicalButtonCtrl5_Click
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Ivory
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(794, 599)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(GraphicalButtonCtrl5)
        Me.GroupBox2.Controls.Add(GraphicalButtonCtrl4)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(GraphicalButtonCtrl1)
        Me.GroupBox2.Controls.Add(callUnit)
        Me.GroupBox2.Controls.Add(callItem)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(35, 29)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(445, 538)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "基本マスター"
        '
        'Button1
        '
        Me.Button1.AlphaValue = CType(100, Short)
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button1.BottomColor = System.Drawing.Color.LightBlue
        Me.Button1.ColorFillMode = Scheduler.GraphicalButtonCtrl.ButtonFillMode.Vertical
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Button1.DrawBorder = True
        Me.Button1.DrawLabel = True
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Button1.Location = New System.Drawing.Point(15, 30)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(183, 102)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "家族マスター登録"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button1.TopColor = System.Drawing.Color.AliceBlue
        '
        'Button2
        '
        Me.Button2.AlphaValue = CType(100, Short)
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button2.BottomColor = System.Drawing.Color.LightBlue
        Me.Button2.ColorFillMode = Scheduler.GraphicalButtonCtrl.ButtonFillMode.Vertical
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Button2.DrawBorder = True
        Me.Button2.DrawLabel = True
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Button2.Location = New System.Drawing.Point(15, 304)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(183, 102)
        Me.Button2.TabIndex = 9
        Me.Button2.Text = "口座マスター登録"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button2.TopColor = System.Drawing.Color.AliceBlue
        '
        'Button3
        '
        Me.Button3.AlphaValue = CType(100, Short)
        Me.Button3.BackColor = System.Drawing.Color.Transparent
        Me.Button3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button3.BottomColor = System.Drawing.Color.LightBlue
        Me.Button3.ColorFillMode = Scheduler.GraphicalButtonCtrl.ButtonFillMode.Vertical
        Me.Button3.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Button3.DrawBorder = True
        Me.Button3.DrawLabel = True
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Button3.Location = New System.Drawing.Point(15, 166)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(183, 108)
        Me.Button3.TabIndex = 8
        Me.Button3.Text = "取引先マスター登録"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button3.TopColor = System.Drawing.Color.AliceBlue
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Ivory
        Me.GroupBox1.Controls.Add(Me.GraphicalButtonCtrl3)
        Me.GroupBox1.Controls.Add(Me.GraphicalButtonCtrl2)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(510, 29)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(229, 538)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "オンラインマスター"
        '
        'GraphicalButtonCtrl3
        '
        Me.GraphicalButtonCtrl3.AlphaValue = CType(100, Short)
        Me.GraphicalButtonCtrl3.BackColor = System.Drawing.Color.Transparent
        Me.GraphicalButtonCtrl3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GraphicalButtonCtrl3.BottomColor = System.Drawing.Color.MediumAquamarine
        Me.GraphicalButtonCtrl3.ColorFillMode = Scheduler.GraphicalButtonCtrl.ButtonFillMode.Vertical
        Me.GraphicalButtonCtrl3.DialogResult = System.Windows.Forms.DialogResult.None
        Me.GraphicalButtonCtrl3.DrawBorder = True
        Me.GraphicalButtonCtrl3.DrawLabel = True
        Me.GraphicalButtonCtrl3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GraphicalButtonCtrl3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.GraphicalButtonCtrl3.Location = New System.Drawing.Point(24, 30)
        Me.GraphicalButtonCtrl3.Margin = New System.Windows.Forms.Padding(4)
        Me.GraphicalButtonCtrl3.Name = "GraphicalButtonCtrl3"
        Me.GraphicalButtonCtrl3.Size = New System.Drawing.Size(183, 102)
        Me.GraphicalButtonCtrl3.TabIndex = 14
        Me.GraphicalButtonCtrl3.Text = "オンラインユーザー設定"
        Me.GraphicalButtonCtrl3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.GraphicalButtonCtrl3.TopColor = System.Drawing.Color.AliceBlue
        '
        'GraphicalButtonCtrl2
        '
        Me.GraphicalButtonCtrl2.AlphaValue = CType(100, Short)
        Me.GraphicalButtonCtrl2.BackColor = System.Drawing.Color.Transparent
        Me.GraphicalButtonCtrl2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GraphicalButtonCtrl2.BottomColor = System.Drawing.Color.MediumAquamarine
        Me.GraphicalButtonCtrl2.ColorFillMode = Scheduler.GraphicalButtonCtrl.ButtonFillMode.Vertical
        Me.GraphicalButtonCtrl2.DialogResult = System.Windows.Forms.DialogResult.None
        Me.GraphicalButtonCtrl2.DrawBorder = True
        Me.GraphicalButtonCtrl2.DrawLabel = True
        Me.GraphicalButtonCtrl2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GraphicalButtonCtrl2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.GraphicalButtonCtrl2.Location = New System.Drawing.Point(24, 166)
        Me.GraphicalButtonCtrl2.Margin = New System.Windows.Forms.Padding(4)
        Me.GraphicalButtonCtrl2.Name = "GraphicalButtonCtrl2"
        Me.GraphicalButtonCtrl2.Size = New System.Drawing.Size(183, 102)
        Me.GraphicalButtonCtrl2.TabIndex = 13
        Me.GraphicalButtonCtrl2.Text = "オンライン基本マスター設定"
        Me.GraphicalButtonCtrl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.GraphicalButtonCtrl2.TopColor = System.Drawing.Color.AliceBlue
        '
        'frmManage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 599)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmManage"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As Scheduler.GraphicalButtonCtrl
    Friend WithEvents Button3 As Scheduler.GraphicalButtonCtrl
    Friend WithEvents Button2 As Scheduler.GraphicalButtonCtrl
    Friend WithEvents GraphicalButtonCtrl2 As Scheduler.GraphicalButtonCtrl
    Friend WithEvents GraphicalButtonCtrl3 As Scheduler.GraphicalButtonCtrl
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox

End Class
