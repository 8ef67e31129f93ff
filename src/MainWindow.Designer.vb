Partial Public Class MainWindow
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナによって生成されたコード "

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbManage As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbIncome As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPayment As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbIncomePayment As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbMSDN As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbCharge As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents chkVoiceRec As System.Windows.Forms.CheckBox

#End Region

    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolStripAccount As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 家計簿SNSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbYearList As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPrecent As System.Windows.Forms.ToolStripButton
    Friend WithEvents 取り込むToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemMail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemScan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ネットスーパーイトーヨーカドー取り込みToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainWindow))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.File = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.PToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.終了xToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.バックアップBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SToolStripMenuItemCapture = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.家計簿SNSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.取り込むToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemMail = New System.Windows.Forms.ToolStripMenuItem
        Me.ネットスーパーイトーヨーカドー取り込みToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemScan = New System.Windows.Forms.ToolStripMenuItem
        Me.ライセンスToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Register = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemNewVer = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.目次ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.検索ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.tsbManage = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbIncome = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbPayment = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbYearList = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbIncomePayment = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripAccount = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbPrecent = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbCharge = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbMSDN = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.chkVoiceRec = New System.Windows.Forms.CheckBox
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.Panel1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Location = New System.Drawing.Point(95, 27)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(852, 641)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(89, 220)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "データ取得中"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(89, 239)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(648, 23)
        Me.ProgressBar1.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.File, Me.ToolStripMenuItem2, Me.取り込むToolStripMenuItem, Me.ToolStripMenuItem3, Me.ライセンスToolStripMenuItem, Me.ToolStripMenuItem4})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(959, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'File
        '
        Me.File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.PToolStripMenuItem, Me.ToolStripMenuItem, Me.ToolStripSeparator3, Me.終了xToolStripMenuItem})
        Me.File.Name = "File"
        Me.File.Size = New System.Drawing.Size(70, 20)
        Me.File.Text = "ファイル（&F）"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(158, 22)
        Me.ToolStripMenuItem1.Text = "CSV出力（&O）"
        Me.ToolStripMenuItem1.Visible = False
        '
        'PToolStripMenuItem
        '
        Me.PToolStripMenuItem.Name = "PToolStripMenuItem"
        Me.PToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.PToolStripMenuItem.Text = "印刷プレビュー（&V）"
        '
        'ToolStripMenuItem
        '
        Me.ToolStripMenuItem.Name = "ToolStripMenuItem"
        Me.ToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.ToolStripMenuItem.Text = "印刷（&P）"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(155, 6)
        '
        '終了xToolStripMenuItem
        '
        Me.終了xToolStripMenuItem.Name = "終了xToolStripMenuItem"
        Me.終了xToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.終了xToolStripMenuItem.Text = "終了（&X）"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.バックアップBToolStripMenuItem, Me.SToolStripMenuItemCapture})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(63, 20)
        Me.ToolStripMenuItem2.Text = "ツール（&T)"
        '
        'バックアップBToolStripMenuItem
        '
        Me.バックアップBToolStripMenuItem.Name = "バックアップBToolStripMenuItem"
        Me.バックアップBToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.バックアップBToolStripMenuItem.Text = "データバックアップ（&B）"
        '
        'SToolStripMenuItemCapture
        '
        Me.SToolStripMenuItemCapture.Name = "SToolStripMenuItemCapture"
        Me.SToolStripMenuItemCapture.Size = New System.Drawing.Size(169, 22)
        Me.SToolStripMenuItemCapture.Text = "画面ハードコピー（&S）"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.家計簿SNSToolStripMenuItem})
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(85, 20)
        Me.ToolStripMenuItem3.Text = "コミュニティ（&C）"
        Me.ToolStripMenuItem3.Visible = False
        '
        '家計簿SNSToolStripMenuItem
        '
        Me.家計簿SNSToolStripMenuItem.Name = "家計簿SNSToolStripMenuItem"
        Me.家計簿SNSToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.家計簿SNSToolStripMenuItem.Text = "家計簿SNS(&S)"
        '
        '取り込むToolStripMenuItem
        '
        Me.取り込むToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemMail, Me.ネットスーパーイトーヨーカドー取り込みToolStripMenuItem, Me.ToolStripMenuItemScan})
        Me.取り込むToolStripMenuItem.Name = "取り込むToolStripMenuItem"
        Me.取り込むToolStripMenuItem.Size = New System.Drawing.Size(70, 20)
        Me.取り込むToolStripMenuItem.Text = "取り込む(&I)"
        '
        'ToolStripMenuItemMail
        '
        Me.ToolStripMenuItemMail.Name = "ToolStripMenuItemMail"
        Me.ToolStripMenuItemMail.Size = New System.Drawing.Size(262, 22)
        Me.ToolStripMenuItemMail.Text = "オンライン取込み(&O)"
        '
        'ネットスーパーイトーヨーカドー取り込みToolStripMenuItem
        '
        Me.ネットスーパーイトーヨーカドー取り込みToolStripMenuItem.Name = "ネットスーパーイトーヨーカドー取り込みToolStripMenuItem"
        Me.ネットスーパーイトーヨーカドー取り込みToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.ネットスーパーイトーヨーカドー取り込みToolStripMenuItem.Text = "ネットスーパー（イトーヨーカドー）取り込み"
        '
        'ToolStripMenuItemScan
        '
        Me.ToolStripMenuItemScan.Name = "ToolStripMenuItemScan"
        Me.ToolStripMenuItemScan.Size = New System.Drawing.Size(262, 22)
        Me.ToolStripMenuItemScan.Text = "スキャンナーから取込み(&S)"
        '
        'ライセンスToolStripMenuItem
        '
        Me.ライセンスToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Register, Me.ToolStripMenuItemNewVer, Me.ToolStripMenuItem5})
        Me.ライセンスToolStripMenuItem.Name = "ライセンスToolStripMenuItem"
        Me.ライセンスToolStripMenuItem.Size = New System.Drawing.Size(78, 20)
        Me.ライセンスToolStripMenuItem.Text = "ライセンス(&R)"
        '
        'Register
        '
        Me.Register.Name = "Register"
        Me.Register.Size = New System.Drawing.Size(179, 22)
        Me.Register.Text = "製品ライセンス登録(&R)"
        '
        'ToolStripMenuItemNewVer
        '
        Me.ToolStripMenuItemNewVer.Name = "ToolStripMenuItemNewVer"
        Me.ToolStripMenuItemNewVer.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItemNewVer.Text = "最新版のチェック(&V)"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItem5.Text = "バージョン情報"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.目次ToolStripMenuItem, Me.検索ToolStripMenuItem})
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(62, 20)
        Me.ToolStripMenuItem4.Text = "ヘルプ(&H)"
        '
        '目次ToolStripMenuItem
        '
        Me.目次ToolStripMenuItem.Name = "目次ToolStripMenuItem"
        Me.目次ToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.目次ToolStripMenuItem.Text = "オンラインマニュアル"
        '
        '検索ToolStripMenuItem
        '
        Me.検索ToolStripMenuItem.Name = "検索ToolStripMenuItem"
        Me.検索ToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.検索ToolStripMenuItem.Text = "質問・サポート"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'ToolStrip2
        '
        Me.ToolStrip2.CanOverflow = False
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.tsbManage, Me.ToolStripSeparator9, Me.ToolStripLabel3, Me.ToolStripSeparator13, Me.tsbIncome, Me.ToolStripSeparator5, Me.tsbPayment, Me.ToolStripSeparator6, Me.tsbYearList, Me.ToolStripSeparator15, Me.tsbIncomePayment, Me.ToolStripSeparator7, Me.ToolStripAccount, Me.ToolStripSeparator12, Me.ToolStripLabel4, Me.ToolStripSeparator14, Me.tsbPrecent, Me.ToolStripSeparator2, Me.ToolStripButton1, Me.ToolStripSeparator8, Me.tsbCharge, Me.ToolStripSeparator4, Me.ToolStripLabel2, Me.ToolStripSeparator10, Me.tsbMSDN, Me.ToolStripButton2, Me.ToolStripButton4, Me.ToolStripSeparator1, Me.ToolStripButton5})
        Me.ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(90, 367)
        Me.ToolStrip2.TabIndex = 1
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(88, 0)
        '
        'tsbManage
        '
        Me.tsbManage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbManage.Name = "tsbManage"
        Me.tsbManage.Size = New System.Drawing.Size(88, 16)
        Me.tsbManage.Text = "ホーム"
        Me.tsbManage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(88, 6)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(88, 12)
        Me.ToolStripLabel3.Text = "・・・・・・・・・・・・・・・・・"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(88, 6)
        '
        'tsbIncome
        '
        Me.tsbIncome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbIncome.Name = "tsbIncome"
        Me.tsbIncome.Size = New System.Drawing.Size(88, 16)
        Me.tsbIncome.Text = "収入管理"
        Me.tsbIncome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(88, 6)
        '
        'tsbPayment
        '
        Me.tsbPayment.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPayment.Name = "tsbPayment"
        Me.tsbPayment.Size = New System.Drawing.Size(88, 16)
        Me.tsbPayment.Text = "支出管理"
        Me.tsbPayment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.BackColor = System.Drawing.Color.Yellow
        Me.ToolStripSeparator6.ForeColor = System.Drawing.Color.Red
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(88, 6)
        '
        'tsbYearList
        '
        Me.tsbYearList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbYearList.Name = "tsbYearList"
        Me.tsbYearList.Size = New System.Drawing.Size(88, 16)
        Me.tsbYearList.Text = "年間収支一覧"
        Me.tsbYearList.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(88, 6)
        '
        'tsbIncomePayment
        '
        Me.tsbIncomePayment.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbIncomePayment.Name = "tsbIncomePayment"
        Me.tsbIncomePayment.Size = New System.Drawing.Size(88, 16)
        Me.tsbIncomePayment.Text = "収支予算・実績"
        Me.tsbIncomePayment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsbIncomePayment.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(88, 6)
        '
        'ToolStripAccount
        '
        Me.ToolStripAccount.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripAccount.Name = "ToolStripAccount"
        Me.ToolStripAccount.Size = New System.Drawing.Size(88, 16)
        Me.ToolStripAccount.Text = "口座残高"
        Me.ToolStripAccount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(88, 6)
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(88, 12)
        Me.ToolStripLabel4.Text = "・・・・・・・・・・・・・・・・・"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(88, 6)
        '
        'tsbPrecent
        '
        Me.tsbPrecent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPrecent.Name = "tsbPrecent"
        Me.tsbPrecent.Size = New System.Drawing.Size(88, 16)
        Me.tsbPrecent.Text = "贈答一覧"
        Me.tsbPrecent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(88, 6)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(88, 16)
        Me.ToolStripButton1.Text = "チャージ管理"
        Me.ToolStripButton1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(88, 6)
        '
        'tsbCharge
        '
        Me.tsbCharge.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbCharge.Name = "tsbCharge"
        Me.tsbCharge.Size = New System.Drawing.Size(88, 16)
        Me.tsbCharge.Text = "マスター管理"
        Me.tsbCharge.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(88, 6)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(88, 12)
        Me.ToolStripLabel2.Text = "・・・・・・・・・・・・・・・・・"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(88, 6)
        '
        'tsbMSDN
        '
        Me.tsbMSDN.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbMSDN.Name = "tsbMSDN"
        Me.tsbMSDN.Size = New System.Drawing.Size(88, 16)
        Me.tsbMSDN.Text = "日記管理"
        Me.tsbMSDN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(88, 16)
        Me.ToolStripButton2.Text = "スケジュール管理"
        Me.ToolStripButton2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton2.ToolTipText = "スケジュール管理"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Checked = True
        Me.ToolStripButton4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButton4.Image = My.Resources.Resources.Water_lilies
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.ToolStripButton4.Size = New System.Drawing.Size(70, 20)
        Me.ToolStripButton4.Text = "ToolHide"
        Me.ToolStripButton4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(88, 6)
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(88, 4)
        Me.ToolStripButton5.Text = "------------"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.LightYellow
        Me.Button2.Location = New System.Drawing.Point(-2, 372)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(16, 142)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = ">"
        Me.Button2.UseVisualStyleBackColor = False
        Me.Button2.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.LightYellow
        Me.Button1.Location = New System.Drawing.Point(74, 375)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(16, 142)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "<"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.chkVoiceRec)
        Me.Panel3.Controls.Add(Me.Button1)
        Me.Panel3.Controls.Add(Me.Button2)
        Me.Panel3.Controls.Add(Me.ToolStrip2)
        Me.Panel3.Location = New System.Drawing.Point(2, 27)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(90, 673)
        Me.Panel3.TabIndex = 0
        '
        'chkVoiceRec
        '
        Me.chkVoiceRec.AutoSize = True
        Me.chkVoiceRec.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.chkVoiceRec.Location = New System.Drawing.Point(2, 346)
        Me.chkVoiceRec.Name = "chkVoiceRec"
        Me.chkVoiceRec.Size = New System.Drawing.Size(72, 16)
        Me.chkVoiceRec.TabIndex = 6
        Me.chkVoiceRec.Text = "音声認識"
        Me.chkVoiceRec.UseVisualStyleBackColor = False
        Me.chkVoiceRec.Visible = False
        '
        'MainWindow
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(959, 701)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainWindow"
        Me.Text = "MainWindow"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 終了xToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents バックアップBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SToolStripMenuItemCapture As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 目次ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 検索ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ライセンスToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Register As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemNewVer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
End Class
