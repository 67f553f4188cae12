Partial Public Class ReSubmitAuction
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

	'メモ : 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更することができます。  
	'コード エディタを使って変更しないでください。
	'この方法で変更すると、コード ジェネレータで問題が複雑化する可能性があります。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ReSubmitAuction))
        Me.ListView = New System.Windows.Forms.ListView
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader19 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader20 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.EditMenu = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.AxWebBrowser1 = New AxSHDocVw.AxWebBrowser
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.textboxQuantity = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.textboxStartPrice = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.textboxHopePrice = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.comboOffer = New System.Windows.Forms.ComboBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.goNextSubmit = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.EndDate = New System.Windows.Forms.Label
        Me.chkHacoboon = New System.Windows.Forms.CheckBox
        Me.Duration = New System.Windows.Forms.Label
        Me.chkminBidRating = New System.Windows.Forms.CheckBox
        Me.AucTerm = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.AucClosingTime = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.AucRepeat = New System.Windows.Forms.ComboBox
        Me.chkAutoExtension = New System.Windows.Forms.CheckBox
        Me.chkCloseEarly = New System.Windows.Forms.CheckBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.radioRetPolicy1 = New System.Windows.Forms.RadioButton
        Me.radioRetPolicy2 = New System.Windows.Forms.RadioButton
        Me.radioRetPolicy3 = New System.Windows.Forms.RadioButton
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.radioStatus1 = New System.Windows.Forms.RadioButton
        Me.radioStatus2 = New System.Windows.Forms.RadioButton
        Me.radioStatus3 = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Interval = New System.Windows.Forms.TextBox
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Start = New System.Windows.Forms.Button
        Me.Cancel = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Reserve = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.FinalCheck = New System.Windows.Forms.CheckBox
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkBadRatingRatio = New System.Windows.Forms.CheckBox
        Me.chkBidCreditLimit = New System.Windows.Forms.CheckBox
        CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView
        '
        Me.ListView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader20, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader7, Me.ColumnHeader4, Me.ColumnHeader1})
        Me.ListView.ContextMenu = Me.EditMenu
        Me.ListView.FullRowSelect = True
        Me.ListView.GridLines = True
        Me.ListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView.HideSelection = False
        Me.ListView.Location = New System.Drawing.Point(8, 8)
        Me.ListView.Name = "ListView"
        Me.ListView.Size = New System.Drawing.Size(776, 160)
        Me.ListView.TabIndex = 7
        Me.ListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "オークションID"
        Me.ColumnHeader15.Width = 80
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "商品名"
        Me.ColumnHeader16.Width = 264
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "最高入札額"
        Me.ColumnHeader17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader17.Width = 80
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "終了日時"
        Me.ColumnHeader18.Width = 130
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "最高入札者"
        Me.ColumnHeader19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader19.Width = 100
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "再出品URL"
        Me.ColumnHeader20.Width = 0
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "アクセス"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "ウォッチ"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "開始価格"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader2.Width = 80
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "即決価格"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 80
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "値下交渉"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "個数"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "ステータス"
        Me.ColumnHeader1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader1.Width = 100
        '
        'EditMenu
        '
        Me.EditMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem4, Me.MenuItem5})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Shortcut = System.Windows.Forms.Shortcut.ShiftDel
        Me.MenuItem1.Text = "選択したオークションをリストから削除する"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.MenuItem2.Text = "全てのオークションを選択する"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Shortcut = System.Windows.Forms.Shortcut.CtrlU
        Me.MenuItem4.Text = "出品順を↑へ移動"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Shortcut = System.Windows.Forms.Shortcut.CtrlD
        Me.MenuItem5.Text = "出品順を↓へ移動"
        '
        'AxWebBrowser1
        '
        Me.AxWebBrowser1.ContainingControl = Me
        Me.AxWebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxWebBrowser1.Enabled = True
        Me.AxWebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.AxWebBrowser1.OcxState = CType(resources.GetObject("AxWebBrowser1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWebBrowser1.Size = New System.Drawing.Size(792, 165)
        Me.AxWebBrowser1.TabIndex = 7
        Me.AxWebBrowser1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.goNextSubmit)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Controls.Add(Me.Start)
        Me.Panel1.Controls.Add(Me.ListView)
        Me.Panel1.Controls.Add(Me.Cancel)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.Button5)
        Me.Panel1.Controls.Add(Me.FinalCheck)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(792, 376)
        Me.Panel1.TabIndex = 8
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.textboxQuantity)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.textboxStartPrice)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.textboxHopePrice)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.TextBox1)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.comboOffer)
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Location = New System.Drawing.Point(450, 192)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(194, 144)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "個別設定"
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(147, 13)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(40, 22)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "変更"
        '
        'textboxQuantity
        '
        Me.textboxQuantity.Location = New System.Drawing.Point(68, 16)
        Me.textboxQuantity.MaxLength = 1
        Me.textboxQuantity.Name = "textboxQuantity"
        Me.textboxQuantity.Size = New System.Drawing.Size(24, 19)
        Me.textboxQuantity.TabIndex = 0
        Me.textboxQuantity.Text = ""
        Me.textboxQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "個数"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(95, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 16)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "個"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(147, 39)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(40, 22)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "変更"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(128, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "円"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'textboxStartPrice
        '
        Me.textboxStartPrice.Location = New System.Drawing.Point(68, 40)
        Me.textboxStartPrice.Name = "textboxStartPrice"
        Me.textboxStartPrice.Size = New System.Drawing.Size(56, 19)
        Me.textboxStartPrice.TabIndex = 2
        Me.textboxStartPrice.Text = ""
        Me.textboxStartPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "即決価格"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "開始価格"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'textboxHopePrice
        '
        Me.textboxHopePrice.Location = New System.Drawing.Point(68, 88)
        Me.textboxHopePrice.Name = "textboxHopePrice"
        Me.textboxHopePrice.Size = New System.Drawing.Size(58, 19)
        Me.textboxHopePrice.TabIndex = 6
        Me.textboxHopePrice.Text = ""
        Me.textboxHopePrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(127, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "円"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(147, 89)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(40, 22)
        Me.Button3.TabIndex = 7
        Me.Button3.Text = "変更"
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(147, 64)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(40, 22)
        Me.Button4.TabIndex = 5
        Me.Button4.Text = "変更"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 64)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "開始価格（割合）"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(128, 64)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "％"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(102, 64)
        Me.TextBox1.MaxLength = 3
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(26, 19)
        Me.TextBox1.TabIndex = 4
        Me.TextBox1.Text = ""
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(6, 114)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 18)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "値下交渉"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'comboOffer
        '
        Me.comboOffer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboOffer.Items.AddRange(New Object() {"変更なし", "有効", "無効"})
        Me.comboOffer.Location = New System.Drawing.Point(68, 114)
        Me.comboOffer.Name = "comboOffer"
        Me.comboOffer.Size = New System.Drawing.Size(76, 20)
        Me.comboOffer.TabIndex = 8
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button6.Location = New System.Drawing.Point(147, 114)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(40, 22)
        Me.Button6.TabIndex = 9
        Me.Button6.Text = "変更"
        '
        'goNextSubmit
        '
        Me.goNextSubmit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.goNextSubmit.Enabled = False
        Me.goNextSubmit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.goNextSubmit.Location = New System.Drawing.Point(656, 288)
        Me.goNextSubmit.Name = "goNextSubmit"
        Me.goNextSubmit.Size = New System.Drawing.Size(128, 23)
        Me.goNextSubmit.TabIndex = 8
        Me.goNextSubmit.Text = "次のオークションへ進める"
        Me.goNextSubmit.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.GroupBox7)
        Me.GroupBox1.Controls.Add(Me.GroupBox8)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 192)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(436, 144)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "一括設定"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkBidCreditLimit)
        Me.GroupBox6.Controls.Add(Me.EndDate)
        Me.GroupBox6.Controls.Add(Me.chkHacoboon)
        Me.GroupBox6.Controls.Add(Me.Duration)
        Me.GroupBox6.Controls.Add(Me.chkminBidRating)
        Me.GroupBox6.Controls.Add(Me.AucTerm)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.AucClosingTime)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.AucRepeat)
        Me.GroupBox6.Controls.Add(Me.chkAutoExtension)
        Me.GroupBox6.Controls.Add(Me.chkCloseEarly)
        Me.GroupBox6.Controls.Add(Me.chkBadRatingRatio)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(240, 120)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "オークション設定"
        '
        'EndDate
        '
        Me.EndDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.EndDate.Location = New System.Drawing.Point(144, 17)
        Me.EndDate.Name = "EndDate"
        Me.EndDate.Size = New System.Drawing.Size(88, 20)
        Me.EndDate.TabIndex = 11
        Me.EndDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.EndDate, "実際に出品が完了する時間などによりずれが生じることがありますので目安としてご利用ください。")
        '
        'chkHacoboon
        '
        Me.chkHacoboon.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkHacoboon.Location = New System.Drawing.Point(152, 69)
        Me.chkHacoboon.Name = "chkHacoboon"
        Me.chkHacoboon.Size = New System.Drawing.Size(72, 16)
        Me.chkHacoboon.TabIndex = 10
        Me.chkHacoboon.Text = "はこBOON"
        '
        'Duration
        '
        Me.Duration.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Duration.Location = New System.Drawing.Point(144, 41)
        Me.Duration.Name = "Duration"
        Me.Duration.Size = New System.Drawing.Size(88, 20)
        Me.Duration.TabIndex = 9
        Me.Duration.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Duration, "実際に出品が完了する時間などによりずれが生じることがありますので目安としてご利用ください。")
        '
        'chkminBidRating
        '
        Me.chkminBidRating.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkminBidRating.Location = New System.Drawing.Point(96, 88)
        Me.chkminBidRating.Name = "chkminBidRating"
        Me.chkminBidRating.Size = New System.Drawing.Size(48, 24)
        Me.chkminBidRating.TabIndex = 8
        Me.chkminBidRating.Text = "総合評価"
        '
        'AucTerm
        '
        Me.AucTerm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AucTerm.Items.AddRange(New Object() {"最短", "1日間", "2日間", "3日間", "4日間", "5日間", "6日間"})
        Me.AucTerm.Location = New System.Drawing.Point(69, 16)
        Me.AucTerm.Name = "AucTerm"
        Me.AucTerm.Size = New System.Drawing.Size(72, 20)
        Me.AucTerm.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "開催期間"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 42)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 18)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "終了時刻"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AucClosingTime
        '
        Me.AucClosingTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AucClosingTime.Items.AddRange(New Object() {"0～1時", "1～2時", "2～3時", "3～4時", "4～5時", "5～6時", "6～7時", "7～8時", "8～9時", "9～10時", "10～11時", "11～12時", "12～13時", "13～14時", "14～15時", "15～16時", "16～17時", "17～18時", "18～19時", "19～20時", "20～21時", "21～22時", "22～23時", "23～0時"})
        Me.AucClosingTime.Location = New System.Drawing.Point(69, 40)
        Me.AucClosingTime.Name = "AucClosingTime"
        Me.AucClosingTime.Size = New System.Drawing.Size(72, 20)
        Me.AucClosingTime.TabIndex = 4
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 64)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 18)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "再出品"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AucRepeat
        '
        Me.AucRepeat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AucRepeat.Items.AddRange(New Object() {"0回", "1回", "2回", "3回"})
        Me.AucRepeat.Location = New System.Drawing.Point(69, 64)
        Me.AucRepeat.Name = "AucRepeat"
        Me.AucRepeat.Size = New System.Drawing.Size(72, 20)
        Me.AucRepeat.TabIndex = 5
        '
        'chkAutoExtension
        '
        Me.chkAutoExtension.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAutoExtension.Location = New System.Drawing.Point(50, 88)
        Me.chkAutoExtension.Name = "chkAutoExtension"
        Me.chkAutoExtension.Size = New System.Drawing.Size(45, 24)
        Me.chkAutoExtension.TabIndex = 7
        Me.chkAutoExtension.Text = "自動延長"
        '
        'chkCloseEarly
        '
        Me.chkCloseEarly.Checked = True
        Me.chkCloseEarly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCloseEarly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCloseEarly.Location = New System.Drawing.Point(5, 88)
        Me.chkCloseEarly.Name = "chkCloseEarly"
        Me.chkCloseEarly.Size = New System.Drawing.Size(48, 24)
        Me.chkCloseEarly.TabIndex = 6
        Me.chkCloseEarly.Text = "早期終了"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.radioRetPolicy1)
        Me.GroupBox7.Controls.Add(Me.radioRetPolicy2)
        Me.GroupBox7.Controls.Add(Me.radioRetPolicy3)
        Me.GroupBox7.Location = New System.Drawing.Point(254, 56)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(174, 40)
        Me.GroupBox7.TabIndex = 2
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "返品の可否"
        '
        'radioRetPolicy1
        '
        Me.radioRetPolicy1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioRetPolicy1.Location = New System.Drawing.Point(8, 16)
        Me.radioRetPolicy1.Name = "radioRetPolicy1"
        Me.radioRetPolicy1.Size = New System.Drawing.Size(48, 16)
        Me.radioRetPolicy1.TabIndex = 0
        Me.radioRetPolicy1.TabStop = True
        Me.radioRetPolicy1.Tag = ""
        Me.radioRetPolicy1.Text = "不可"
        '
        'radioRetPolicy2
        '
        Me.radioRetPolicy2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioRetPolicy2.Location = New System.Drawing.Point(56, 16)
        Me.radioRetPolicy2.Name = "radioRetPolicy2"
        Me.radioRetPolicy2.Size = New System.Drawing.Size(32, 16)
        Me.radioRetPolicy2.TabIndex = 1
        Me.radioRetPolicy2.TabStop = True
        Me.radioRetPolicy2.Tag = ""
        Me.radioRetPolicy2.Text = "可"
        '
        'radioRetPolicy3
        '
        Me.radioRetPolicy3.Checked = True
        Me.radioRetPolicy3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioRetPolicy3.Location = New System.Drawing.Point(104, 16)
        Me.radioRetPolicy3.Name = "radioRetPolicy3"
        Me.radioRetPolicy3.Size = New System.Drawing.Size(64, 16)
        Me.radioRetPolicy3.TabIndex = 2
        Me.radioRetPolicy3.TabStop = True
        Me.radioRetPolicy3.Tag = ""
        Me.radioRetPolicy3.Text = "変更なし"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.radioStatus1)
        Me.GroupBox8.Controls.Add(Me.radioStatus2)
        Me.GroupBox8.Controls.Add(Me.radioStatus3)
        Me.GroupBox8.Location = New System.Drawing.Point(254, 11)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(174, 40)
        Me.GroupBox8.TabIndex = 1
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "商品の状態"
        '
        'radioStatus1
        '
        Me.radioStatus1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioStatus1.Location = New System.Drawing.Point(8, 16)
        Me.radioStatus1.Name = "radioStatus1"
        Me.radioStatus1.Size = New System.Drawing.Size(48, 13)
        Me.radioStatus1.TabIndex = 0
        Me.radioStatus1.TabStop = True
        Me.radioStatus1.Tag = ""
        Me.radioStatus1.Text = "中古"
        '
        'radioStatus2
        '
        Me.radioStatus2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioStatus2.Location = New System.Drawing.Point(56, 16)
        Me.radioStatus2.Name = "radioStatus2"
        Me.radioStatus2.Size = New System.Drawing.Size(48, 16)
        Me.radioStatus2.TabIndex = 1
        Me.radioStatus2.TabStop = True
        Me.radioStatus2.Tag = ""
        Me.radioStatus2.Text = "新品"
        '
        'radioStatus3
        '
        Me.radioStatus3.Checked = True
        Me.radioStatus3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioStatus3.Location = New System.Drawing.Point(104, 16)
        Me.radioStatus3.Name = "radioStatus3"
        Me.radioStatus3.Size = New System.Drawing.Size(64, 16)
        Me.radioStatus3.TabIndex = 2
        Me.radioStatus3.TabStop = True
        Me.radioStatus3.Tag = ""
        Me.radioStatus3.Text = "変更なし"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Interval)
        Me.GroupBox3.Location = New System.Drawing.Point(254, 96)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(174, 40)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 14)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 16)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "出品間隔"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(136, 15)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 16)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "秒"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Interval
        '
        Me.Interval.Location = New System.Drawing.Point(72, 13)
        Me.Interval.Name = "Interval"
        Me.Interval.Size = New System.Drawing.Size(58, 19)
        Me.Interval.TabIndex = 3
        Me.Interval.Text = "0"
        Me.Interval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 344)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(592, 23)
        Me.ProgressBar1.TabIndex = 8
        '
        'Start
        '
        Me.Start.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Start.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Start.Location = New System.Drawing.Point(608, 344)
        Me.Start.Name = "Start"
        Me.Start.Size = New System.Drawing.Size(88, 24)
        Me.Start.TabIndex = 0
        Me.Start.Text = "処理を開始する"
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.Enabled = False
        Me.Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel.Location = New System.Drawing.Point(704, 344)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(80, 24)
        Me.Cancel.TabIndex = 1
        Me.Cancel.Text = "強制ストップ"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox4.Controls.Add(Me.Reserve)
        Me.GroupBox4.Location = New System.Drawing.Point(656, 192)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(128, 68)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "予約設定"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(5, 17)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 16)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "処理開始日時"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(14, 40)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(104, 19)
        Me.DateTimePicker1.TabIndex = 0
        '
        'Reserve
        '
        Me.Reserve.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Reserve.Location = New System.Drawing.Point(88, 15)
        Me.Reserve.Name = "Reserve"
        Me.Reserve.Size = New System.Drawing.Size(32, 20)
        Me.Reserve.TabIndex = 1
        Me.Reserve.Text = "予約"
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button5.Location = New System.Drawing.Point(656, 315)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(128, 24)
        Me.Button5.TabIndex = 6
        Me.Button5.Text = "設定を初期値に保存"
        '
        'FinalCheck
        '
        Me.FinalCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FinalCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FinalCheck.Location = New System.Drawing.Point(656, 267)
        Me.FinalCheck.Name = "FinalCheck"
        Me.FinalCheck.Size = New System.Drawing.Size(139, 16)
        Me.FinalCheck.TabIndex = 4
        Me.FinalCheck.Text = "最終確認を手動で行う。"
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 376)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(792, 3)
        Me.Splitter1.TabIndex = 9
        Me.Splitter1.TabStop = False
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 544)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(792, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 10
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 792
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.AxWebBrowser1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 379)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(792, 165)
        Me.Panel2.TabIndex = 11
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 100
        '
        'chkBadRatingRatio
        '
        Me.chkBadRatingRatio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBadRatingRatio.Location = New System.Drawing.Point(144, 88)
        Me.chkBadRatingRatio.Name = "chkBadRatingRatio"
        Me.chkBadRatingRatio.Size = New System.Drawing.Size(48, 24)
        Me.chkBadRatingRatio.TabIndex = 8
        Me.chkBadRatingRatio.Text = "悪い評価"
        '
        'chkBidCreditLimit
        '
        Me.chkBidCreditLimit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBidCreditLimit.Location = New System.Drawing.Point(191, 88)
        Me.chkBidCreditLimit.Name = "chkBidCreditLimit"
        Me.chkBidCreditLimit.Size = New System.Drawing.Size(46, 24)
        Me.chkBidCreditLimit.TabIndex = 8
        Me.chkBidCreditLimit.Text = "本人認証"
        '
        'ReSubmitAuction
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ReSubmitAuction"
        Me.Text = "一括再出品"
        CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
