''' <summary>
''' Ends a batch of auctions early by driving an embedded browser through rows copied from the
''' checked items of the caller's list. Start_Click loads the first row's closing page.
''' DocumentComplete then advances a small state machine held in BrowserFlag and CurrentItem. On the
''' closing page it submits the first form; on the page that follows it records the outcome, moves
''' to the next row and navigates again. Cancel clears the flag so later page loads are ignored, and
''' window, panel and column sizes are read from FormsInfo when built and written back on closing.
''' </summary>
Public Class CloseAuction

    Public Sub New(ByRef lv As System.Windows.Forms.ListView, ByRef fi As FormsInfo)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        ParentListView = lv
        Me.FormsInfo = fi

        ' Saved layout is applied only when a size has been stored. A panel height under 150 is
        ' reset to 208, and the window size is restored only if it leaves more than 10 pixels
        ' beyond the panel.
        If (FormsInfo.CloseSize.Height > 0) And (FormsInfo.CloseSize.Width > 0) Then
            If FormsInfo.ClosePanel.Height < 150 Then FormsInfo.ClosePanel.Height = 208

            If FormsInfo.CloseSize.Height > (FormsInfo.ClosePanel.Height + 10) Then
                Me.Size = FormsInfo.CloseSize
                Panel1.Size = FormsInfo.ClosePanel
            End If

            If (FormsInfo.CloseLocation.X > 0) And (FormsInfo.CloseLocation.Y > 0) Then
                Me.Location = FormsInfo.CloseLocation
            End If

            Dim i As Integer
            For i = 0 To ListView.Columns.Count - 1
                ListView.Columns(i).Width = FormsInfo.CloseColumnWidth(i)
            Next
        End If

        Dim it As System.Windows.Forms.ListViewItem
        Dim clone As System.Windows.Forms.ListViewItem
        ' Rows are copied rather than moved, so the parent list keeps them until the run ends.
        ' Each copy gets one extra empty sub-item, and progress runs from zero to the number of
        ' copied rows.
        For Each it In ParentListView.CheckedItems
            clone = ListRow.Copy(it)
            clone.SubItems.Add("")
            ListView.Items.Add(clone)
        Next
        ProgressBar1.Maximum = ListView.Items.Count

        ' The blank page fires DocumentComplete, which returns early for about:blank, so this
        ' works even before Load creates BrowserWrapper.
        AxWebBrowser1.Navigate("about:blank")
    End Sub

    ''' <summary>
    ''' Empty when idle, "CloseAuction" while the closing page for CurrentItem is loading, and
    ''' "CloseAuctionNext" after its form has been submitted.
    ''' </summary>
    Private BrowserFlag As String = ""
    Private CurrentItem As Integer = 0
    Private ParentListView As System.Windows.Forms.ListView
    Private BrowserWrapper As BrowserWrapper
    Private FormsInfo As FormsInfo

    Private Sub Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Start.Click
        If ListView.Items.Count = 0 Then
            MessageBox.Show("早期終了するオークションがありません。")
            Me.Close()
            Exit Sub
        End If

        ' Removing the context menu during a run keeps rows from being deleted while CurrentItem
        ' still indexes into them.
        ListView.ContextMenu = Nothing
        Start.Enabled = False
        Cancel.Enabled = True
        BrowserWrapper.ImageOff()
        BrowserFlag = "CloseAuction"
        CurrentItem = 0
        ListView.Items(CurrentItem).SubItems(9).Text = "処理中"
        ListView.Items(CurrentItem).Selected = True
        ' The host name is built from sub-item 6 and the auction ID from sub-item 0; the status
        ' text is written through sub-item 9.
        AxWebBrowser1.Navigate("http://pageinfo" & ListView.Items(CurrentItem).SubItems(6).Text & ".auctions.yahoo.co.jp/jp/show/closeauction?aID=" & ListView.Items(CurrentItem).SubItems(0).Text)
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Cancel.Enabled = False
        BrowserFlag = ""
        ' With the flag cleared, any page that still completes falls through both branches, so the
        ' loop stops at CurrentItem. Start stays disabled, so the run cannot be restarted from
        ' this form.
        AxWebBrowser1.Stop()
        ListView.Items(CurrentItem).SubItems(9).Text = "強制ストップ"
        MessageBox.Show("一括早期終了処理をキャンセルしました。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        GC.Collect()
    End Sub

    Private Sub AxWebBrowser1_DocumentComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles AxWebBrowser1.DocumentComplete
        ' Blank pages and URLs containing facebook.com are ignored so they cannot advance the
        ' state.
        If e.uRL = "about:blank" Or e.uRL.ToString.IndexOf("facebook.com") <> -1 Then Exit Sub

        If BrowserFlag = "CloseAuction" Then
            BrowserFlag = "CloseAuctionNext"
            Try
                ' The result page of this submit raises the next DocumentComplete, which the
                ' CloseAuctionNext branch handles.
                AxWebBrowser1.Document.forms(0).submit()
                Exit Sub
            Catch ex As Exception
                ListView.Items(CurrentItem).SubItems(9).Text = "失敗"
                ProgressBar1.Value += 1
            End Try
        End If

        If BrowserFlag = "CloseAuctionNext" Then
            ' Example: with three rows where the second fails, progress goes 1 (success), 2
            ' (failure, counted in the Catch), 3 (success). It reaches Maximum 3 just as
            ' CurrentItem reaches 3.
            If ListView.Items(CurrentItem).SubItems(9).Text <> "失敗" Then
                ListView.Items(CurrentItem).SubItems(9).Text = "成功"
                ProgressBar1.Value += 1
            End If
            CurrentItem += 1
            GC.Collect()
            If CurrentItem < ListView.Items.Count Then
                BrowserWrapper.ImageOff()
                BrowserFlag = "CloseAuction"
                ListView.Items(CurrentItem).SubItems(9).Text = "処理中"
                ListView.Items(CurrentItem).Selected = True
                AxWebBrowser1.Navigate("http://pageinfo" & ListView.Items(CurrentItem).SubItems(6).Text & ".auctions.yahoo.co.jp/jp/show/closeauction?aID=" & ListView.Items(CurrentItem).SubItems(0).Text)
            Else
                BrowserFlag = ""
                Cancel.Enabled = False
                ' Only the checked rows whose auction ended here leave the parent list.
                ListRow.RemoveDone(ParentListView, ListView, 9)
                MessageBox.Show("一括早期終了処理が完了しました。", "報告", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub AxWebBrowser1_StatusTextChange(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_StatusTextChangeEvent) Handles AxWebBrowser1.StatusTextChange
        StatusBarPanel1.Text = e.text
    End Sub

    Private Sub CloseAuction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BrowserWrapper = New BrowserWrapper(AxWebBrowser1)
        BrowserWrapper.FrameOff()
    End Sub

    Private Sub ListView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView.DoubleClick
        ' Viewing a single auction's page is allowed only when no run is active, since a
        ' navigation during a run would be taken for the next step.
        If ListView.SelectedItems.Count <> 1 Then
            Exit Sub
        End If
        If Cancel.Enabled = True Then
            Exit Sub
        End If

        Try
            If ListView.SelectedItems(0).SubItems(0).Text <> "" Then
                BrowserWrapper.ImageOn()
                AxWebBrowser1.Navigate("http://page.auctions.yahoo.co.jp/jp/auction/" & ListView.SelectedItems(0).SubItems(0).Text)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Try
            While (ListView.SelectedItems.Count > 0)
                ListView.SelectedItems(0).Remove()
                ' Maximum shrinks with each removal so that a full run ends exactly at Maximum.
                ProgressBar1.Maximum -= 1
            End While
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim it As System.Windows.Forms.ListViewItem
        For Each it In ListView.Items
            it.Selected = True
        Next
    End Sub

    ''' <summary>
    ''' Saves the layout that the constructor restores the next time the form is created; column
    ''' widths are stored by index.
    ''' </summary>
    Private Sub CloseAuction_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            FormsInfo.CloseSize = Me.Size
            FormsInfo.CloseLocation = Me.Location
            FormsInfo.ClosePanel = Panel1.Size
            Dim i As Integer
            For i = 0 To ListView.Columns.Count - 1
                FormsInfo.CloseColumnWidth(i) = ListView.Columns(i).Width
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
End Class
