Option Strict Off
Option Explicit On 

Imports System.Web.HttpUtility
Imports Microsoft.Win32

Partial Public Class SubmitAuction
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SubmitAuction))
        Me.ListView = New System.Windows.Forms.ListView()
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.EditMenu = New System.Windows.Forms.ContextMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.AxWebBrowser1 = New AxSHDocVw.AxWebBrowser()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Interval = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.FinalCheck = New System.Windows.Forms.CheckBox()
        Me.goNextSubmit = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Start = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Reserve = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.AucTerm = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.AucRepeat = New System.Windows.Forms.ComboBox()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView
        '
        Me.ListView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader16, Me.ColumnHeader2, Me.ColumnHeader5, Me.ColumnHeader4, Me.ColumnHeader3, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader1})
        Me.ListView.ContextMenu = Me.EditMenu
        Me.ListView.FullRowSelect = True
        Me.ListView.GridLines = True
        Me.ListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView.HideSelection = False
        Me.ListView.Location = New System.Drawing.Point(8, 8)
        Me.ListView.Name = "ListView"
        Me.ListView.Size = New System.Drawing.Size(816, 136)
        Me.ListView.TabIndex = 0
        Me.ListView.TabStop = False
        Me.ListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "商品名"
        Me.ColumnHeader16.Width = 269
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "開始価格"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader2.Width = 80
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "即決価格"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader5.Width = 80
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "個数"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader4.Width = 38
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "期間（目安）"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader3.Width = 77
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "再出品"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader6.Width = 50
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "カテゴリコード"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader7.Width = 100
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
        Me.MenuItem1.Text = "選択した商品をリストから削除する"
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
        Me.AxWebBrowser1.Size = New System.Drawing.Size(832, 189)
        Me.AxWebBrowser1.TabIndex = 7
        Me.AxWebBrowser1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.FinalCheck)
        Me.Panel1.Controls.Add(Me.goNextSubmit)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Controls.Add(Me.Start)
        Me.Panel1.Controls.Add(Me.ListView)
        Me.Panel1.Controls.Add(Me.Cancel)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(832, 264)
        Me.Panel1.TabIndex = 8
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Interval)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Location = New System.Drawing.Point(232, 149)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(160, 37)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'Interval
        '
        Me.Interval.Location = New System.Drawing.Point(72, 11)
        Me.Interval.Name = "Interval"
        Me.Interval.Size = New System.Drawing.Size(56, 19)
        Me.Interval.TabIndex = 0
        Me.Interval.Text = "0"
        Me.Interval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 13)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 16)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "出品間隔"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(133, 13)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 16)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "秒"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FinalCheck
        '
        Me.FinalCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FinalCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FinalCheck.Location = New System.Drawing.Point(689, 200)
        Me.FinalCheck.Name = "FinalCheck"
        Me.FinalCheck.Size = New System.Drawing.Size(144, 24)
        Me.FinalCheck.TabIndex = 4
        Me.FinalCheck.Text = "最終確認を手動で行う。"
        '
        'goNextSubmit
        '
        Me.goNextSubmit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.goNextSubmit.Enabled = False
        Me.goNextSubmit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.goNextSubmit.Location = New System.Drawing.Point(696, 168)
        Me.goNextSubmit.Name = "goNextSubmit"
        Me.goNextSubmit.Size = New System.Drawing.Size(128, 23)
        Me.goNextSubmit.TabIndex = 5
        Me.goNextSubmit.Text = "次のオークションへ進める"
        Me.goNextSubmit.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 232)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(584, 23)
        Me.ProgressBar1.TabIndex = 8
        '
        'Start
        '
        Me.Start.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Start.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Start.Location = New System.Drawing.Point(600, 232)
        Me.Start.Name = "Start"
        Me.Start.Size = New System.Drawing.Size(112, 24)
        Me.Start.TabIndex = 5
        Me.Start.Text = "処理を開始する"
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.Enabled = False
        Me.Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel.Location = New System.Drawing.Point(720, 232)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(104, 24)
        Me.Cancel.TabIndex = 6
        Me.Cancel.Text = "強制ストップ"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox2.Controls.Add(Me.Reserve)
        Me.GroupBox2.Location = New System.Drawing.Point(232, 186)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(232, 40)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "処理開始日時"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(88, 12)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(88, 19)
        Me.DateTimePicker1.TabIndex = 0
        '
        'Reserve
        '
        Me.Reserve.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Reserve.Location = New System.Drawing.Point(184, 10)
        Me.Reserve.Name = "Reserve"
        Me.Reserve.Size = New System.Drawing.Size(40, 24)
        Me.Reserve.TabIndex = 1
        Me.Reserve.Text = "予約"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.AucTerm)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.AucRepeat)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 149)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(216, 77)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "一括設定（上書き設定）"
        '
        'AucTerm
        '
        Me.AucTerm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AucTerm.Items.AddRange(New Object() {"ファイルに従う（通常）", "最短に強制設定", "1日間に強制設定", "2日間に強制設定", "3日間に強制設定", "4日間に強制設定", "5日間に強制設定", "6日間に強制設定"})
        Me.AucTerm.Location = New System.Drawing.Point(74, 18)
        Me.AucTerm.Name = "AucTerm"
        Me.AucTerm.Size = New System.Drawing.Size(128, 20)
        Me.AucTerm.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "期間"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "再出品"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AucRepeat
        '
        Me.AucRepeat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AucRepeat.Items.AddRange(New Object() {"ファイルに従う（通常）", "0回", "1回", "2回", "3回"})
        Me.AucRepeat.Location = New System.Drawing.Point(74, 47)
        Me.AucRepeat.Name = "AucRepeat"
        Me.AucRepeat.Size = New System.Drawing.Size(128, 20)
        Me.AucRepeat.TabIndex = 1
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 264)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(832, 3)
        Me.Splitter1.TabIndex = 9
        Me.Splitter1.TabStop = False
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 456)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(832, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 10
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 832
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.AxWebBrowser1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 267)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(832, 189)
        Me.Panel2.TabIndex = 11
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'SubmitAuction
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(832, 478)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "SubmitAuction"
        Me.Text = "一括出品"
        CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

