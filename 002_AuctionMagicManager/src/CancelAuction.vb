' Cancels a batch of auctions by driving an embedded web browser through each auction's
' cancellation page in turn. The constructor copies the caller's checked rows into this form's
' list and restores saved window geometry from the shared FormsInfo. Start_Click opens the first
' row's page, and each DocumentComplete event then advances a state machine held in BrowserFlag
' and CurrentItem: it submits the confirmation page's first form, and on the following page it
' records the row's result and moves to the next row. Cancel_Click clears the flag so that later
' page loads are ignored, and Closing writes the geometry back to FormsInfo.
Option Explicit On 

Imports System.ComponentModel

Public Class CancelAuction

    ''' <summary>
    ''' Created in the Load handler, so it exists before any button can be clicked.
    ''' </summary>
    Private BrowserWrapper As BrowserWrapper

    Private FormsInfo As FormsInfo

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New(ByRef lv As System.Windows.Forms.ListView, ByRef fi As FormsInfo)
        MyBase.New()

        InitializeComponent()

        'キャッシュ
        ParentListView = lv                     '親ListViewをキャッシュ
        FormsInfo = fi

        'ウィンドウサイズ復元など
        If (FormsInfo.CancelSize.Height > 0) And (FormsInfo.CancelSize.Width > 0) Then
            ' A panel height under 150 is reset to 208 before the comparison below. With a saved
            ' height of 100, the form size is applied only if it is taller than 218.
            If FormsInfo.CancelPanel.Height < 150 Then FormsInfo.CancelPanel.Height = 208
            If FormsInfo.CancelSize.Height > FormsInfo.CancelPanel.Height + 10 Then
                Me.Size = FormsInfo.CancelSize
                Panel1.Size = FormsInfo.CancelPanel
            End If
            If (FormsInfo.CancelLocation.X > 0) And (FormsInfo.CancelLocation.Y > 0) Then Me.Location = FormsInfo.CancelLocation
            ' Reads one saved width per column, so CancelColumnWidth needs at least as many
            ' entries as the list has columns.
            For i As Integer = 0 To ListView.Columns.Count - 1
                ListView.Columns.Item(i).Width = FormsInfo.CancelColumnWidth(i)
            Next
        End If

        'リストアイテムをコピー
        For Each lvi As ListViewItem In ParentListView.CheckedItems
            Dim newlvi As ListViewItem = ListRow.Copy(lvi)
            ' Each copied row gets one extra empty subitem. Status text is later written to
            ' subitem 9.
            newlvi.SubItems.Add("")
            ListView.Items.Add(newlvi)
        Next

        'プログレスバーの最大値設定
        ProgressBar1.Maximum = ListView.Items.Count

        'ブランクページ表示
        AxWebBrowser1.Navigate("about:blank")

    End Sub

#End Region

    Private BrowserFlag As String = ""                      'ブラウザの状態
    Private CurrentItem As Integer = 0                      '現在のアイテム
    Private ParentListView As System.Windows.Forms.ListView '呼び出し元のListView

    Private Sub Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Start.Click

        '処理を開始する
        If ListView.Items.Count = 0 Then
            MessageBox.Show("取り消すオークションがありません。")
            Me.Close()
            Exit Sub
        End If

        '警告
        For Each lvi As ListViewItem In ListView.Items
            If lvi.SubItems(3).Text <> "-" Then
                Select Case MessageBox.Show("入札があるオークションを取り消すとキャンセル料が発生します。" & vbCrLf & "取り消しを行いますか？", "取り消しの確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    Case DialogResult.Yes
                        Exit For
                    Case Else
                        Exit Sub
                End Select
            End If
        Next

        '処理開始
        ListView.ContextMenu = Nothing
        Me.Start.Enabled = False
        Me.Cancel.Enabled = True
        BrowserWrapper.ImageOff()
        BrowserFlag = "CancelAuction"
        CurrentItem = 0
        ' Subitem 9 holds the row's status, and subitem 6 and subitem 0 supply the host part and
        ' the auction ID for the cancellation URL.
        ListView.Items(CurrentItem).SubItems(9).Text = "処理中"
        ListView.Items(CurrentItem).Selected = True
        AxWebBrowser1.Navigate("http://pageinfo" & ListView.Items(CurrentItem).SubItems(6).Text & ".auctions.yahoo.co.jp/jp/show/cancelauction?aID=" & ListView.Items(CurrentItem).SubItems(0).Text)

    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click

        '停止する
        Me.Cancel.Enabled = False
        ' Clearing the flag makes the DocumentComplete handler ignore any page that still finishes
        ' loading.
        BrowserFlag = ""                                                'ブラウザの状態
        AxWebBrowser1.Stop()
        ' Cancel.Enabled doubles as the in-progress marker that ListView_DoubleClick checks.
        ListView.Items(CurrentItem).SubItems(9).Text = "強制ストップ"
        MessageBox.Show("一括取り消し処理をキャンセルしました。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        System.GC.Collect()

    End Sub

#Region " AxWebBrowser関連のイベントハンドラ "

    Private Sub AxWebBrowser1_DocumentComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles AxWebBrowser1.DocumentComplete

        ' Blank pages, and pages from the excluded domain, never advance the state machine.
        If (e.uRL = "about:blank") Or (e.uRL.ToString.IndexOf("facebook.com") <> -1) Then Exit Sub

        Dim Err As System.Exception

        '確認ページ
        If BrowserFlag = "CancelAuction" Then
            ' The flag is set before submit, so the page returned by the submission is handled as
            ' the final page.
            BrowserFlag = "CancelAuctionNext"
            Try
                AxWebBrowser1.Document.forms(0).submit()
                Exit Sub
            Catch Err
                ' When the submit throws, the flag is already "CancelAuctionNext", so the block
                ' below runs in this same event and moves straight to the next row.
                ListView.Items(CurrentItem).SubItems(9).Text = "失敗"
                ProgressBar1.Value += 1
            End Try
        End If

        '最終ページ
        If BrowserFlag = "CancelAuctionNext" Then
            ' A row already marked as failed keeps that status and is not counted a second time.
            If ListView.Items(CurrentItem).SubItems(9).Text <> "失敗" Then
                ListView.Items(CurrentItem).SubItems(9).Text = "成功"
                ProgressBar1.Value += 1
            End If
            CurrentItem += 1
            System.GC.Collect()
            ' Each row after the first repeats the steps of Start_Click, turning images off again
            ' in case a double-click turned them on.
            If CurrentItem < ListView.Items.Count Then
                BrowserWrapper.ImageOff()
                BrowserFlag = "CancelAuction"
                ListView.Items(CurrentItem).SubItems(9).Text = "処理中"
                ListView.Items(CurrentItem).Selected = True
                AxWebBrowser1.Navigate("http://pageinfo" & ListView.Items(CurrentItem).SubItems(6).Text & ".auctions.yahoo.co.jp/jp/show/cancelauction?aID=" & ListView.Items(CurrentItem).SubItems(0).Text)
            Else
                BrowserFlag = ""
                Me.Cancel.Enabled = False
                ' Only the checked rows whose auction was cancelled here leave the parent list.
                ListRow.RemoveDone(ParentListView, ListView, 9)
                MessageBox.Show("一括取り消し処理が完了しました。", "報告", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

    End Sub

    Private Sub AxWebBrowser1_StatusTextChange(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_StatusTextChangeEvent) Handles AxWebBrowser1.StatusTextChange
        StatusBarPanel1.Text = e.text
    End Sub

#End Region

    Private Sub CancelAuction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'ブラウザラッパーの生成
        BrowserWrapper = New BrowserWrapper(AxWebBrowser1)
        BrowserWrapper.FrameOff()

    End Sub

    Private Sub ListView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView.DoubleClick

        '選択アイテムが1つでない場合は抜ける
        If ListView.SelectedItems.Count <> 1 Then Exit Sub

        '通信中の時は抜ける
        If Me.Cancel.Enabled = True Then Exit Sub

        'ダブルクリックした項目を表示する
        Try
            ' Only works between runs. Images are turned on so the full auction page shows.
            If ListView.SelectedItems(0).SubItems(0).Text <> "" Then
                BrowserWrapper.ImageOn()
                AxWebBrowser1.Navigate("http://page.auctions.yahoo.co.jp/jp/auction/" & ListView.SelectedItems(0).SubItems(0).Text)
            End If
        Catch Err As System.Exception
            '例外では何も処理しない
        End Try

    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click

        '選択したアイテムを削除する
        Try
            While ListView.SelectedItems.Count > 0
                ListView.SelectedItems(0).Remove()
                ' Keeps the progress maximum equal to the remaining row count.
                ProgressBar1.Maximum -= 1
            End While
        Catch
            '何もしない
        End Try

    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click

        '全てのアイテムを選択する
        For Each lvi As ListViewItem In ListView.Items
            lvi.Selected = True
        Next

    End Sub

    Private Sub CancelAuction_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        'ウィンドウサイズ保存など
        Try
            FormsInfo.CancelSize = Me.Size
            FormsInfo.CancelLocation = Me.Location
            FormsInfo.CancelPanel = Panel1.Size
            For i As Integer = 0 To ListView.Columns.Count - 1
                FormsInfo.CancelColumnWidth(i) = ListView.Columns.Item(i).Width
            Next
        Catch Err As System.Exception
            MessageBox.Show(Err.ToString)
        End Try

    End Sub

End Class
