' Runs the batch re-listing of auctions in the ListView one row at a time by driving the embedded
' browser, using column 5 as each row's page URL and column 12 as its status. Start_Click locks
' the option groups, resets CurrentItem to 0, sets BrowserFlag to "1_Confirm" and opens the first
' row's URL. Retry reopens the same row while its counter allows. Cancel_Click stops the timer and
' the browser and clears BrowserFlag. VisibleCheck tests the loaded page for the DNS error text.
Partial Public Class ReSubmitAuction
    Inherits System.Windows.Forms.Form
#Region " Windows フォーム デザイナで生成されたコード "

#End Region

#Region "フィールド"
#End Region

    '********************************************************************************
    'スタートボタン（処理スタート）
    '********************************************************************************
    Private Sub Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Start.Click
        ' Closing here on an empty list keeps the Items(0) access further down from failing.
        If ListView.Items.Count = 0 Then
            MessageBox.Show("再出品するオークションがありません。")
            Me.Close()
            Exit Sub
        End If

        Me.Text = "一括再出品" + Type + " 【処理中】" 'フォームのタイトルにステータス表示
        ListView.ContextMenu = Nothing

        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        GroupBox4.Enabled = False
        Cancel.Enabled = True
        Start.Enabled = False

        'フラグの操作
        goNextSubmit.Enabled = True '一時停止ボタンをオン

        BrowserWrapper.ImageOff()

        'ブラウザの処理中フラグをON
        BrowserFlag = "1_Confirm"

        ' Each run starts from row 0, so "&tos=yes" is appended to the first row's column 5 URL
        ' before navigating.
        CurrentItem = 0
        ListView.Items.Item(CurrentItem).SubItems(12).Text = "処理中" 'リストのステータス表示を変える
        ListView.Items(CurrentItem).Selected = True
        AxWebBrowser1.Navigate(ListView.Items.Item(CurrentItem).SubItems(5).Text + "&tos=yes") '最初の選択記事へ移動

    End Sub

    '********************************************************************************
    'キャンセルボタン（処理ストップ・中止）
    '********************************************************************************
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Text = "一括再出品" + Type + " 【強制終了】"
        Timer1.Enabled = False
        Cancel.Enabled = False

        FinalCheck.Enabled = False
        goNextSubmit.Enabled = False

        ' Clearing the stage flag before stopping the browser leaves BrowserFlag without the
        ' "1_Confirm" value that Start and Retry set.
        BrowserFlag = ""
        AxWebBrowser1.Stop()

        'ステータス表示
        ListView.Items.Item(CurrentItem).SubItems(12).Text = "強制ストップ"

        MessageBox.Show("一括再出品処理をキャンセルしました。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        GC.Collect()

    End Sub

    '********************************************************************************
    '該当ページが表示されているかどうかの関数。
    '（存在しないページでは「サーバーが見つからないか、DNS エラーです。」となる）
    '********************************************************************************
    Private Function VisibleCheck() As Boolean
        Dim StrMyDocument As Object = AxWebBrowser1.Document.body.innerText

        ' indexOf gives -1 when the text is absent, so the result is True only when the body shows
        ' the DNS error message.
        If StrMyDocument.indexOf("サーバーが見つからないか、DNS エラーです。") = -1 Then
            Return False
        Else
            Return True
        End If

    End Function

    '********************************************************************************
    'リトライ用の関数
    '********************************************************************************
    Private Sub Retry()
        RetryCounter = RetryCounter + 1

        ' If the counter starts at 0, calls one to four reopen the row, and the fifth call marks
        ' it "送信エラー" and leaves Cancel disabled.
        If RetryCounter < 5 Then
            BrowserWrapper.ImageOff()

            BrowserFlag = "1_Confirm"
            ListView.Items.Item(CurrentItem).SubItems(12).Text = "リトライ中"
            '再送信
            AxWebBrowser1.Navigate(ListView.Items.Item(CurrentItem).SubItems(5).Text + "&tos=yes")
        Else
            Cancel.Enabled = False
            ListView.Items.Item(CurrentItem).SubItems(12).Text = "送信エラー"
            MessageBox.Show("送信エラーが頻発しています。" + vbCrLf + "時間帯をずらしてみるなどの対策を取ってください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Exit Sub
    End Sub

End Class
