Partial Public Class MainForm
	Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナーで生成されたコード "

	'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
	'Windows フォーム デザイナーを使用して変更できます。  
	'コード エディターを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MainForm))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MenuItem25 = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.MenuItem26 = New System.Windows.Forms.MenuItem()
        Me.MenuItem37 = New System.Windows.Forms.MenuItem()
        Me.MenuItem38 = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.MenuItem40 = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.MenuItem22 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem39 = New System.Windows.Forms.MenuItem()
        Me.MenuItem29 = New System.Windows.Forms.MenuItem()
        Me.MenuItem14 = New System.Windows.Forms.MenuItem()
        Me.MenuItem15 = New System.Windows.Forms.MenuItem()
        Me.MenuItem16 = New System.Windows.Forms.MenuItem()
        Me.MenuItem18 = New System.Windows.Forms.MenuItem()
        Me.MenuItem19 = New System.Windows.Forms.MenuItem()
        Me.MenuItem27 = New System.Windows.Forms.MenuItem()
        Me.MenuItem17 = New System.Windows.Forms.MenuItem()
        Me.MenuItem31 = New System.Windows.Forms.MenuItem()
        Me.MenuItem33 = New System.Windows.Forms.MenuItem()
        Me.MenuItem34 = New System.Windows.Forms.MenuItem()
        Me.MenuItem20 = New System.Windows.Forms.MenuItem()
        Me.MenuItem32 = New System.Windows.Forms.MenuItem()
        Me.MenuItem35 = New System.Windows.Forms.MenuItem()
        Me.MenuItem36 = New System.Windows.Forms.MenuItem()
        Me.MenuItem21 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuItem10 = New System.Windows.Forms.MenuItem()
        Me.MenuItem24 = New System.Windows.Forms.MenuItem()
        Me.MenuItem11 = New System.Windows.Forms.MenuItem()
        Me.MenuItem12 = New System.Windows.Forms.MenuItem()
        Me.MenuItem30 = New System.Windows.Forms.MenuItem()
        Me.MenuItem13 = New System.Windows.Forms.MenuItem()
        Me.MenuItem23 = New System.Windows.Forms.MenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.AucTitleLen = New System.Windows.Forms.TextBox()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.AutoBr = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureList = New System.Windows.Forms.ListView()
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PictureBox = New System.Windows.Forms.PictureBox()
        Me.PictureAdd = New System.Windows.Forms.Button()
        Me.PictureDel = New System.Windows.Forms.Button()
        Me.PictureUp = New System.Windows.Forms.Button()
        Me.PictureDown = New System.Windows.Forms.Button()
        Me.PictureComment1 = New System.Windows.Forms.TextBox()
        Me.PictureComment2 = New System.Windows.Forms.TextBox()
        Me.PictureComment3 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.PictureAllDel = New System.Windows.Forms.Button()
        Me.AucCom = New System.Windows.Forms.TextBox()
        Me.AucTitle = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.HtmlPreview = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.CatePage = New System.Windows.Forms.Button()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.CateKeyword = New System.Windows.Forms.TextBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.CategoryItemDown = New System.Windows.Forms.Button()
        Me.CategoryItemUp = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.AucCategory = New System.Windows.Forms.TextBox()
        Me.CateDel = New System.Windows.Forms.Button()
        Me.CateAllDel = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CategoryList = New System.Windows.Forms.ListView()
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CategoryMenu = New System.Windows.Forms.ContextMenu()
        Me.MenuItem28 = New System.Windows.Forms.MenuItem()
        Me.MenuItem41 = New System.Windows.Forms.MenuItem()
        Me.MenuItem42 = New System.Windows.Forms.MenuItem()
        Me.MenuItem43 = New System.Windows.Forms.MenuItem()
        Me.AxWebBrowser2 = New AxSHDocVw.AxWebBrowser()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.RetPolicyComment = New System.Windows.Forms.TextBox()
        Me.radioRetPolicy1 = New System.Windows.Forms.RadioButton()
        Me.radioRetPolicy2 = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chkbadRatingRatio = New System.Windows.Forms.CheckBox()
        Me.chkbidCreditLimit = New System.Windows.Forms.CheckBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.chkminBidRating = New System.Windows.Forms.CheckBox()
        Me.AucQuan = New System.Windows.Forms.TextBox()
        Me.AucTerm = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.StartPrice = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.HopePrice = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.AucClosingTime = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.AucRepeat = New System.Windows.Forms.ComboBox()
        Me.chkAutoExtension = New System.Windows.Forms.CheckBox()
        Me.chkCloseEarly = New System.Windows.Forms.CheckBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.chkOffer = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.radioShiptime2 = New System.Windows.Forms.RadioButton()
        Me.radioShiptime1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.radioShipping2 = New System.Windows.Forms.RadioButton()
        Me.radioShipping1 = New System.Windows.Forms.RadioButton()
        Me.bkname7 = New System.Windows.Forms.CheckBox()
        Me.bkname6 = New System.Windows.Forms.CheckBox()
        Me.chkaspj4 = New System.Windows.Forms.CheckBox()
        Me.chkaspj3 = New System.Windows.Forms.CheckBox()
        Me.chkaspj11 = New System.Windows.Forms.CheckBox()
        Me.chkaspj10 = New System.Windows.Forms.CheckBox()
        Me.chkaspj9 = New System.Windows.Forms.CheckBox()
        Me.chkaspj8 = New System.Windows.Forms.CheckBox()
        Me.chkaspj2 = New System.Windows.Forms.CheckBox()
        Me.chkaspj1 = New System.Windows.Forms.CheckBox()
        Me.chkypmOK = New System.Windows.Forms.CheckBox()
        Me.paymethod2 = New System.Windows.Forms.CheckBox()
        Me.paymethod1 = New System.Windows.Forms.CheckBox()
        Me.bkname8 = New System.Windows.Forms.CheckBox()
        Me.bkname9 = New System.Windows.Forms.CheckBox()
        Me.bkname10 = New System.Windows.Forms.CheckBox()
        Me.paymethod3 = New System.Windows.Forms.CheckBox()
        Me.paymethod4 = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.StatusComment = New System.Windows.Forms.TextBox()
        Me.radioStatus1 = New System.Windows.Forms.RadioButton()
        Me.radioStatus2 = New System.Windows.Forms.RadioButton()
        Me.radioStatus3 = New System.Windows.Forms.RadioButton()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.shiplist9 = New System.Windows.Forms.ComboBox()
        Me.ItemSize = New System.Windows.Forms.ComboBox()
        Me.ItemWeight = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.shipname1 = New System.Windows.Forms.CheckBox()
        Me.shipname3 = New System.Windows.Forms.CheckBox()
        Me.shipname5 = New System.Windows.Forms.CheckBox()
        Me.shipname2 = New System.Windows.Forms.CheckBox()
        Me.shipname4 = New System.Windows.Forms.CheckBox()
        Me.shipname6 = New System.Windows.Forms.CheckBox()
        Me.shipname7 = New System.Windows.Forms.CheckBox()
        Me.shipname8 = New System.Windows.Forms.CheckBox()
        Me.shipname9 = New System.Windows.Forms.CheckBox()
        Me.shipname10 = New System.Windows.Forms.CheckBox()
        Me.shiplist10 = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.shiplist8 = New System.Windows.Forms.ComboBox()
        Me.shiplist7 = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.ship_hakoboon = New System.Windows.Forms.CheckBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.button_shipreset = New System.Windows.Forms.Button()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.shiplabel1 = New System.Windows.Forms.Label()
        Me.shipvalue1 = New System.Windows.Forms.TextBox()
        Me.shiplabel2 = New System.Windows.Forms.Label()
        Me.shiplabel3 = New System.Windows.Forms.Label()
        Me.shiplabel4 = New System.Windows.Forms.Label()
        Me.shiplabel5 = New System.Windows.Forms.Label()
        Me.shiplabel6 = New System.Windows.Forms.Label()
        Me.shiplabel7 = New System.Windows.Forms.Label()
        Me.shiplabel8 = New System.Windows.Forms.Label()
        Me.shiplabel9 = New System.Windows.Forms.Label()
        Me.shiplabel10 = New System.Windows.Forms.Label()
        Me.shipvalue2 = New System.Windows.Forms.TextBox()
        Me.shipvalue3 = New System.Windows.Forms.TextBox()
        Me.shipvalue4 = New System.Windows.Forms.TextBox()
        Me.shipvalue5 = New System.Windows.Forms.TextBox()
        Me.shipvalue6 = New System.Windows.Forms.TextBox()
        Me.shipvalue7 = New System.Windows.Forms.TextBox()
        Me.shipvalue8 = New System.Windows.Forms.TextBox()
        Me.shipvalue9 = New System.Windows.Forms.TextBox()
        Me.shipvalue10 = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.OptionBig = New System.Windows.Forms.CheckBox()
        Me.OptionPower = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.OptionColor = New System.Windows.Forms.CheckBox()
        Me.OptionGift = New System.Windows.Forms.CheckBox()
        Me.OptionAffiliate = New System.Windows.Forms.CheckBox()
        Me.OptionMinimum = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.chkintlOK = New System.Windows.Forms.CheckBox()
        Me.AucCity = New System.Windows.Forms.TextBox()
        Me.AucPref = New System.Windows.Forms.ComboBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.SaveCategory = New System.Windows.Forms.ComboBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.SubmitButton = New System.Windows.Forms.Button()
        Me.FinalCheck = New System.Windows.Forms.CheckBox()
        Me.DummyChk = New System.Windows.Forms.CheckBox()
        Me.WarningMessage = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.PicOpenDialog = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.AxWebBrowser1 = New AxSHDocVw.AxWebBrowser()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.AxWebBrowser2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem40, Me.MenuItem2, Me.MenuItem14, Me.MenuItem3, Me.MenuItem23})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem4, Me.MenuItem25, Me.MenuItem5, Me.MenuItem7, Me.MenuItem6, Me.MenuItem26, Me.MenuItem37, Me.MenuItem38, Me.MenuItem8})
        Me.MenuItem1.Text = "ファイル(&F)"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 0
        Me.MenuItem4.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.MenuItem4.Text = "新規作成(&N)"
        '
        'MenuItem25
        '
        Me.MenuItem25.Index = 1
        Me.MenuItem25.Text = "-"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 2
        Me.MenuItem5.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.MenuItem5.Text = "ファイルを開く(&O)"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 3
        Me.MenuItem7.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.MenuItem7.Text = "上書き保存(&S)"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 4
        Me.MenuItem6.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftS
        Me.MenuItem6.Text = "名前をつけて保存(&A)"
        '
        'MenuItem26
        '
        Me.MenuItem26.Index = 5
        Me.MenuItem26.Text = "-"
        '
        'MenuItem37
        '
        Me.MenuItem37.Index = 6
        Me.MenuItem37.Text = "一括出品フォルダを開く"
        '
        'MenuItem38
        '
        Me.MenuItem38.Index = 7
        Me.MenuItem38.Text = "-"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 8
        Me.MenuItem8.Text = "閉じる(&Q)"
        '
        'MenuItem40
        '
        Me.MenuItem40.Index = 1
        Me.MenuItem40.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem9, Me.MenuItem22})
        Me.MenuItem40.Text = "オプション(&O)"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 0
        Me.MenuItem9.Text = "現在の設定を初期値にする"
        '
        'MenuItem22
        '
        Me.MenuItem22.Index = 1
        Me.MenuItem22.Text = "設定画面を開く"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem39, Me.MenuItem29})
        Me.MenuItem2.Text = "ツール(&T)"
        '
        'MenuItem39
        '
        Me.MenuItem39.Index = 0
        Me.MenuItem39.Text = "レジストツールを起動する"
        '
        'MenuItem29
        '
        Me.MenuItem29.Index = 1
        Me.MenuItem29.Text = "おまかせ君を起動する"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 3
        Me.MenuItem14.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem15, Me.MenuItem16, Me.MenuItem18, Me.MenuItem19, Me.MenuItem27, Me.MenuItem17, Me.MenuItem21})
        Me.MenuItem14.Text = "リンク(&L)"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 0
        Me.MenuItem15.Text = "オークショントップ"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 1
        Me.MenuItem16.Text = "-"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 2
        Me.MenuItem18.Text = "ログイン"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 3
        Me.MenuItem19.Text = "ログアウト"
        '
        'MenuItem27
        '
        Me.MenuItem27.Index = 4
        Me.MenuItem27.Text = "-"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 5
        Me.MenuItem17.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem31, Me.MenuItem33, Me.MenuItem34, Me.MenuItem20, Me.MenuItem32, Me.MenuItem35, Me.MenuItem36})
        Me.MenuItem17.Text = "マイオークション"
        '
        'MenuItem31
        '
        Me.MenuItem31.Index = 0
        Me.MenuItem31.Text = "メインページ"
        '
        'MenuItem33
        '
        Me.MenuItem33.Index = 1
        Me.MenuItem33.Text = "出品中リスト"
        '
        'MenuItem34
        '
        Me.MenuItem34.Index = 2
        Me.MenuItem34.Text = "終了分リスト"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 3
        Me.MenuItem20.Text = "終了分リスト（落札者なし）"
        '
        'MenuItem32
        '
        Me.MenuItem32.Index = 4
        Me.MenuItem32.Text = "ウォッチリスト"
        '
        'MenuItem35
        '
        Me.MenuItem35.Index = 5
        Me.MenuItem35.Text = "入札中リスト"
        '
        'MenuItem36
        '
        Me.MenuItem36.Index = 6
        Me.MenuItem36.Text = "落札分リスト"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 6
        Me.MenuItem21.Text = "ご利用明細"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 4
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem10, Me.MenuItem24, Me.MenuItem11, Me.MenuItem12, Me.MenuItem30, Me.MenuItem13})
        Me.MenuItem3.Text = "ヘルプ(&H)"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 0
        Me.MenuItem10.Text = "マニュアルを開く"
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 1
        Me.MenuItem24.Text = "-"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 2
        Me.MenuItem11.Text = "ホームページ"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 3
        Me.MenuItem12.Text = "メールを送る"
        '
        'MenuItem30
        '
        Me.MenuItem30.Index = 4
        Me.MenuItem30.Text = "-"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 5
        Me.MenuItem13.Text = "バージョン情報(&V)"
        '
        'MenuItem23
        '
        Me.MenuItem23.Index = 5
        Me.MenuItem23.Shortcut = System.Windows.Forms.Shortcut.F4
        Me.MenuItem23.Text = "ショートカット"
        Me.MenuItem23.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(720, 384)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.AucTitleLen)
        Me.TabPage1.Controls.Add(Me.Splitter1)
        Me.TabPage1.Controls.Add(Me.AutoBr)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.AucCom)
        Me.TabPage1.Controls.Add(Me.AucTitle)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.HtmlPreview)
        Me.TabPage1.Controls.Add(Me.Button4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(712, 359)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ステップ1 [商品説明]"
        '
        'AucTitleLen
        '
        Me.AucTitleLen.Location = New System.Drawing.Point(432, 16)
        Me.AucTitleLen.Name = "AucTitleLen"
        Me.AucTitleLen.Size = New System.Drawing.Size(32, 19)
        Me.AucTitleLen.TabIndex = 7
        Me.AucTitleLen.TabStop = False
        Me.AucTitleLen.Text = "0"
        Me.AucTitleLen.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(0, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 359)
        Me.Splitter1.TabIndex = 6
        Me.Splitter1.TabStop = False
        '
        'AutoBr
        '
        Me.AutoBr.Location = New System.Drawing.Point(360, 48)
        Me.AutoBr.Name = "AutoBr"
        Me.AutoBr.Size = New System.Drawing.Size(104, 16)
        Me.AutoBr.TabIndex = 5
        Me.AutoBr.TabStop = False
        Me.AutoBr.Text = "自動改行させる"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.PictureList)
        Me.GroupBox1.Controls.Add(Me.PictureBox)
        Me.GroupBox1.Controls.Add(Me.PictureAdd)
        Me.GroupBox1.Controls.Add(Me.PictureDel)
        Me.GroupBox1.Controls.Add(Me.PictureUp)
        Me.GroupBox1.Controls.Add(Me.PictureDown)
        Me.GroupBox1.Controls.Add(Me.PictureComment1)
        Me.GroupBox1.Controls.Add(Me.PictureComment2)
        Me.GroupBox1.Controls.Add(Me.PictureComment3)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.PictureAllDel)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(472, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(232, 344)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "商品画像"
        '
        'PictureList
        '
        Me.PictureList.Alignment = System.Windows.Forms.ListViewAlignment.Default
        Me.PictureList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureList.AutoArrange = False
        Me.PictureList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8})
        Me.PictureList.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PictureList.FullRowSelect = True
        Me.PictureList.GridLines = True
        Me.PictureList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.PictureList.HideSelection = False
        Me.PictureList.Location = New System.Drawing.Point(8, 16)
        Me.PictureList.MultiSelect = False
        Me.PictureList.Name = "PictureList"
        Me.PictureList.Size = New System.Drawing.Size(216, 64)
        Me.PictureList.TabIndex = 0
        Me.PictureList.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Width = 0
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "番号"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader7.Width = 40
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "　　　　ファイル名"
        Me.ColumnHeader8.Width = 170
        '
        'PictureBox
        '
        Me.PictureBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox.Location = New System.Drawing.Point(8, 112)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(216, 142)
        Me.PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox.TabIndex = 2
        Me.PictureBox.TabStop = False
        '
        'PictureAdd
        '
        Me.PictureAdd.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PictureAdd.Location = New System.Drawing.Point(8, 84)
        Me.PictureAdd.Name = "PictureAdd"
        Me.PictureAdd.Size = New System.Drawing.Size(40, 24)
        Me.PictureAdd.TabIndex = 0
        Me.PictureAdd.Text = "追加"
        '
        'PictureDel
        '
        Me.PictureDel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PictureDel.Location = New System.Drawing.Point(54, 84)
        Me.PictureDel.Name = "PictureDel"
        Me.PictureDel.Size = New System.Drawing.Size(40, 24)
        Me.PictureDel.TabIndex = 1
        Me.PictureDel.Text = "削除"
        '
        'PictureUp
        '
        Me.PictureUp.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PictureUp.Location = New System.Drawing.Point(170, 84)
        Me.PictureUp.Name = "PictureUp"
        Me.PictureUp.Size = New System.Drawing.Size(24, 24)
        Me.PictureUp.TabIndex = 2
        Me.PictureUp.Text = "▲"
        '
        'PictureDown
        '
        Me.PictureDown.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PictureDown.Location = New System.Drawing.Point(200, 84)
        Me.PictureDown.Name = "PictureDown"
        Me.PictureDown.Size = New System.Drawing.Size(24, 24)
        Me.PictureDown.TabIndex = 3
        Me.PictureDown.Text = "▼"
        '
        'PictureComment1
        '
        Me.PictureComment1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureComment1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PictureComment1.Location = New System.Drawing.Point(56, 264)
        Me.PictureComment1.MaxLength = 40
        Me.PictureComment1.Name = "PictureComment1"
        Me.PictureComment1.Size = New System.Drawing.Size(168, 19)
        Me.PictureComment1.TabIndex = 4
        Me.PictureComment1.Text = ""
        '
        'PictureComment2
        '
        Me.PictureComment2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureComment2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PictureComment2.Location = New System.Drawing.Point(56, 288)
        Me.PictureComment2.MaxLength = 40
        Me.PictureComment2.Name = "PictureComment2"
        Me.PictureComment2.Size = New System.Drawing.Size(168, 19)
        Me.PictureComment2.TabIndex = 5
        Me.PictureComment2.Text = ""
        '
        'PictureComment3
        '
        Me.PictureComment3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureComment3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PictureComment3.Location = New System.Drawing.Point(56, 312)
        Me.PictureComment3.MaxLength = 40
        Me.PictureComment3.Name = "PictureComment3"
        Me.PictureComment3.Size = New System.Drawing.Size(168, 19)
        Me.PictureComment3.TabIndex = 6
        Me.PictureComment3.Text = ""
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label29.Location = New System.Drawing.Point(6, 264)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(48, 23)
        Me.Label29.TabIndex = 8
        Me.Label29.Text = "コメント1"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(6, 288)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(48, 23)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "コメント2"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label35.Location = New System.Drawing.Point(6, 312)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(48, 23)
        Me.Label35.TabIndex = 8
        Me.Label35.Text = "コメント3"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureAllDel
        '
        Me.PictureAllDel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PictureAllDel.Location = New System.Drawing.Point(100, 84)
        Me.PictureAllDel.Name = "PictureAllDel"
        Me.PictureAllDel.Size = New System.Drawing.Size(64, 24)
        Me.PictureAllDel.TabIndex = 1
        Me.PictureAllDel.Text = "一括削除"
        '
        'AucCom
        '
        Me.AucCom.HideSelection = False
        Me.AucCom.Location = New System.Drawing.Point(8, 72)
        Me.AucCom.MaxLength = 0
        Me.AucCom.Multiline = True
        Me.AucCom.Name = "AucCom"
        Me.AucCom.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.AucCom.Size = New System.Drawing.Size(456, 240)
        Me.AucCom.TabIndex = 1
        Me.AucCom.Text = ""
        Me.AucCom.WordWrap = False
        '
        'AucTitle
        '
        Me.AucTitle.Location = New System.Drawing.Point(96, 16)
        Me.AucTitle.Name = "AucTitle"
        Me.AucTitle.Size = New System.Drawing.Size(328, 19)
        Me.AucTitle.TabIndex = 0
        Me.AucTitle.Text = ""
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "タイトル"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "商品説明"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(8, 320)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 32)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "文字装飾"
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(96, 320)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 32)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "リンク挿入"
        '
        'HtmlPreview
        '
        Me.HtmlPreview.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HtmlPreview.Location = New System.Drawing.Point(272, 320)
        Me.HtmlPreview.Name = "HtmlPreview"
        Me.HtmlPreview.Size = New System.Drawing.Size(192, 32)
        Me.HtmlPreview.TabIndex = 5
        Me.HtmlPreview.Text = "プレビュー(F4)"
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button4.Location = New System.Drawing.Point(184, 320)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(80, 32)
        Me.Button4.TabIndex = 4
        Me.Button4.Text = "クリア"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.CatePage)
        Me.TabPage2.Controls.Add(Me.GroupBox12)
        Me.TabPage2.Controls.Add(Me.CategoryItemDown)
        Me.TabPage2.Controls.Add(Me.CategoryItemUp)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.AucCategory)
        Me.TabPage2.Controls.Add(Me.CateDel)
        Me.TabPage2.Controls.Add(Me.CateAllDel)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.CategoryList)
        Me.TabPage2.Controls.Add(Me.AxWebBrowser2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(712, 359)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ステップ2 [カテゴリ選択]"
        '
        'CatePage
        '
        Me.CatePage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CatePage.Location = New System.Drawing.Point(392, 8)
        Me.CatePage.Name = "CatePage"
        Me.CatePage.Size = New System.Drawing.Size(112, 24)
        Me.CatePage.TabIndex = 2
        Me.CatePage.Text = "おまかせ君ポータル"
        Me.CatePage.Visible = False
        '
        'GroupBox12
        '
        Me.GroupBox12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox12.Controls.Add(Me.CateKeyword)
        Me.GroupBox12.Controls.Add(Me.Button6)
        Me.GroupBox12.Location = New System.Drawing.Point(304, 0)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(200, 36)
        Me.GroupBox12.TabIndex = 2
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Visible = False
        '
        'CateKeyword
        '
        Me.CateKeyword.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CateKeyword.Location = New System.Drawing.Point(8, 11)
        Me.CateKeyword.Name = "CateKeyword"
        Me.CateKeyword.Size = New System.Drawing.Size(96, 19)
        Me.CateKeyword.TabIndex = 2
        Me.CateKeyword.Text = "検索キーワード"
        '
        'Button6
        '
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button6.Location = New System.Drawing.Point(112, 9)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(80, 24)
        Me.Button6.TabIndex = 3
        Me.Button6.Text = "新選択ページ"
        '
        'CategoryItemDown
        '
        Me.CategoryItemDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CategoryItemDown.Location = New System.Drawing.Point(552, 8)
        Me.CategoryItemDown.Name = "CategoryItemDown"
        Me.CategoryItemDown.Size = New System.Drawing.Size(32, 24)
        Me.CategoryItemDown.TabIndex = 4
        Me.CategoryItemDown.Text = "▼"
        '
        'CategoryItemUp
        '
        Me.CategoryItemUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CategoryItemUp.Location = New System.Drawing.Point(512, 8)
        Me.CategoryItemUp.Name = "CategoryItemUp"
        Me.CategoryItemUp.Size = New System.Drawing.Size(32, 23)
        Me.CategoryItemUp.TabIndex = 3
        Me.CategoryItemUp.Text = "▲"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 336)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(648, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "※カテゴリコードを直接入力するか、下のブラウザを使用してカテゴリをリストに追加してください。（出品できる階層を開くと追加されます）"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AucCategory
        '
        Me.AucCategory.BackColor = System.Drawing.SystemColors.Window
        Me.AucCategory.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.AucCategory.Location = New System.Drawing.Point(112, 16)
        Me.AucCategory.MaxLength = 32
        Me.AucCategory.Name = "AucCategory"
        Me.AucCategory.Size = New System.Drawing.Size(96, 19)
        Me.AucCategory.TabIndex = 0
        Me.AucCategory.Text = ""
        Me.AucCategory.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CateDel
        '
        Me.CateDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CateDel.Location = New System.Drawing.Point(592, 8)
        Me.CateDel.Name = "CateDel"
        Me.CateDel.Size = New System.Drawing.Size(40, 24)
        Me.CateDel.TabIndex = 5
        Me.CateDel.Text = "削除"
        '
        'CateAllDel
        '
        Me.CateAllDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CateAllDel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CateAllDel.Location = New System.Drawing.Point(640, 8)
        Me.CateAllDel.Name = "CateAllDel"
        Me.CateAllDel.Size = New System.Drawing.Size(56, 24)
        Me.CateAllDel.TabIndex = 6
        Me.CateAllDel.Text = "全消去"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "カテゴリコード"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CategoryList
        '
        Me.CategoryList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CategoryList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader9, Me.ColumnHeader10})
        Me.CategoryList.ContextMenu = Me.CategoryMenu
        Me.CategoryList.FullRowSelect = True
        Me.CategoryList.GridLines = True
        Me.CategoryList.HideSelection = False
        Me.CategoryList.Location = New System.Drawing.Point(16, 40)
        Me.CategoryList.MultiSelect = False
        Me.CategoryList.Name = "CategoryList"
        Me.CategoryList.Size = New System.Drawing.Size(680, 288)
        Me.CategoryList.TabIndex = 1
        Me.CategoryList.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "カテゴリ"
        Me.ColumnHeader9.Width = 545
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "カテゴリコード"
        Me.ColumnHeader10.Width = 112
        '
        'CategoryMenu
        '
        Me.CategoryMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem28, Me.MenuItem41, Me.MenuItem42, Me.MenuItem43})
        '
        'MenuItem28
        '
        Me.MenuItem28.Index = 0
        Me.MenuItem28.Shortcut = System.Windows.Forms.Shortcut.ShiftDel
        Me.MenuItem28.Text = "選択したカテゴリを削除"
        '
        'MenuItem41
        '
        Me.MenuItem41.Index = 1
        Me.MenuItem41.Text = "-"
        '
        'MenuItem42
        '
        Me.MenuItem42.Index = 2
        Me.MenuItem42.Shortcut = System.Windows.Forms.Shortcut.CtrlU
        Me.MenuItem42.Text = "上へ移動"
        '
        'MenuItem43
        '
        Me.MenuItem43.Index = 3
        Me.MenuItem43.Shortcut = System.Windows.Forms.Shortcut.CtrlD
        Me.MenuItem43.Text = "下へ移動"
        '
        'AxWebBrowser2
        '
        Me.AxWebBrowser2.ContainingControl = Me
        Me.AxWebBrowser2.Enabled = True
        Me.AxWebBrowser2.Location = New System.Drawing.Point(32, 72)
        Me.AxWebBrowser2.OcxState = CType(resources.GetObject("AxWebBrowser2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWebBrowser2.Size = New System.Drawing.Size(8, 8)
        Me.AxWebBrowser2.TabIndex = 0
        Me.AxWebBrowser2.TabStop = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox7)
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Controls.Add(Me.GroupBox8)
        Me.TabPage3.Controls.Add(Me.GroupBox9)
        Me.TabPage3.Location = New System.Drawing.Point(4, 21)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(712, 359)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "ステップ3 [出品設定1]"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label20)
        Me.GroupBox7.Controls.Add(Me.RetPolicyComment)
        Me.GroupBox7.Controls.Add(Me.radioRetPolicy1)
        Me.GroupBox7.Controls.Add(Me.radioRetPolicy2)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 288)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(264, 68)
        Me.GroupBox7.TabIndex = 3
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "返品の可否"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 40)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(32, 16)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "備考"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RetPolicyComment
        '
        Me.RetPolicyComment.Location = New System.Drawing.Point(40, 40)
        Me.RetPolicyComment.MaxLength = 60
        Me.RetPolicyComment.Name = "RetPolicyComment"
        Me.RetPolicyComment.Size = New System.Drawing.Size(216, 19)
        Me.RetPolicyComment.TabIndex = 2
        Me.RetPolicyComment.Text = ""
        '
        'radioRetPolicy1
        '
        Me.radioRetPolicy1.Checked = True
        Me.radioRetPolicy1.Location = New System.Drawing.Point(16, 16)
        Me.radioRetPolicy1.Name = "radioRetPolicy1"
        Me.radioRetPolicy1.Size = New System.Drawing.Size(80, 24)
        Me.radioRetPolicy1.TabIndex = 0
        Me.radioRetPolicy1.TabStop = True
        Me.radioRetPolicy1.Tag = ""
        Me.radioRetPolicy1.Text = "返品不可"
        '
        'radioRetPolicy2
        '
        Me.radioRetPolicy2.Location = New System.Drawing.Point(104, 16)
        Me.radioRetPolicy2.Name = "radioRetPolicy2"
        Me.radioRetPolicy2.Size = New System.Drawing.Size(64, 24)
        Me.radioRetPolicy2.TabIndex = 1
        Me.radioRetPolicy2.Tag = ""
        Me.radioRetPolicy2.Text = "返品可"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkbadRatingRatio)
        Me.GroupBox6.Controls.Add(Me.chkbidCreditLimit)
        Me.GroupBox6.Controls.Add(Me.Label24)
        Me.GroupBox6.Controls.Add(Me.chkminBidRating)
        Me.GroupBox6.Controls.Add(Me.AucQuan)
        Me.GroupBox6.Controls.Add(Me.AucTerm)
        Me.GroupBox6.Controls.Add(Me.Label10)
        Me.GroupBox6.Controls.Add(Me.StartPrice)
        Me.GroupBox6.Controls.Add(Me.Label5)
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.HopePrice)
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.AucClosingTime)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.AucRepeat)
        Me.GroupBox6.Controls.Add(Me.chkAutoExtension)
        Me.GroupBox6.Controls.Add(Me.chkCloseEarly)
        Me.GroupBox6.Controls.Add(Me.Label37)
        Me.GroupBox6.Controls.Add(Me.chkOffer)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(264, 200)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "オークション設定"
        '
        'chkbadRatingRatio
        '
        Me.chkbadRatingRatio.Location = New System.Drawing.Point(157, 159)
        Me.chkbadRatingRatio.Name = "chkbadRatingRatio"
        Me.chkbadRatingRatio.Size = New System.Drawing.Size(102, 16)
        Me.chkbadRatingRatio.TabIndex = 11
        Me.chkbadRatingRatio.Text = "悪評価の割合"
        Me.ToolTip1.SetToolTip(Me.chkbadRatingRatio, "悪い評価の割合が高いユーザーによる入札を制限するオプションです。")
        '
        'chkbidCreditLimit
        '
        Me.chkbidCreditLimit.Location = New System.Drawing.Point(157, 180)
        Me.chkbidCreditLimit.Name = "chkbidCreditLimit"
        Me.chkbidCreditLimit.Size = New System.Drawing.Size(102, 16)
        Me.chkbidCreditLimit.TabIndex = 10
        Me.chkbidCreditLimit.Text = "本人認証制限"
        Me.ToolTip1.SetToolTip(Me.chkbidCreditLimit, "本人認証されていないユーザーによる入札を制限するオプションです。")
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Location = New System.Drawing.Point(160, 113)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(96, 18)
        Me.Label24.TabIndex = 9
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label24, "実際に出品が完了する時間などによりずれが生じることがありますので目安としてご利用ください。")
        '
        'chkminBidRating
        '
        Me.chkminBidRating.Location = New System.Drawing.Point(157, 138)
        Me.chkminBidRating.Name = "chkminBidRating"
        Me.chkminBidRating.Size = New System.Drawing.Size(104, 16)
        Me.chkminBidRating.TabIndex = 8
        Me.chkminBidRating.Text = "総合評価制限"
        Me.ToolTip1.SetToolTip(Me.chkminBidRating, "総合評価が-1以下のユーザーによる入札を制限するオプションです。")
        '
        'AucQuan
        '
        Me.AucQuan.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.AucQuan.Location = New System.Drawing.Point(84, 16)
        Me.AucQuan.MaxLength = 1
        Me.AucQuan.Name = "AucQuan"
        Me.AucQuan.Size = New System.Drawing.Size(24, 19)
        Me.AucQuan.TabIndex = 0
        Me.AucQuan.Text = "1"
        Me.AucQuan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AucTerm
        '
        Me.AucTerm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AucTerm.Items.AddRange(New Object() {"最短", "1日間", "2日間", "3日間", "4日間", "5日間", "6日間"})
        Me.AucTerm.Location = New System.Drawing.Point(84, 88)
        Me.AucTerm.Name = "AucTerm"
        Me.AucTerm.Size = New System.Drawing.Size(72, 20)
        Me.AucTerm.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(108, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 16)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "個"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'StartPrice
        '
        Me.StartPrice.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.StartPrice.Location = New System.Drawing.Point(84, 40)
        Me.StartPrice.MaxLength = 10
        Me.StartPrice.Name = "StartPrice"
        Me.StartPrice.Size = New System.Drawing.Size(68, 19)
        Me.StartPrice.TabIndex = 1
        Me.StartPrice.Text = ""
        Me.StartPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 23)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "数量"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 42)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "開始価格"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 90)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "開催期間"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 114)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 18)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "終了時刻"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 66)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "即決価格"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HopePrice
        '
        Me.HopePrice.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.HopePrice.Location = New System.Drawing.Point(84, 64)
        Me.HopePrice.MaxLength = 10
        Me.HopePrice.Name = "HopePrice"
        Me.HopePrice.Size = New System.Drawing.Size(68, 19)
        Me.HopePrice.TabIndex = 2
        Me.HopePrice.Text = ""
        Me.HopePrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(155, 66)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 16)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "円"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(155, 42)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 16)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "円"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'AucClosingTime
        '
        Me.AucClosingTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AucClosingTime.Items.AddRange(New Object() {"0～1時", "1～2時", "2～3時", "3～4時", "4～5時", "5～6時", "6～7時", "7～8時", "8～9時", "9～10時", "10～11時", "11～12時", "12～13時", "13～14時", "14～15時", "15～16時", "16～17時", "17～18時", "18～19時", "19～20時", "20～21時", "21～22時", "22～23時", "23～0時"})
        Me.AucClosingTime.Location = New System.Drawing.Point(84, 112)
        Me.AucClosingTime.Name = "AucClosingTime"
        Me.AucClosingTime.Size = New System.Drawing.Size(72, 20)
        Me.AucClosingTime.TabIndex = 4
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 138)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 18)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "自動再出品"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AucRepeat
        '
        Me.AucRepeat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AucRepeat.Items.AddRange(New Object() {"0回", "1回", "2回", "3回"})
        Me.AucRepeat.Location = New System.Drawing.Point(84, 136)
        Me.AucRepeat.Name = "AucRepeat"
        Me.AucRepeat.Size = New System.Drawing.Size(60, 20)
        Me.AucRepeat.TabIndex = 5
        '
        'chkAutoExtension
        '
        Me.chkAutoExtension.Location = New System.Drawing.Point(84, 168)
        Me.chkAutoExtension.Name = "chkAutoExtension"
        Me.chkAutoExtension.Size = New System.Drawing.Size(73, 16)
        Me.chkAutoExtension.TabIndex = 7
        Me.chkAutoExtension.Text = "自動延長"
        Me.ToolTip1.SetToolTip(Me.chkAutoExtension, "終了時刻の直前に入札があった時に時間が延長されるオプションです。")
        '
        'chkCloseEarly
        '
        Me.chkCloseEarly.Checked = True
        Me.chkCloseEarly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCloseEarly.Location = New System.Drawing.Point(11, 168)
        Me.chkCloseEarly.Name = "chkCloseEarly"
        Me.chkCloseEarly.Size = New System.Drawing.Size(73, 16)
        Me.chkCloseEarly.TabIndex = 6
        Me.chkCloseEarly.Text = "早期終了"
        Me.ToolTip1.SetToolTip(Me.chkCloseEarly, "出品者が終了時刻の前にオークションを終了できるオプションです。")
        '
        'Label37
        '
        Me.Label37.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label37.Location = New System.Drawing.Point(160, 89)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(96, 18)
        Me.Label37.TabIndex = 9
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label37, "実際に出品が完了する時間などによりずれが生じることがありますので目安としてご利用ください。")
        '
        'chkOffer
        '
        Me.chkOffer.Enabled = False
        Me.chkOffer.Location = New System.Drawing.Point(176, 66)
        Me.chkOffer.Name = "chkOffer"
        Me.chkOffer.Size = New System.Drawing.Size(86, 16)
        Me.chkOffer.TabIndex = 8
        Me.chkOffer.Text = "値下げ交渉"
        Me.ToolTip1.SetToolTip(Me.chkOffer, "開始価格＝即決価格の場合に設定できます。")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label38)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.bkname7)
        Me.GroupBox2.Controls.Add(Me.bkname6)
        Me.GroupBox2.Controls.Add(Me.chkaspj4)
        Me.GroupBox2.Controls.Add(Me.chkaspj3)
        Me.GroupBox2.Controls.Add(Me.chkaspj11)
        Me.GroupBox2.Controls.Add(Me.chkaspj10)
        Me.GroupBox2.Controls.Add(Me.chkaspj9)
        Me.GroupBox2.Controls.Add(Me.chkaspj8)
        Me.GroupBox2.Controls.Add(Me.chkaspj2)
        Me.GroupBox2.Controls.Add(Me.chkaspj1)
        Me.GroupBox2.Controls.Add(Me.chkypmOK)
        Me.GroupBox2.Controls.Add(Me.paymethod2)
        Me.GroupBox2.Controls.Add(Me.paymethod1)
        Me.GroupBox2.Controls.Add(Me.bkname8)
        Me.GroupBox2.Controls.Add(Me.bkname9)
        Me.GroupBox2.Controls.Add(Me.bkname10)
        Me.GroupBox2.Controls.Add(Me.paymethod3)
        Me.GroupBox2.Controls.Add(Me.paymethod4)
        Me.GroupBox2.Location = New System.Drawing.Point(280, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(424, 200)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "取引方法"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(144, 104)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(113, 23)
        Me.Label38.TabIndex = 21
        Me.Label38.Text = "【その他の支払方法】"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.radioShiptime2)
        Me.GroupBox4.Controls.Add(Me.radioShiptime1)
        Me.GroupBox4.Location = New System.Drawing.Point(264, 136)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(152, 56)
        Me.GroupBox4.TabIndex = 20
        Me.GroupBox4.TabStop = False
        '
        'radioShiptime2
        '
        Me.radioShiptime2.Location = New System.Drawing.Point(8, 32)
        Me.radioShiptime2.Name = "radioShiptime2"
        Me.radioShiptime2.Size = New System.Drawing.Size(136, 16)
        Me.radioShiptime2.TabIndex = 1
        Me.radioShiptime2.Tag = ""
        Me.radioShiptime2.Text = "代金後払い"
        '
        'radioShiptime1
        '
        Me.radioShiptime1.Checked = True
        Me.radioShiptime1.Location = New System.Drawing.Point(8, 8)
        Me.radioShiptime1.Name = "radioShiptime1"
        Me.radioShiptime1.Size = New System.Drawing.Size(136, 24)
        Me.radioShiptime1.TabIndex = 0
        Me.radioShiptime1.TabStop = True
        Me.radioShiptime1.Tag = ""
        Me.radioShiptime1.Text = "代金先払い"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.radioShipping2)
        Me.GroupBox3.Controls.Add(Me.radioShipping1)
        Me.GroupBox3.Location = New System.Drawing.Point(264, 80)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(152, 56)
        Me.GroupBox3.TabIndex = 19
        Me.GroupBox3.TabStop = False
        '
        'radioShipping2
        '
        Me.radioShipping2.Location = New System.Drawing.Point(8, 32)
        Me.radioShipping2.Name = "radioShipping2"
        Me.radioShipping2.Size = New System.Drawing.Size(136, 16)
        Me.radioShipping2.TabIndex = 1
        Me.radioShipping2.Tag = ""
        Me.radioShipping2.Text = "出品者が送料を負担"
        '
        'radioShipping1
        '
        Me.radioShipping1.Checked = True
        Me.radioShipping1.Location = New System.Drawing.Point(8, 8)
        Me.radioShipping1.Name = "radioShipping1"
        Me.radioShipping1.Size = New System.Drawing.Size(136, 24)
        Me.radioShipping1.TabIndex = 0
        Me.radioShipping1.TabStop = True
        Me.radioShipping1.Tag = ""
        Me.radioShipping1.Text = "落札者が送料を負担"
        '
        'bkname7
        '
        Me.bkname7.Enabled = False
        Me.bkname7.Location = New System.Drawing.Point(144, 14)
        Me.bkname7.Name = "bkname7"
        Me.bkname7.Size = New System.Drawing.Size(120, 24)
        Me.bkname7.TabIndex = 9
        '
        'bkname6
        '
        Me.bkname6.Enabled = False
        Me.bkname6.Location = New System.Drawing.Point(16, 168)
        Me.bkname6.Name = "bkname6"
        Me.bkname6.Size = New System.Drawing.Size(120, 24)
        Me.bkname6.TabIndex = 8
        '
        'chkaspj4
        '
        Me.chkaspj4.Location = New System.Drawing.Point(144, 146)
        Me.chkaspj4.Name = "chkaspj4"
        Me.chkaspj4.Size = New System.Drawing.Size(120, 24)
        Me.chkaspj4.TabIndex = 14
        Me.chkaspj4.Text = "商品代引"
        '
        'chkaspj3
        '
        Me.chkaspj3.Location = New System.Drawing.Point(144, 124)
        Me.chkaspj3.Name = "chkaspj3"
        Me.chkaspj3.Size = New System.Drawing.Size(120, 24)
        Me.chkaspj3.TabIndex = 13
        Me.chkaspj3.Text = "現金書留"
        '
        'chkaspj11
        '
        Me.chkaspj11.Enabled = False
        Me.chkaspj11.Location = New System.Drawing.Point(16, 124)
        Me.chkaspj11.Name = "chkaspj11"
        Me.chkaspj11.Size = New System.Drawing.Size(128, 22)
        Me.chkaspj11.TabIndex = 6
        Me.chkaspj11.Text = "東京三菱UFJ銀行"
        '
        'chkaspj10
        '
        Me.chkaspj10.Enabled = False
        Me.chkaspj10.Location = New System.Drawing.Point(16, 146)
        Me.chkaspj10.Name = "chkaspj10"
        Me.chkaspj10.Size = New System.Drawing.Size(120, 24)
        Me.chkaspj10.TabIndex = 7
        Me.chkaspj10.Text = "みずほ銀行"
        '
        'chkaspj9
        '
        Me.chkaspj9.Enabled = False
        Me.chkaspj9.Location = New System.Drawing.Point(16, 80)
        Me.chkaspj9.Name = "chkaspj9"
        Me.chkaspj9.Size = New System.Drawing.Size(128, 18)
        Me.chkaspj9.TabIndex = 4
        Me.chkaspj9.Text = "ジャパンネットバンク"
        '
        'chkaspj8
        '
        Me.chkaspj8.Enabled = False
        Me.chkaspj8.Location = New System.Drawing.Point(16, 56)
        Me.chkaspj8.Name = "chkaspj8"
        Me.chkaspj8.Size = New System.Drawing.Size(128, 24)
        Me.chkaspj8.TabIndex = 3
        Me.chkaspj8.Text = "楽天銀行"
        '
        'chkaspj2
        '
        Me.chkaspj2.Enabled = False
        Me.chkaspj2.Location = New System.Drawing.Point(16, 102)
        Me.chkaspj2.Name = "chkaspj2"
        Me.chkaspj2.Size = New System.Drawing.Size(128, 20)
        Me.chkaspj2.TabIndex = 5
        Me.chkaspj2.Text = "ゆうちょ銀行"
        '
        'chkaspj1
        '
        Me.chkaspj1.Location = New System.Drawing.Point(16, 36)
        Me.chkaspj1.Name = "chkaspj1"
        Me.chkaspj1.Size = New System.Drawing.Size(104, 22)
        Me.chkaspj1.TabIndex = 2
        Me.chkaspj1.Text = "銀行振込"
        '
        'chkypmOK
        '
        Me.chkypmOK.Location = New System.Drawing.Point(16, 14)
        Me.chkypmOK.Name = "chkypmOK"
        Me.chkypmOK.Size = New System.Drawing.Size(128, 24)
        Me.chkypmOK.TabIndex = 0
        Me.chkypmOK.Text = "Yahoo!かんたん決済"
        '
        'paymethod2
        '
        Me.paymethod2.Location = New System.Drawing.Point(272, 14)
        Me.paymethod2.Name = "paymethod2"
        Me.paymethod2.Size = New System.Drawing.Size(144, 24)
        Me.paymethod2.TabIndex = 16
        '
        'paymethod1
        '
        Me.paymethod1.Location = New System.Drawing.Point(144, 168)
        Me.paymethod1.Name = "paymethod1"
        Me.paymethod1.Size = New System.Drawing.Size(112, 24)
        Me.paymethod1.TabIndex = 15
        '
        'bkname8
        '
        Me.bkname8.Enabled = False
        Me.bkname8.Location = New System.Drawing.Point(144, 36)
        Me.bkname8.Name = "bkname8"
        Me.bkname8.Size = New System.Drawing.Size(120, 24)
        Me.bkname8.TabIndex = 10
        '
        'bkname9
        '
        Me.bkname9.Enabled = False
        Me.bkname9.Location = New System.Drawing.Point(144, 58)
        Me.bkname9.Name = "bkname9"
        Me.bkname9.Size = New System.Drawing.Size(120, 24)
        Me.bkname9.TabIndex = 11
        '
        'bkname10
        '
        Me.bkname10.Enabled = False
        Me.bkname10.Location = New System.Drawing.Point(144, 80)
        Me.bkname10.Name = "bkname10"
        Me.bkname10.Size = New System.Drawing.Size(120, 24)
        Me.bkname10.TabIndex = 12
        '
        'paymethod3
        '
        Me.paymethod3.Location = New System.Drawing.Point(272, 36)
        Me.paymethod3.Name = "paymethod3"
        Me.paymethod3.Size = New System.Drawing.Size(144, 24)
        Me.paymethod3.TabIndex = 17
        '
        'paymethod4
        '
        Me.paymethod4.Location = New System.Drawing.Point(272, 58)
        Me.paymethod4.Name = "paymethod4"
        Me.paymethod4.Size = New System.Drawing.Size(144, 24)
        Me.paymethod4.TabIndex = 18
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.StatusComment)
        Me.GroupBox8.Controls.Add(Me.radioStatus1)
        Me.GroupBox8.Controls.Add(Me.radioStatus2)
        Me.GroupBox8.Controls.Add(Me.radioStatus3)
        Me.GroupBox8.Controls.Add(Me.Label31)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 214)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(264, 68)
        Me.GroupBox8.TabIndex = 2
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "商品の状態"
        '
        'StatusComment
        '
        Me.StatusComment.Location = New System.Drawing.Point(40, 40)
        Me.StatusComment.MaxLength = 30
        Me.StatusComment.Name = "StatusComment"
        Me.StatusComment.Size = New System.Drawing.Size(216, 19)
        Me.StatusComment.TabIndex = 3
        Me.StatusComment.Text = ""
        '
        'radioStatus1
        '
        Me.radioStatus1.Checked = True
        Me.radioStatus1.Location = New System.Drawing.Point(16, 13)
        Me.radioStatus1.Name = "radioStatus1"
        Me.radioStatus1.Size = New System.Drawing.Size(48, 24)
        Me.radioStatus1.TabIndex = 0
        Me.radioStatus1.TabStop = True
        Me.radioStatus1.Tag = ""
        Me.radioStatus1.Text = "中古"
        '
        'radioStatus2
        '
        Me.radioStatus2.Location = New System.Drawing.Point(80, 13)
        Me.radioStatus2.Name = "radioStatus2"
        Me.radioStatus2.Size = New System.Drawing.Size(48, 24)
        Me.radioStatus2.TabIndex = 1
        Me.radioStatus2.Tag = ""
        Me.radioStatus2.Text = "新品"
        '
        'radioStatus3
        '
        Me.radioStatus3.Location = New System.Drawing.Point(144, 13)
        Me.radioStatus3.Name = "radioStatus3"
        Me.radioStatus3.Size = New System.Drawing.Size(60, 24)
        Me.radioStatus3.TabIndex = 2
        Me.radioStatus3.Tag = ""
        Me.radioStatus3.Text = "その他"
        Me.ToolTip1.SetToolTip(Me.radioStatus3, "備考欄の入力が必須です。")
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(8, 40)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(32, 16)
        Me.Label31.TabIndex = 3
        Me.Label31.Text = "備考"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label6)
        Me.GroupBox9.Controls.Add(Me.shiplist9)
        Me.GroupBox9.Controls.Add(Me.ItemSize)
        Me.GroupBox9.Controls.Add(Me.ItemWeight)
        Me.GroupBox9.Controls.Add(Me.Label33)
        Me.GroupBox9.Controls.Add(Me.Label34)
        Me.GroupBox9.Controls.Add(Me.shipname1)
        Me.GroupBox9.Controls.Add(Me.shipname3)
        Me.GroupBox9.Controls.Add(Me.shipname5)
        Me.GroupBox9.Controls.Add(Me.shipname2)
        Me.GroupBox9.Controls.Add(Me.shipname4)
        Me.GroupBox9.Controls.Add(Me.shipname6)
        Me.GroupBox9.Controls.Add(Me.shipname7)
        Me.GroupBox9.Controls.Add(Me.shipname8)
        Me.GroupBox9.Controls.Add(Me.shipname9)
        Me.GroupBox9.Controls.Add(Me.shipname10)
        Me.GroupBox9.Controls.Add(Me.shiplist10)
        Me.GroupBox9.Controls.Add(Me.Label15)
        Me.GroupBox9.Controls.Add(Me.Label28)
        Me.GroupBox9.Controls.Add(Me.shiplist8)
        Me.GroupBox9.Controls.Add(Me.shiplist7)
        Me.GroupBox9.Controls.Add(Me.Label36)
        Me.GroupBox9.Controls.Add(Me.ship_hakoboon)
        Me.GroupBox9.Location = New System.Drawing.Point(280, 214)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(424, 142)
        Me.GroupBox9.TabIndex = 4
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "配送方法"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(387, 77)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 23)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "円"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'shiplist9
        '
        Me.shiplist9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.shiplist9.Enabled = False
        Me.shiplist9.Location = New System.Drawing.Point(323, 77)
        Me.shiplist9.Name = "shiplist9"
        Me.shiplist9.Size = New System.Drawing.Size(64, 20)
        Me.shiplist9.TabIndex = 14
        '
        'ItemSize
        '
        Me.ItemSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ItemSize.Items.AddRange(New Object() {"--選択--", "～60cm", "～70cm", "～80cm", "～100cm", "～120cm", "～130cm", "～140cm", "～160cm", "～170cm", "170cm～"})
        Me.ItemSize.Location = New System.Drawing.Point(133, 16)
        Me.ItemSize.Name = "ItemSize"
        Me.ItemSize.Size = New System.Drawing.Size(69, 20)
        Me.ItemSize.TabIndex = 0
        '
        'ItemWeight
        '
        Me.ItemWeight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ItemWeight.Items.AddRange(New Object() {"-選択-", "～2kg", "～4kg", "～5kg", "～6kg", "～8kg", "～10kg", "～11kg", "～12kg", "～14kg", "～15kg", "～16kg", "～18kg", "～20kg", "～21kg", "～25kg", "～30kg", "30kg～"})
        Me.ItemWeight.Location = New System.Drawing.Point(237, 16)
        Me.ItemWeight.Name = "ItemWeight"
        Me.ItemWeight.Size = New System.Drawing.Size(61, 20)
        Me.ItemWeight.TabIndex = 1
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(98, 18)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(35, 16)
        Me.Label33.TabIndex = 3
        Me.Label33.Text = "サイズ"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(202, 18)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(36, 16)
        Me.Label34.TabIndex = 3
        Me.Label34.Text = "重量"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'shipname1
        '
        Me.shipname1.Location = New System.Drawing.Point(16, 40)
        Me.shipname1.Name = "shipname1"
        Me.shipname1.Size = New System.Drawing.Size(128, 24)
        Me.shipname1.TabIndex = 4
        '
        'shipname3
        '
        Me.shipname3.Location = New System.Drawing.Point(16, 88)
        Me.shipname3.Name = "shipname3"
        Me.shipname3.Size = New System.Drawing.Size(128, 24)
        Me.shipname3.TabIndex = 5
        '
        'shipname5
        '
        Me.shipname5.Location = New System.Drawing.Point(144, 40)
        Me.shipname5.Name = "shipname5"
        Me.shipname5.Size = New System.Drawing.Size(136, 24)
        Me.shipname5.TabIndex = 7
        '
        'shipname2
        '
        Me.shipname2.Location = New System.Drawing.Point(16, 64)
        Me.shipname2.Name = "shipname2"
        Me.shipname2.Size = New System.Drawing.Size(128, 24)
        Me.shipname2.TabIndex = 4
        '
        'shipname4
        '
        Me.shipname4.Location = New System.Drawing.Point(16, 112)
        Me.shipname4.Name = "shipname4"
        Me.shipname4.Size = New System.Drawing.Size(128, 24)
        Me.shipname4.TabIndex = 6
        '
        'shipname6
        '
        Me.shipname6.Location = New System.Drawing.Point(144, 68)
        Me.shipname6.Name = "shipname6"
        Me.shipname6.Size = New System.Drawing.Size(136, 24)
        Me.shipname6.TabIndex = 8
        '
        'shipname7
        '
        Me.shipname7.Location = New System.Drawing.Point(144, 99)
        Me.shipname7.Name = "shipname7"
        Me.shipname7.Size = New System.Drawing.Size(128, 16)
        Me.shipname7.TabIndex = 9
        '
        'shipname8
        '
        Me.shipname8.Location = New System.Drawing.Point(304, 19)
        Me.shipname8.Name = "shipname8"
        Me.shipname8.Size = New System.Drawing.Size(112, 16)
        Me.shipname8.TabIndex = 11
        '
        'shipname9
        '
        Me.shipname9.Location = New System.Drawing.Point(280, 58)
        Me.shipname9.Name = "shipname9"
        Me.shipname9.Size = New System.Drawing.Size(136, 16)
        Me.shipname9.TabIndex = 13
        '
        'shipname10
        '
        Me.shipname10.Location = New System.Drawing.Point(280, 99)
        Me.shipname10.Name = "shipname10"
        Me.shipname10.Size = New System.Drawing.Size(136, 16)
        Me.shipname10.TabIndex = 15
        '
        'shiplist10
        '
        Me.shiplist10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.shiplist10.Enabled = False
        Me.shiplist10.Location = New System.Drawing.Point(323, 115)
        Me.shiplist10.Name = "shiplist10"
        Me.shiplist10.Size = New System.Drawing.Size(64, 20)
        Me.shiplist10.TabIndex = 16
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(387, 115)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(24, 23)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "円"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(387, 38)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(24, 23)
        Me.Label28.TabIndex = 10
        Me.Label28.Text = "円"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'shiplist8
        '
        Me.shiplist8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.shiplist8.Enabled = False
        Me.shiplist8.Location = New System.Drawing.Point(323, 38)
        Me.shiplist8.Name = "shiplist8"
        Me.shiplist8.Size = New System.Drawing.Size(64, 20)
        Me.shiplist8.TabIndex = 12
        '
        'shiplist7
        '
        Me.shiplist7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.shiplist7.Enabled = False
        Me.shiplist7.Location = New System.Drawing.Point(176, 115)
        Me.shiplist7.Name = "shiplist7"
        Me.shiplist7.Size = New System.Drawing.Size(64, 20)
        Me.shiplist7.TabIndex = 10
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(240, 115)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(24, 23)
        Me.Label36.TabIndex = 10
        Me.Label36.Text = "円"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ship_hakoboon
        '
        Me.ship_hakoboon.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ship_hakoboon.Location = New System.Drawing.Point(16, 16)
        Me.ship_hakoboon.Name = "ship_hakoboon"
        Me.ship_hakoboon.Size = New System.Drawing.Size(80, 24)
        Me.ship_hakoboon.TabIndex = 3
        Me.ship_hakoboon.Text = "はこBOON"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.button_shipreset)
        Me.TabPage4.Controls.Add(Me.GroupBox13)
        Me.TabPage4.Controls.Add(Me.GroupBox5)
        Me.TabPage4.Controls.Add(Me.GroupBox10)
        Me.TabPage4.Location = New System.Drawing.Point(4, 21)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(712, 359)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "ステップ4 [出品設定2]"
        '
        'button_shipreset
        '
        Me.button_shipreset.Location = New System.Drawing.Point(652, 2)
        Me.button_shipreset.Name = "button_shipreset"
        Me.button_shipreset.Size = New System.Drawing.Size(56, 23)
        Me.button_shipreset.TabIndex = 17
        Me.button_shipreset.Text = "初期化"
        '
        'GroupBox13
        '
        Me.GroupBox13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox13.Controls.Add(Me.shiplabel1)
        Me.GroupBox13.Controls.Add(Me.shipvalue1)
        Me.GroupBox13.Controls.Add(Me.shiplabel2)
        Me.GroupBox13.Controls.Add(Me.shiplabel3)
        Me.GroupBox13.Controls.Add(Me.shiplabel4)
        Me.GroupBox13.Controls.Add(Me.shiplabel5)
        Me.GroupBox13.Controls.Add(Me.shiplabel6)
        Me.GroupBox13.Controls.Add(Me.shiplabel7)
        Me.GroupBox13.Controls.Add(Me.shiplabel8)
        Me.GroupBox13.Controls.Add(Me.shiplabel9)
        Me.GroupBox13.Controls.Add(Me.shiplabel10)
        Me.GroupBox13.Controls.Add(Me.shipvalue2)
        Me.GroupBox13.Controls.Add(Me.shipvalue3)
        Me.GroupBox13.Controls.Add(Me.shipvalue4)
        Me.GroupBox13.Controls.Add(Me.shipvalue5)
        Me.GroupBox13.Controls.Add(Me.shipvalue6)
        Me.GroupBox13.Controls.Add(Me.shipvalue7)
        Me.GroupBox13.Controls.Add(Me.shipvalue8)
        Me.GroupBox13.Controls.Add(Me.shipvalue9)
        Me.GroupBox13.Controls.Add(Me.shipvalue10)
        Me.GroupBox13.Location = New System.Drawing.Point(456, 8)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(248, 344)
        Me.GroupBox13.TabIndex = 5
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "配送方法(リンク先URL・料金の変更)"
        '
        'shiplabel1
        '
        Me.shiplabel1.BackColor = System.Drawing.SystemColors.Control
        Me.shiplabel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.shiplabel1.Location = New System.Drawing.Point(16, 24)
        Me.shiplabel1.Name = "shiplabel1"
        Me.shiplabel1.Size = New System.Drawing.Size(128, 23)
        Me.shiplabel1.TabIndex = 16
        Me.shiplabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'shipvalue1
        '
        Me.shipvalue1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.shipvalue1.Enabled = False
        Me.shipvalue1.Location = New System.Drawing.Point(152, 24)
        Me.shipvalue1.Name = "shipvalue1"
        Me.shipvalue1.Size = New System.Drawing.Size(80, 19)
        Me.shipvalue1.TabIndex = 15
        Me.shipvalue1.Text = ""
        '
        'shiplabel2
        '
        Me.shiplabel2.BackColor = System.Drawing.SystemColors.Control
        Me.shiplabel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.shiplabel2.Location = New System.Drawing.Point(16, 56)
        Me.shiplabel2.Name = "shiplabel2"
        Me.shiplabel2.Size = New System.Drawing.Size(128, 23)
        Me.shiplabel2.TabIndex = 16
        Me.shiplabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'shiplabel3
        '
        Me.shiplabel3.BackColor = System.Drawing.SystemColors.Control
        Me.shiplabel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.shiplabel3.Location = New System.Drawing.Point(16, 88)
        Me.shiplabel3.Name = "shiplabel3"
        Me.shiplabel3.Size = New System.Drawing.Size(128, 23)
        Me.shiplabel3.TabIndex = 16
        Me.shiplabel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'shiplabel4
        '
        Me.shiplabel4.BackColor = System.Drawing.SystemColors.Control
        Me.shiplabel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.shiplabel4.Location = New System.Drawing.Point(16, 120)
        Me.shiplabel4.Name = "shiplabel4"
        Me.shiplabel4.Size = New System.Drawing.Size(128, 23)
        Me.shiplabel4.TabIndex = 16
        Me.shiplabel4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'shiplabel5
        '
        Me.shiplabel5.BackColor = System.Drawing.SystemColors.Control
        Me.shiplabel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.shiplabel5.Location = New System.Drawing.Point(16, 152)
        Me.shiplabel5.Name = "shiplabel5"
        Me.shiplabel5.Size = New System.Drawing.Size(128, 23)
        Me.shiplabel5.TabIndex = 16
        Me.shiplabel5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'shiplabel6
        '
        Me.shiplabel6.BackColor = System.Drawing.SystemColors.Control
        Me.shiplabel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.shiplabel6.Location = New System.Drawing.Point(16, 184)
        Me.shiplabel6.Name = "shiplabel6"
        Me.shiplabel6.Size = New System.Drawing.Size(128, 23)
        Me.shiplabel6.TabIndex = 16
        Me.shiplabel6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'shiplabel7
        '
        Me.shiplabel7.BackColor = System.Drawing.SystemColors.Control
        Me.shiplabel7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.shiplabel7.Location = New System.Drawing.Point(16, 216)
        Me.shiplabel7.Name = "shiplabel7"
        Me.shiplabel7.Size = New System.Drawing.Size(128, 23)
        Me.shiplabel7.TabIndex = 16
        Me.shiplabel7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'shiplabel8
        '
        Me.shiplabel8.BackColor = System.Drawing.SystemColors.Control
        Me.shiplabel8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.shiplabel8.Location = New System.Drawing.Point(16, 248)
        Me.shiplabel8.Name = "shiplabel8"
        Me.shiplabel8.Size = New System.Drawing.Size(128, 23)
        Me.shiplabel8.TabIndex = 16
        Me.shiplabel8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'shiplabel9
        '
        Me.shiplabel9.BackColor = System.Drawing.SystemColors.Control
        Me.shiplabel9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.shiplabel9.Location = New System.Drawing.Point(16, 280)
        Me.shiplabel9.Name = "shiplabel9"
        Me.shiplabel9.Size = New System.Drawing.Size(128, 23)
        Me.shiplabel9.TabIndex = 16
        Me.shiplabel9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'shiplabel10
        '
        Me.shiplabel10.BackColor = System.Drawing.SystemColors.Control
        Me.shiplabel10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.shiplabel10.Location = New System.Drawing.Point(16, 312)
        Me.shiplabel10.Name = "shiplabel10"
        Me.shiplabel10.Size = New System.Drawing.Size(128, 23)
        Me.shiplabel10.TabIndex = 16
        Me.shiplabel10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'shipvalue2
        '
        Me.shipvalue2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.shipvalue2.Enabled = False
        Me.shipvalue2.Location = New System.Drawing.Point(152, 56)
        Me.shipvalue2.Name = "shipvalue2"
        Me.shipvalue2.Size = New System.Drawing.Size(80, 19)
        Me.shipvalue2.TabIndex = 15
        Me.shipvalue2.Text = ""
        '
        'shipvalue3
        '
        Me.shipvalue3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.shipvalue3.Enabled = False
        Me.shipvalue3.Location = New System.Drawing.Point(152, 88)
        Me.shipvalue3.Name = "shipvalue3"
        Me.shipvalue3.Size = New System.Drawing.Size(80, 19)
        Me.shipvalue3.TabIndex = 15
        Me.shipvalue3.Text = ""
        '
        'shipvalue4
        '
        Me.shipvalue4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.shipvalue4.Enabled = False
        Me.shipvalue4.Location = New System.Drawing.Point(152, 120)
        Me.shipvalue4.Name = "shipvalue4"
        Me.shipvalue4.Size = New System.Drawing.Size(80, 19)
        Me.shipvalue4.TabIndex = 15
        Me.shipvalue4.Text = ""
        '
        'shipvalue5
        '
        Me.shipvalue5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.shipvalue5.Enabled = False
        Me.shipvalue5.Location = New System.Drawing.Point(152, 152)
        Me.shipvalue5.Name = "shipvalue5"
        Me.shipvalue5.Size = New System.Drawing.Size(80, 19)
        Me.shipvalue5.TabIndex = 15
        Me.shipvalue5.Text = ""
        '
        'shipvalue6
        '
        Me.shipvalue6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.shipvalue6.Enabled = False
        Me.shipvalue6.Location = New System.Drawing.Point(152, 184)
        Me.shipvalue6.Name = "shipvalue6"
        Me.shipvalue6.Size = New System.Drawing.Size(80, 19)
        Me.shipvalue6.TabIndex = 15
        Me.shipvalue6.Text = ""
        '
        'shipvalue7
        '
        Me.shipvalue7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.shipvalue7.Enabled = False
        Me.shipvalue7.Location = New System.Drawing.Point(152, 216)
        Me.shipvalue7.Name = "shipvalue7"
        Me.shipvalue7.Size = New System.Drawing.Size(80, 19)
        Me.shipvalue7.TabIndex = 15
        Me.shipvalue7.Text = ""
        '
        'shipvalue8
        '
        Me.shipvalue8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.shipvalue8.Enabled = False
        Me.shipvalue8.Location = New System.Drawing.Point(152, 248)
        Me.shipvalue8.Name = "shipvalue8"
        Me.shipvalue8.Size = New System.Drawing.Size(80, 19)
        Me.shipvalue8.TabIndex = 15
        Me.shipvalue8.Text = ""
        '
        'shipvalue9
        '
        Me.shipvalue9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.shipvalue9.Enabled = False
        Me.shipvalue9.Location = New System.Drawing.Point(152, 280)
        Me.shipvalue9.Name = "shipvalue9"
        Me.shipvalue9.Size = New System.Drawing.Size(80, 19)
        Me.shipvalue9.TabIndex = 15
        Me.shipvalue9.Text = ""
        '
        'shipvalue10
        '
        Me.shipvalue10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.shipvalue10.Enabled = False
        Me.shipvalue10.Location = New System.Drawing.Point(152, 312)
        Me.shipvalue10.Name = "shipvalue10"
        Me.shipvalue10.Size = New System.Drawing.Size(80, 19)
        Me.shipvalue10.TabIndex = 15
        Me.shipvalue10.Text = ""
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.Label27)
        Me.GroupBox5.Controls.Add(Me.OptionBig)
        Me.GroupBox5.Controls.Add(Me.OptionPower)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.OptionColor)
        Me.GroupBox5.Controls.Add(Me.OptionGift)
        Me.GroupBox5.Controls.Add(Me.OptionAffiliate)
        Me.GroupBox5.Controls.Add(Me.OptionMinimum)
        Me.GroupBox5.Controls.Add(Me.Label30)
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.Red
        Me.GroupBox5.Location = New System.Drawing.Point(8, 64)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(440, 288)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "有料オプション"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(16, 24)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(104, 32)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "注目のオークション"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(16, 64)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(104, 32)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "太字テキスト"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(16, 104)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(104, 32)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "背景色"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(16, 184)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(104, 32)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "最低落札価格"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(16, 144)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(104, 32)
        Me.Label22.TabIndex = 1
        Me.Label22.Text = "贈答品アイコン"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(16, 224)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(104, 32)
        Me.Label27.TabIndex = 1
        Me.Label27.Text = "アフィリエイト"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OptionBig
        '
        Me.OptionBig.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OptionBig.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionBig.Location = New System.Drawing.Point(128, 68)
        Me.OptionBig.Name = "OptionBig"
        Me.OptionBig.Size = New System.Drawing.Size(224, 24)
        Me.OptionBig.TabIndex = 1
        Me.OptionBig.Text = "使用する (1出品あたり10.50円)"
        '
        'OptionPower
        '
        Me.OptionPower.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OptionPower.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionPower.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.OptionPower.Location = New System.Drawing.Point(184, 29)
        Me.OptionPower.MaxLength = 4
        Me.OptionPower.Name = "OptionPower"
        Me.OptionPower.Size = New System.Drawing.Size(40, 20)
        Me.OptionPower.TabIndex = 0
        Me.OptionPower.Text = ""
        Me.OptionPower.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(128, 34)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(309, 23)
        Me.Label23.TabIndex = 3
        Me.Label23.Text = "1日あたり　　　　　　円 (税別20円以上1円単位)"
        '
        'OptionColor
        '
        Me.OptionColor.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OptionColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionColor.Location = New System.Drawing.Point(128, 108)
        Me.OptionColor.Name = "OptionColor"
        Me.OptionColor.Size = New System.Drawing.Size(224, 24)
        Me.OptionColor.TabIndex = 2
        Me.OptionColor.Text = "使用する (1出品あたり31.50円)"
        '
        'OptionGift
        '
        Me.OptionGift.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OptionGift.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionGift.Location = New System.Drawing.Point(128, 148)
        Me.OptionGift.Name = "OptionGift"
        Me.OptionGift.Size = New System.Drawing.Size(224, 24)
        Me.OptionGift.TabIndex = 3
        Me.OptionGift.Text = "使用する (1出品あたり21.00円)"
        '
        'OptionAffiliate
        '
        Me.OptionAffiliate.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OptionAffiliate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionAffiliate.Location = New System.Drawing.Point(128, 228)
        Me.OptionAffiliate.Name = "OptionAffiliate"
        Me.OptionAffiliate.Size = New System.Drawing.Size(72, 24)
        Me.OptionAffiliate.TabIndex = 5
        Me.OptionAffiliate.Text = "使用する"
        '
        'OptionMinimum
        '
        Me.OptionMinimum.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OptionMinimum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionMinimum.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.OptionMinimum.Location = New System.Drawing.Point(128, 189)
        Me.OptionMinimum.MaxLength = 10
        Me.OptionMinimum.Name = "OptionMinimum"
        Me.OptionMinimum.Size = New System.Drawing.Size(72, 20)
        Me.OptionMinimum.TabIndex = 4
        Me.OptionMinimum.Text = ""
        Me.OptionMinimum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(208, 197)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(136, 23)
        Me.Label30.TabIndex = 6
        Me.Label30.Text = "円 (1個あたり105.00円)"
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(256, 256)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(176, 23)
        Me.Label25.TabIndex = 7
        Me.Label25.Text = "料金の最終確認：2012/11/28"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label32)
        Me.GroupBox10.Controls.Add(Me.chkintlOK)
        Me.GroupBox10.Controls.Add(Me.AucCity)
        Me.GroupBox10.Controls.Add(Me.AucPref)
        Me.GroupBox10.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(440, 48)
        Me.GroupBox10.TabIndex = 1
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "出品者の地域"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(120, 16)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(56, 16)
        Me.Label32.TabIndex = 4
        Me.Label32.Text = "市区町村"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkintlOK
        '
        Me.chkintlOK.Location = New System.Drawing.Point(328, 16)
        Me.chkintlOK.Name = "chkintlOK"
        Me.chkintlOK.Size = New System.Drawing.Size(96, 24)
        Me.chkintlOK.TabIndex = 2
        Me.chkintlOK.Text = "海外発送する"
        '
        'AucCity
        '
        Me.AucCity.Location = New System.Drawing.Point(184, 16)
        Me.AucCity.Name = "AucCity"
        Me.AucCity.Size = New System.Drawing.Size(128, 19)
        Me.AucCity.TabIndex = 1
        Me.AucCity.Text = ""
        '
        'AucPref
        '
        Me.AucPref.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AucPref.Items.AddRange(New Object() {"北海道", "青森県", "岩手県", "宮城県", "秋田県", "山形県", "福島県", "茨城県", "栃木県", "群馬県", "埼玉県", "千葉県", "東京都", "神奈川県", "山梨県", "長野県", "新潟県", "富山県", "石川県", "福井県", "岐阜県", "静岡県", "愛知県", "三重県", "滋賀県", "京都府", "大阪府", "兵庫県", "奈良県", "和歌山県", "鳥取県", "島根県", "岡山県", "広島県", "山口県", "徳島県", "香川県", "愛媛県", "高知県", "福岡県", "佐賀県", "長崎県", "熊本県", "大分県", "宮崎県", "鹿児島県", "沖縄県", "海外"})
        Me.AucPref.Location = New System.Drawing.Point(16, 16)
        Me.AucPref.Name = "AucPref"
        Me.AucPref.Size = New System.Drawing.Size(96, 20)
        Me.AucPref.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox14)
        Me.TabPage5.Controls.Add(Me.SubmitButton)
        Me.TabPage5.Controls.Add(Me.FinalCheck)
        Me.TabPage5.Controls.Add(Me.DummyChk)
        Me.TabPage5.Controls.Add(Me.WarningMessage)
        Me.TabPage5.Controls.Add(Me.Button5)
        Me.TabPage5.Controls.Add(Me.StatusLabel)
        Me.TabPage5.Controls.Add(Me.ProgressBar1)
        Me.TabPage5.Controls.Add(Me.Button7)
        Me.TabPage5.Location = New System.Drawing.Point(4, 21)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(712, 359)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "ステップ5 [出品する]"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Button8)
        Me.GroupBox14.Controls.Add(Me.SaveCategory)
        Me.GroupBox14.Controls.Add(Me.Button3)
        Me.GroupBox14.Controls.Add(Me.Label26)
        Me.GroupBox14.Controls.Add(Me.Button9)
        Me.GroupBox14.Controls.Add(Me.Button10)
        Me.GroupBox14.Controls.Add(Me.TextBox1)
        Me.GroupBox14.Location = New System.Drawing.Point(368, 88)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(304, 176)
        Me.GroupBox14.TabIndex = 4
        Me.GroupBox14.TabStop = False
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(168, 88)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(128, 23)
        Me.Button8.TabIndex = 3
        Me.Button8.Text = "分類フォルダを開く"
        '
        'SaveCategory
        '
        Me.SaveCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SaveCategory.Location = New System.Drawing.Point(80, 16)
        Me.SaveCategory.Name = "SaveCategory"
        Me.SaveCategory.Size = New System.Drawing.Size(216, 20)
        Me.SaveCategory.TabIndex = 0
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button3.Location = New System.Drawing.Point(8, 48)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(288, 32)
        Me.Button3.TabIndex = 1
        Me.Button3.Text = "一括出品リストに追加"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(8, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(72, 23)
        Me.Label26.TabIndex = 11
        Me.Label26.Text = "分類フォルダ"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(168, 116)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(128, 23)
        Me.Button9.TabIndex = 4
        Me.Button9.Text = "分類フォルダを作成"
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.SystemColors.Control
        Me.Button10.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button10.Location = New System.Drawing.Point(8, 88)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(152, 80)
        Me.Button10.TabIndex = 2
        Me.Button10.Text = "一括出品"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(168, 144)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(128, 19)
        Me.TextBox1.TabIndex = 5
        Me.TextBox1.Text = ""
        '
        'SubmitButton
        '
        Me.SubmitButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SubmitButton.Location = New System.Drawing.Point(48, 216)
        Me.SubmitButton.Name = "SubmitButton"
        Me.SubmitButton.Size = New System.Drawing.Size(224, 23)
        Me.SubmitButton.TabIndex = 2
        Me.SubmitButton.Text = "ヤフオクの規約に同意して出品する"
        Me.SubmitButton.Visible = False
        '
        'FinalCheck
        '
        Me.FinalCheck.Location = New System.Drawing.Point(64, 216)
        Me.FinalCheck.Name = "FinalCheck"
        Me.FinalCheck.Size = New System.Drawing.Size(208, 24)
        Me.FinalCheck.TabIndex = 1
        Me.FinalCheck.Text = "ヤフオクの規約に同意して即出品する"
        '
        'DummyChk
        '
        Me.DummyChk.Location = New System.Drawing.Point(64, 248)
        Me.DummyChk.Name = "DummyChk"
        Me.DummyChk.Size = New System.Drawing.Size(288, 24)
        Me.DummyChk.TabIndex = 2
        Me.DummyChk.Text = "連続して同一商品を出品する（ダミー文字追加機能）"
        Me.DummyChk.Visible = False
        '
        'WarningMessage
        '
        Me.WarningMessage.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WarningMessage.ForeColor = System.Drawing.Color.Red
        Me.WarningMessage.Location = New System.Drawing.Point(48, 64)
        Me.WarningMessage.Name = "WarningMessage"
        Me.WarningMessage.Size = New System.Drawing.Size(304, 16)
        Me.WarningMessage.TabIndex = 7
        Me.WarningMessage.Text = "有料オプションが選択されています。"
        Me.WarningMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.WarningMessage.Visible = False
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(280, 216)
        Me.Button5.Name = "Button5"
        Me.Button5.TabIndex = 3
        Me.Button5.Text = "キャンセル"
        '
        'StatusLabel
        '
        Me.StatusLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.StatusLabel.Location = New System.Drawing.Point(48, 152)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(304, 23)
        Me.StatusLabel.TabIndex = 4
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(48, 184)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(304, 23)
        Me.ProgressBar1.Step = 8
        Me.ProgressBar1.TabIndex = 3
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Button7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button7.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button7.ForeColor = System.Drawing.Color.White
        Me.Button7.Location = New System.Drawing.Point(48, 88)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(304, 56)
        Me.Button7.TabIndex = 0
        Me.Button7.Text = "出品スタート!!!"
        '
        'PicOpenDialog
        '
        Me.PicOpenDialog.Filter = "画像ファイル(*.jpg;*.jpeg;*.gif)|*.jpg;*.jpeg;*.gif"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.Filter = "出品データファイル(*.amx)|*.amx|すべてのファイル(*.*)|*.*"
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.DefaultExt = "amx"
        Me.SaveFileDialog.Filter = "出品データファイル(*.amx)|*.amx|すべてのファイル(*.*)|*.*"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 683)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(736, 22)
        Me.StatusBar1.TabIndex = 2
        Me.StatusBar1.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 720
        '
        'AxWebBrowser1
        '
        Me.AxWebBrowser1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AxWebBrowser1.Enabled = True
        Me.AxWebBrowser1.Location = New System.Drawing.Point(8, 400)
        Me.AxWebBrowser1.OcxState = CType(resources.GetObject("AxWebBrowser1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWebBrowser1.Size = New System.Drawing.Size(720, 280)
        Me.AxWebBrowser1.TabIndex = 3
        Me.AxWebBrowser1.TabStop = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 100
        '
        'MainForm
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(736, 705)
        Me.Controls.Add(Me.AxWebBrowser1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(744, 0)
        Me.Name = "MainForm"
        Me.Text = "おまかせ君エディター"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        CType(Me.AxWebBrowser2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