#Region "出品イベント"

    ''' <summary>
    ''' Begins a run at the first row: it locks the settings and the list, sets BrowserFlag to
    ''' "1_Confirm" and sends the browser to that row's submission page, or marks and skips the row
    ''' when it has no category.
    ''' </summary>
    Private Sub Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Start.Click

        ' An empty list closes the form here, because the steps below index item 0.
        If ListView.Items.Count = 0 Then
            MessageBox.Show("出品するオークションがありません。")
            Me.Close()
            Return
        End If
        Me.Text = "一括出品 【処理中】"

        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        ' Without the menu, rows cannot be deleted or reordered mid-run.
        ListView.ContextMenu = Nothing

        Start.Enabled = False
        Cancel.Enabled = True
        goNextSubmit.Enabled = True

        Call BrowserWrapper.ImageOff()

        ' フラグを更新する
        BrowserFlag = "1_Confirm"

        ' Every run starts from row 0, whichever row was selected before.
        CurrentItem = 0

        ' Index 7 is the status column.
        ListView.Items(CurrentItem).SubItems(7).Text = "処理中"
        ListView.Items(CurrentItem).Selected = True
        ' Tag must hold the item's selling data; Option Strict Off converts it at run time.
        CurrentSellingData = ListView.Items(CurrentItem).Tag

        '利用規約へのリンクをたどらない場合
        If CurrentSellingData.CategoryUrl <> "" Then
            ' tos=yes is joined with an ampersand, so the category URL must already carry a query
            ' string.
            AxWebBrowser1.Navigate(CurrentSellingData.CategoryUrl & "&tos=yes")
        ElseIf CurrentSellingData.CategoryCode <> "" Then
            ' With only a code, the URL is built from it; for example, code 2084 gives
            ' "...submit?category=2084&cc=jp&tos=yes".
            AxWebBrowser1.Navigate("http://list.auctions.yahoo.co.jp/jp/show/submit?category=" & CurrentSellingData.CategoryCode & "&cc=jp&tos=yes")
        Else
            ' With neither URL nor code the row is marked and skipped without navigating.
            ListView.Items(CurrentItem).SubItems(7).Text = "カテゴリエラー"
            ' Control passes to StartNextItem for the skipped row, and the Return keeps anything
            ' after it in this method from running.
            StartNextItem()
            Return
        End If

    End Sub

#End Region

#Region "強制停止"

    ''' <summary>
    ''' Stops a run or a pending reservation: the timer is disabled so a scheduled start cannot
    ''' fire, and the current row is marked as stopped.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Text = "一括出品 【強制終了】"
        Timer1.Enabled = False
        Cancel.Enabled = False
        FinalCheck.Enabled = False
        goNextSubmit.Enabled = False

        BrowserFlag = ""
        AxWebBrowser1.Stop()
        ' CurrentItem must still index an existing row, or this line throws.
        ListView.Items(CurrentItem).SubItems(7).Text = "強制ストップ"
        MessageBox.Show("一括出品処理をキャンセルしました。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        System.GC.Collect()
    End Sub

#End Region

#Region "表示チェック"

    ''' <summary>
    ''' Reads the body text of the browser's current document, so a page must be loaded before this
    ''' is called.
    ''' </summary>
    Private Function VisibleCheck() As Boolean
        ' True only when the page text contains the DNS error message, meaning the page failed to
        ' load.
        If Me.AxWebBrowser1.Document.body.innerText.indexOf("サーバーが見つからないか、DNS エラーです。") = -1 Then
            Return False
        End If
        Return True
    End Function

#End Region

End Class
