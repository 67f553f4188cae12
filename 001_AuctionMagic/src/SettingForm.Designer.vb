Partial Class SettingForm
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    'フォームがコンポーネントをクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UserId As System.Windows.Forms.TextBox
    Friend WithEvents Password As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents BankName2 As System.Windows.Forms.TextBox
    Friend WithEvents BankName1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents BankName4 As System.Windows.Forms.TextBox
    Friend WithEvents BankName3 As System.Windows.Forms.TextBox
    Friend WithEvents BankName6 As System.Windows.Forms.TextBox
    Friend WithEvents BankName5 As System.Windows.Forms.TextBox
    Friend WithEvents BankName7 As System.Windows.Forms.TextBox
    Friend WithEvents BankName8 As System.Windows.Forms.TextBox
    Friend WithEvents BankName9 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PayMethod1 As System.Windows.Forms.TextBox
    Friend WithEvents PayMethod2 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ShipName1 As System.Windows.Forms.TextBox
    Friend WithEvents ShipName2 As System.Windows.Forms.TextBox
    Friend WithEvents ShipName3 As System.Windows.Forms.TextBox
    Friend WithEvents ShipName4 As System.Windows.Forms.TextBox
    Friend WithEvents ShipName5 As System.Windows.Forms.TextBox
    Friend WithEvents ShipName6 As System.Windows.Forms.TextBox
    Friend WithEvents ShipLink5 As System.Windows.Forms.TextBox
    Friend WithEvents ShipLink1 As System.Windows.Forms.TextBox
    Friend WithEvents ShipLink2 As System.Windows.Forms.TextBox
    Friend WithEvents ShipLink4 As System.Windows.Forms.TextBox
    Friend WithEvents ShipLink6 As System.Windows.Forms.TextBox
    Friend WithEvents ShipLink3 As System.Windows.Forms.TextBox
    Friend WithEvents ShipLink10 As System.Windows.Forms.TextBox
    Friend WithEvents ShipName9 As System.Windows.Forms.TextBox
    Friend WithEvents ShipLink7 As System.Windows.Forms.TextBox
    Friend WithEvents ShipName10 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents ShipLink9 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents ShipName7 As System.Windows.Forms.TextBox
    Friend WithEvents ShipLink8 As System.Windows.Forms.TextBox
    Friend WithEvents ShipName8 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents BankName10 As System.Windows.Forms.TextBox
    Friend WithEvents PayMethod4 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents PayMethod3 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents EndingConfirm As System.Windows.Forms.CheckBox
    Friend WithEvents FinalConfirm As System.Windows.Forms.CheckBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。
    'コード エディタを使って変更しないでください。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SettingForm))
        Me.UserId = New System.Windows.Forms.TextBox()
        Me.Password = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.EndingConfirm = New System.Windows.Forms.CheckBox()
        Me.FinalConfirm = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.BankName2 = New System.Windows.Forms.TextBox()
        Me.BankName1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.BankName4 = New System.Windows.Forms.TextBox()
        Me.BankName3 = New System.Windows.Forms.TextBox()
        Me.BankName6 = New System.Windows.Forms.TextBox()
        Me.BankName5 = New System.Windows.Forms.TextBox()
        Me.BankName7 = New System.Windows.Forms.TextBox()
        Me.BankName8 = New System.Windows.Forms.TextBox()
        Me.BankName9 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.BankName10 = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PayMethod1 = New System.Windows.Forms.TextBox()
        Me.PayMethod2 = New System.Windows.Forms.TextBox()
        Me.PayMethod4 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.PayMethod3 = New System.Windows.Forms.TextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ShipName1 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ShipName2 = New System.Windows.Forms.TextBox()
        Me.ShipName3 = New System.Windows.Forms.TextBox()
        Me.ShipName4 = New System.Windows.Forms.TextBox()
        Me.ShipName5 = New System.Windows.Forms.TextBox()
        Me.ShipName6 = New System.Windows.Forms.TextBox()
        Me.ShipLink5 = New System.Windows.Forms.TextBox()
        Me.ShipLink1 = New System.Windows.Forms.TextBox()
        Me.ShipLink2 = New System.Windows.Forms.TextBox()
        Me.ShipLink4 = New System.Windows.Forms.TextBox()
        Me.ShipLink6 = New System.Windows.Forms.TextBox()
        Me.ShipLink3 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ShipLink10 = New System.Windows.Forms.TextBox()
        Me.ShipName9 = New System.Windows.Forms.TextBox()
        Me.ShipLink7 = New System.Windows.Forms.TextBox()
        Me.ShipName10 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ShipLink9 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.ShipName7 = New System.Windows.Forms.TextBox()
        Me.ShipLink8 = New System.Windows.Forms.TextBox()
        Me.ShipName8 = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'UserId
        '
        Me.UserId.Location = New System.Drawing.Point(80, 17)
        Me.UserId.Name = "UserId"
        Me.UserId.Size = New System.Drawing.Size(136, 19)
        Me.UserId.TabIndex = 0
        Me.UserId.Text = ""
        '
        'Password
        '
        Me.Password.Location = New System.Drawing.Point(80, 45)
        Me.Password.Name = "Password"
        Me.Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Password.Size = New System.Drawing.Size(136, 19)
        Me.Password.TabIndex = 1
        Me.Password.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.Password)
        Me.GroupBox1.Controls.Add(Me.UserId)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(448, 120)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "アカウント設定"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 23)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Yahoo!ID"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 23)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "パスワード"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(488, 408)
        Me.TabControl1.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(480, 383)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "アカウント・ソフトウェア設定"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.EndingConfirm)
        Me.GroupBox4.Controls.Add(Me.FinalConfirm)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 144)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(448, 72)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "ソフトウェア動作設定"
        '
        'EndingConfirm
        '
        Me.EndingConfirm.Location = New System.Drawing.Point(16, 16)
        Me.EndingConfirm.Name = "EndingConfirm"
        Me.EndingConfirm.Size = New System.Drawing.Size(336, 24)
        Me.EndingConfirm.TabIndex = 0
        Me.EndingConfirm.Text = "ソフトウェア終了時に確認のメッセージを表示しない。"
        '
        'FinalConfirm
        '
        Me.FinalConfirm.Location = New System.Drawing.Point(16, 40)
        Me.FinalConfirm.Name = "FinalConfirm"
        Me.FinalConfirm.Size = New System.Drawing.Size(336, 24)
        Me.FinalConfirm.TabIndex = 0
        Me.FinalConfirm.Text = "オークション出品時に最終確認を行わない。（即出品を行う）"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(480, 383)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "支払設定"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.BankName2)
        Me.GroupBox2.Controls.Add(Me.BankName1)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.BankName4)
        Me.GroupBox2.Controls.Add(Me.BankName3)
        Me.GroupBox2.Controls.Add(Me.BankName6)
        Me.GroupBox2.Controls.Add(Me.BankName5)
        Me.GroupBox2.Controls.Add(Me.BankName7)
        Me.GroupBox2.Controls.Add(Me.BankName8)
        Me.GroupBox2.Controls.Add(Me.BankName9)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.BankName10)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(440, 176)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "振込先銀行名"
        '
        'BankName2
        '
        Me.BankName2.Location = New System.Drawing.Point(72, 48)
        Me.BankName2.MaxLength = 30
        Me.BankName2.Name = "BankName2"
        Me.BankName2.Size = New System.Drawing.Size(136, 19)
        Me.BankName2.TabIndex = 1
        Me.BankName2.Text = ""
        '
        'BankName1
        '
        Me.BankName1.Location = New System.Drawing.Point(72, 16)
        Me.BankName1.MaxLength = 30
        Me.BankName1.Name = "BankName1"
        Me.BankName1.Size = New System.Drawing.Size(136, 19)
        Me.BankName1.TabIndex = 0
        Me.BankName1.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 23)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "振込先1"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 23)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "振込先2"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 23)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "振込先3"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 23)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "振込先4"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 144)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 23)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "振込先5"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(232, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 23)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "振込先6"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(232, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 23)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "振込先7"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(232, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 23)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "振込先8"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(232, 112)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 23)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "振込先9"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BankName4
        '
        Me.BankName4.Location = New System.Drawing.Point(72, 112)
        Me.BankName4.MaxLength = 30
        Me.BankName4.Name = "BankName4"
        Me.BankName4.Size = New System.Drawing.Size(136, 19)
        Me.BankName4.TabIndex = 3
        Me.BankName4.Text = ""
        '
        'BankName3
        '
        Me.BankName3.Location = New System.Drawing.Point(72, 80)
        Me.BankName3.MaxLength = 30
        Me.BankName3.Name = "BankName3"
        Me.BankName3.Size = New System.Drawing.Size(136, 19)
        Me.BankName3.TabIndex = 2
        Me.BankName3.Text = ""
        '
        'BankName6
        '
        Me.BankName6.Location = New System.Drawing.Point(288, 16)
        Me.BankName6.MaxLength = 30
        Me.BankName6.Name = "BankName6"
        Me.BankName6.Size = New System.Drawing.Size(136, 19)
        Me.BankName6.TabIndex = 5
        Me.BankName6.Text = ""
        '
        'BankName5
        '
        Me.BankName5.Location = New System.Drawing.Point(72, 144)
        Me.BankName5.MaxLength = 30
        Me.BankName5.Name = "BankName5"
        Me.BankName5.Size = New System.Drawing.Size(136, 19)
        Me.BankName5.TabIndex = 4
        Me.BankName5.Text = ""
        '
        'BankName7
        '
        Me.BankName7.Location = New System.Drawing.Point(288, 48)
        Me.BankName7.MaxLength = 30
        Me.BankName7.Name = "BankName7"
        Me.BankName7.Size = New System.Drawing.Size(136, 19)
        Me.BankName7.TabIndex = 6
        Me.BankName7.Text = ""
        '
        'BankName8
        '
        Me.BankName8.Location = New System.Drawing.Point(288, 80)
        Me.BankName8.MaxLength = 30
        Me.BankName8.Name = "BankName8"
        Me.BankName8.Size = New System.Drawing.Size(136, 19)
        Me.BankName8.TabIndex = 7
        Me.BankName8.Text = ""
        '
        'BankName9
        '
        Me.BankName9.Location = New System.Drawing.Point(288, 112)
        Me.BankName9.MaxLength = 30
        Me.BankName9.Name = "BankName9"
        Me.BankName9.Size = New System.Drawing.Size(136, 19)
        Me.BankName9.TabIndex = 8
        Me.BankName9.Text = ""
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(230, 144)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(56, 23)
        Me.Label26.TabIndex = 3
        Me.Label26.Text = "振込先10"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BankName10
        '
        Me.BankName10.Location = New System.Drawing.Point(288, 144)
        Me.BankName10.MaxLength = 30
        Me.BankName10.Name = "BankName10"
        Me.BankName10.Size = New System.Drawing.Size(136, 19)
        Me.BankName10.TabIndex = 9
        Me.BankName10.Text = ""
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.PayMethod1)
        Me.GroupBox3.Controls.Add(Me.PayMethod2)
        Me.GroupBox3.Controls.Add(Me.PayMethod4)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.PayMethod3)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 208)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(440, 80)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "その他の支払方法"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 23)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "支払方法2"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 23)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "支払方法1"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PayMethod1
        '
        Me.PayMethod1.Location = New System.Drawing.Point(80, 16)
        Me.PayMethod1.MaxLength = 30
        Me.PayMethod1.Name = "PayMethod1"
        Me.PayMethod1.Size = New System.Drawing.Size(128, 19)
        Me.PayMethod1.TabIndex = 0
        Me.PayMethod1.Text = ""
        '
        'PayMethod2
        '
        Me.PayMethod2.Location = New System.Drawing.Point(80, 48)
        Me.PayMethod2.MaxLength = 30
        Me.PayMethod2.Name = "PayMethod2"
        Me.PayMethod2.Size = New System.Drawing.Size(128, 19)
        Me.PayMethod2.TabIndex = 1
        Me.PayMethod2.Text = ""
        '
        'PayMethod4
        '
        Me.PayMethod4.Location = New System.Drawing.Point(296, 48)
        Me.PayMethod4.MaxLength = 30
        Me.PayMethod4.Name = "PayMethod4"
        Me.PayMethod4.Size = New System.Drawing.Size(128, 19)
        Me.PayMethod4.TabIndex = 3
        Me.PayMethod4.Text = ""
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(224, 48)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(64, 23)
        Me.Label27.TabIndex = 3
        Me.Label27.Text = "支払方法4"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(224, 16)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(64, 23)
        Me.Label28.TabIndex = 3
        Me.Label28.Text = "支払方法3"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PayMethod3
        '
        Me.PayMethod3.Location = New System.Drawing.Point(296, 16)
        Me.PayMethod3.MaxLength = 30
        Me.PayMethod3.Name = "PayMethod3"
        Me.PayMethod3.Size = New System.Drawing.Size(128, 19)
        Me.PayMethod3.TabIndex = 2
        Me.PayMethod3.Text = ""
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label29)
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Controls.Add(Me.ShipName1)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.Label17)
        Me.TabPage3.Controls.Add(Me.Label18)
        Me.TabPage3.Controls.Add(Me.Label19)
        Me.TabPage3.Controls.Add(Me.ShipName2)
        Me.TabPage3.Controls.Add(Me.ShipName3)
        Me.TabPage3.Controls.Add(Me.ShipName4)
        Me.TabPage3.Controls.Add(Me.ShipName5)
        Me.TabPage3.Controls.Add(Me.ShipName6)
        Me.TabPage3.Controls.Add(Me.ShipLink5)
        Me.TabPage3.Controls.Add(Me.ShipLink1)
        Me.TabPage3.Controls.Add(Me.ShipLink2)
        Me.TabPage3.Controls.Add(Me.ShipLink4)
        Me.TabPage3.Controls.Add(Me.ShipLink6)
        Me.TabPage3.Controls.Add(Me.ShipLink3)
        Me.TabPage3.Controls.Add(Me.Label20)
        Me.TabPage3.Controls.Add(Me.Label21)
        Me.TabPage3.Controls.Add(Me.ShipLink10)
        Me.TabPage3.Controls.Add(Me.ShipName9)
        Me.TabPage3.Controls.Add(Me.ShipLink7)
        Me.TabPage3.Controls.Add(Me.ShipName10)
        Me.TabPage3.Controls.Add(Me.Label22)
        Me.TabPage3.Controls.Add(Me.Label23)
        Me.TabPage3.Controls.Add(Me.ShipLink9)
        Me.TabPage3.Controls.Add(Me.Label24)
        Me.TabPage3.Controls.Add(Me.Label25)
        Me.TabPage3.Controls.Add(Me.ShipName7)
        Me.TabPage3.Controls.Add(Me.ShipLink8)
        Me.TabPage3.Controls.Add(Me.ShipName8)
        Me.TabPage3.Location = New System.Drawing.Point(4, 21)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(480, 383)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "送料設定"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(6, 356)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(472, 23)
        Me.Label29.TabIndex = 20
        Me.Label29.Text = "※配送方法7～10の一律料金は料金をカンマ区切りで入力すると選択ボックスが表示されます。"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(16, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 23)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "配送方法1"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ShipName1
        '
        Me.ShipName1.Location = New System.Drawing.Point(88, 40)
        Me.ShipName1.MaxLength = 30
        Me.ShipName1.Name = "ShipName1"
        Me.ShipName1.Size = New System.Drawing.Size(112, 19)
        Me.ShipName1.TabIndex = 0
        Me.ShipName1.Text = ""
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(16, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 23)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "配送方法2"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(16, 104)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 23)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "配送方法3"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(16, 136)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 23)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "配送方法4"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(16, 168)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(64, 23)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "配送方法5"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(16, 200)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 23)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "配送方法6"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ShipName2
        '
        Me.ShipName2.Location = New System.Drawing.Point(88, 72)
        Me.ShipName2.MaxLength = 30
        Me.ShipName2.Name = "ShipName2"
        Me.ShipName2.Size = New System.Drawing.Size(112, 19)
        Me.ShipName2.TabIndex = 2
        Me.ShipName2.Text = ""
        '
        'ShipName3
        '
        Me.ShipName3.Location = New System.Drawing.Point(88, 104)
        Me.ShipName3.MaxLength = 30
        Me.ShipName3.Name = "ShipName3"
        Me.ShipName3.Size = New System.Drawing.Size(112, 19)
        Me.ShipName3.TabIndex = 4
        Me.ShipName3.Text = ""
        '
        'ShipName4
        '
        Me.ShipName4.Location = New System.Drawing.Point(88, 136)
        Me.ShipName4.MaxLength = 30
        Me.ShipName4.Name = "ShipName4"
        Me.ShipName4.Size = New System.Drawing.Size(112, 19)
        Me.ShipName4.TabIndex = 6
        Me.ShipName4.Text = ""
        '
        'ShipName5
        '
        Me.ShipName5.Location = New System.Drawing.Point(88, 168)
        Me.ShipName5.MaxLength = 30
        Me.ShipName5.Name = "ShipName5"
        Me.ShipName5.Size = New System.Drawing.Size(112, 19)
        Me.ShipName5.TabIndex = 8
        Me.ShipName5.Text = ""
        '
        'ShipName6
        '
        Me.ShipName6.Location = New System.Drawing.Point(88, 200)
        Me.ShipName6.MaxLength = 30
        Me.ShipName6.Name = "ShipName6"
        Me.ShipName6.Size = New System.Drawing.Size(112, 19)
        Me.ShipName6.TabIndex = 10
        Me.ShipName6.Text = ""
        '
        'ShipLink5
        '
        Me.ShipLink5.Location = New System.Drawing.Point(216, 168)
        Me.ShipLink5.Name = "ShipLink5"
        Me.ShipLink5.Size = New System.Drawing.Size(248, 19)
        Me.ShipLink5.TabIndex = 9
        Me.ShipLink5.Text = ""
        '
        'ShipLink1
        '
        Me.ShipLink1.Location = New System.Drawing.Point(216, 40)
        Me.ShipLink1.Name = "ShipLink1"
        Me.ShipLink1.Size = New System.Drawing.Size(248, 19)
        Me.ShipLink1.TabIndex = 1
        Me.ShipLink1.Text = ""
        '
        'ShipLink2
        '
        Me.ShipLink2.Location = New System.Drawing.Point(216, 72)
        Me.ShipLink2.Name = "ShipLink2"
        Me.ShipLink2.Size = New System.Drawing.Size(248, 19)
        Me.ShipLink2.TabIndex = 3
        Me.ShipLink2.Text = ""
        '
        'ShipLink4
        '
        Me.ShipLink4.Location = New System.Drawing.Point(216, 136)
        Me.ShipLink4.Name = "ShipLink4"
        Me.ShipLink4.Size = New System.Drawing.Size(248, 19)
        Me.ShipLink4.TabIndex = 7
        Me.ShipLink4.Text = ""
        '
        'ShipLink6
        '
        Me.ShipLink6.Location = New System.Drawing.Point(216, 200)
        Me.ShipLink6.Name = "ShipLink6"
        Me.ShipLink6.Size = New System.Drawing.Size(248, 19)
        Me.ShipLink6.TabIndex = 11
        Me.ShipLink6.Text = ""
        '
        'ShipLink3
        '
        Me.ShipLink3.Location = New System.Drawing.Point(216, 104)
        Me.ShipLink3.Name = "ShipLink3"
        Me.ShipLink3.Size = New System.Drawing.Size(248, 19)
        Me.ShipLink3.TabIndex = 5
        Me.ShipLink3.Text = ""
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(112, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 23)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "表示名"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(264, 16)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(160, 23)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "料金表のURL or 一律料金"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ShipLink10
        '
        Me.ShipLink10.Location = New System.Drawing.Point(216, 328)
        Me.ShipLink10.Name = "ShipLink10"
        Me.ShipLink10.Size = New System.Drawing.Size(248, 19)
        Me.ShipLink10.TabIndex = 19
        Me.ShipLink10.Text = ""
        '
        'ShipName9
        '
        Me.ShipName9.Location = New System.Drawing.Point(88, 296)
        Me.ShipName9.MaxLength = 30
        Me.ShipName9.Name = "ShipName9"
        Me.ShipName9.Size = New System.Drawing.Size(112, 19)
        Me.ShipName9.TabIndex = 16
        Me.ShipName9.Text = ""
        '
        'ShipLink7
        '
        Me.ShipLink7.Location = New System.Drawing.Point(216, 232)
        Me.ShipLink7.Name = "ShipLink7"
        Me.ShipLink7.Size = New System.Drawing.Size(248, 19)
        Me.ShipLink7.TabIndex = 13
        Me.ShipLink7.Text = ""
        '
        'ShipName10
        '
        Me.ShipName10.Location = New System.Drawing.Point(88, 328)
        Me.ShipName10.MaxLength = 30
        Me.ShipName10.Name = "ShipName10"
        Me.ShipName10.Size = New System.Drawing.Size(112, 19)
        Me.ShipName10.TabIndex = 18
        Me.ShipName10.Text = ""
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(16, 232)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(64, 23)
        Me.Label22.TabIndex = 4
        Me.Label22.Text = "配送方法7"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(16, 264)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(64, 23)
        Me.Label23.TabIndex = 4
        Me.Label23.Text = "配送方法8"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ShipLink9
        '
        Me.ShipLink9.Location = New System.Drawing.Point(216, 296)
        Me.ShipLink9.Name = "ShipLink9"
        Me.ShipLink9.Size = New System.Drawing.Size(248, 19)
        Me.ShipLink9.TabIndex = 17
        Me.ShipLink9.Text = ""
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(16, 296)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(64, 23)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "配送方法9"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(13, 328)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(72, 23)
        Me.Label25.TabIndex = 4
        Me.Label25.Text = "配送方法10"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ShipName7
        '
        Me.ShipName7.Location = New System.Drawing.Point(88, 232)
        Me.ShipName7.MaxLength = 30
        Me.ShipName7.Name = "ShipName7"
        Me.ShipName7.Size = New System.Drawing.Size(112, 19)
        Me.ShipName7.TabIndex = 12
        Me.ShipName7.Text = ""
        '
        'ShipLink8
        '
        Me.ShipLink8.Location = New System.Drawing.Point(216, 264)
        Me.ShipLink8.Name = "ShipLink8"
        Me.ShipLink8.Size = New System.Drawing.Size(248, 19)
        Me.ShipLink8.TabIndex = 15
        Me.ShipLink8.Text = ""
        '
        'ShipName8
        '
        Me.ShipName8.Location = New System.Drawing.Point(88, 264)
        Me.ShipName8.MaxLength = 30
        Me.ShipName8.Name = "ShipName8"
        Me.ShipName8.Size = New System.Drawing.Size(112, 19)
        Me.ShipName8.TabIndex = 14
        Me.ShipName8.Text = ""
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(14, 94)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(312, 18)
        Me.Label30.TabIndex = 4
        Me.Label30.Text = "※複数IDで出品される方は入力しないでください。"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(14, 74)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(312, 18)
        Me.Label31.TabIndex = 4
        Me.Label31.Text = "※両方を入力しておくと自動的にログインが行われます。"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SettingForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(504, 422)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SettingForm"
        Me.Text = "設定フォーム"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
