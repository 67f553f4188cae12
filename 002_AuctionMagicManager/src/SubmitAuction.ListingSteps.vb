' Drives an embedded browser through the steps of submitting one listing, as a state machine keyed
' on the string BrowserFlag. Each DocumentComplete event reads the flag and acts on the loaded
' page, then sets the next flag before starting the navigation or submit that raises the next
' event. Status text for the row at CurrentItem goes into ListView column 7, and each failure path
' writes a status and calls StartNextItem. Error pages caught by VisibleCheck go to Retry, which
' reloads the category page until a counter limit is reached.
Partial Public Class SubmitAuction
    Inherits System.Windows.Forms.Form

    'エラー応答時にページを再読み込みする
    Private Sub Retry()
        ' RetryCounter is not reset here, so it counts across calls. When it reaches 5, this only
        ' disables Cancel and shows a message; it does not call StartNextItem.
        RetryCounter += 1
        If RetryCounter >= 5 Then
            Me.Cancel.Enabled = False
            Me.ListView.Items(CurrentItem).SubItems(7).Text = "応答エラー"
            MessageBox.Show("サーバーからのエラー応答が頻発しています。" & vbCrLf & "出品する時間帯をずらしてみるなどの対策を取ってください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Me.BrowserWrapper.ImageOff()
            ' Setting the flag back to 1_Confirm makes the reloaded category page re-enter the
            ' first step below.
            Me.BrowserFlag = "1_Confirm"   '再入力
            Me.ListView.Items(CurrentItem).SubItems(7).Text = "リトライ中"
            'カテゴリ選択ページを表示
            Me.AxWebBrowser1.Navigate(Me.CurrentSellingData.CategoryUrl & "&tos=yes")
        End If
    End Sub

#Region " ドキュメント遷移完了 "

    ''' <summary>
    ''' Each page load advances at most one step, in the order 1_Confirm, 2_PictureUpload,
    ''' 3_PictureClose, 4_PictureCheck, 5_SubmitData, 6_LastConfirm, StartNextItem. A listing
    ''' without pictures jumps from 1_Confirm straight to 6_LastConfirm. An empty flag matches no
    ''' branch, so later loads are ignored.
    ''' </summary>
    Private Sub AxWebBrowser1_DocumentComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles AxWebBrowser1.DocumentComplete
        '一番最初のページでは何も処理したくない
        'ブラウザ乗っ取り対策(facebook用)
        If e.uRL = "about:blank" Or e.uRL.ToString.IndexOf("facebook.com") <> -1 Then Exit Sub
        'エラー応答時に最初からやり直す
        If Me.VisibleCheck() = True Then
            ' Exiting after Retry keeps the error page from being handled by the current step.
            Retry()
            Exit Sub
        End If

        If Me.BrowserFlag = "1_Confirm" Then

            Try
                ' Only the first picture path is tested; if it is empty, the listing is treated as
                ' having no pictures.
                If Me.CurrentSellingData.PicturePath(0) = "" Then
                    '写真の無い出品の場合

                    '最終確認ボタンを押せばデータが送れるので不要
                    Dim AuctionUri As Uri = New Uri(e.uRL)
                    '現在の処理を記録
                    Me.BrowserFlag = "6_LastConfirm"
                    '下書きの場合
                    If AxWebBrowser1.Document.forms(0).name = "draft" Then
                        ' When the first form is named draft, the listing form is the second one,
                        ' so index 1 is used both for its action and for the SubmitData argument.
                        Me.SubmitData("http://" + AuctionUri.Host.ToString + AxWebBrowser1.Document.forms(1).action, 1)
                    Else    '通常の入力の場合
                        Me.SubmitData("http://" + AuctionUri.Host.ToString + AxWebBrowser1.Document.forms(0).action, 0)
                    End If
                Else

                    '現在の処理を記録
                    Me.BrowserFlag = "2_PictureUpload"
                    If AxWebBrowser1.Document.forms(0).name = "draft" Then
                        ' Navigating to a javascript: URL runs the page's own scripts in place.
                        ' The upload host is read from the form's uploadserver field.
                        Me.AxWebBrowser1.Navigate("javascript:submitDescription();Ya.submit(document.auction,'http://" + AxWebBrowser1.Document.forms(1).uploadserver.value + "/f/imgup/');")
                    Else    '通常の入力の場合
                        Me.AxWebBrowser1.Navigate("javascript:submitDescription();Ya.submit(document.auction,'http://" + AxWebBrowser1.Document.forms(0).uploadserver.value + "/f/imgup/');")
                    End If

                End If

            Catch ex As Exception
                Me.ListView.Items(CurrentItem).SubItems(7).Text = "遷移エラー(1)"
                StartNextItem()
            End Try

        ElseIf Me.BrowserFlag = "2_PictureUpload" Then
            '2回目移行の場合

            '写真のアップロードが終わったら、アップされた写真を出品データに記録する

            Try
                '現在の処理を記録
                Me.BrowserFlag = "3_PictureClose"

                ' The flag is set before this call, so the page load it causes lands in the
                ' 3_PictureClose branch.
                Me.PictureAllUpload()

            Catch ex As Exception
                Me.ListView.Items(CurrentItem).SubItems(7).Text = "遷移エラー(2)"
                StartNextItem()
            End Try

        ElseIf Me.BrowserFlag = "3_PictureClose" Then
            '3回目以降の場合

            '写真のアップロードが終わったら、アップされた写真をウィンドウに記録する

            Try
                'フォームが一つの為直接sumbbit
                Me.BrowserFlag = "4_PictureCheck"
                AxWebBrowser1.Document.forms(1).submit()
            Catch ex As Exception
                Me.ListView.Items(CurrentItem).SubItems(7).Text = "遷移エラー(3)"
                Clipboard.SetDataObject(ex.ToString) '基礎講座用
                StartNextItem()
            End Try


        ElseIf Me.BrowserFlag = "4_PictureCheck" Then
            ' This load only advances the flag. The page submitted in step 3 brings one more load
            ' before the data is sent.
            Me.BrowserFlag = "5_SubmitData"
        ElseIf Me.BrowserFlag = "5_SubmitData" Then
            Try
                ' The loaded page's host is joined with the form's action, so the action is
                ' expected to be a path on that host.
                Dim AuctionUri As Uri = New Uri(e.uRL)
                '現在の処理を記録
                Me.BrowserFlag = "6_LastConfirm"
                '下書きの場合
                If AxWebBrowser1.Document.forms(0).name = "draft" Then
                    Me.SubmitData("http://" + AuctionUri.Host.ToString + AxWebBrowser1.Document.forms(1).action, 1)
                Else    '通常の入力の場合
                    Me.SubmitData("http://" + AuctionUri.Host.ToString + AxWebBrowser1.Document.forms(0).action, 0)
                End If
            Catch ex As Exception
                Me.ListView.Items(CurrentItem).SubItems(7).Text = "遷移エラー(4)"
                StartNextItem()
            End Try

        ElseIf Me.BrowserFlag = "6_LastConfirm" Then
            '全てのアップロードが終わったらsubmit

            'テキストエリアをクリックすればエンターを叩けてしまうので
            '明示的に終了しなければならないバグを直す
            If Me.FinalCheck.Checked = True Then
                ' Clearing the flag leaves the final page for the user to confirm by hand and
                ' moves focus to goNextSubmit.
                Me.BrowserFlag = ""
                Me.goNextSubmit.Focus()
                Exit Sub
            Else

                'テキストデータをとって文字列があれば終了
                Dim BodyText As String = Me.AxWebBrowser1.Document.body.innerHTML
                '「そのまま使用できるキーワードが含まれている」場合
                '[スパムブロック]または[禁止キーワードブロック]となっている場合
                If BodyText.IndexOf("<DIV class=decErrorBox>") <> -1 Then
                    ' This check runs before any click, so a page already showing the error box is
                    ' never submitted.
                    Me.ListView.Items(CurrentItem).SubItems(7).Text = "入力値エラー"
                    StartNextItem()
                    Exit Sub
                End If


                '入力
                Try
                    ' The flag must change before Click, because the page load it triggers fires
                    ' DocumentComplete for the step that records the site's answer. If Click
                    ' throws, the item is marked as a send error instead.
                    Me.BrowserFlag = "StartNextItem"
                    Me.AxWebBrowser1.Document.getElementById("auc_preview_submit").Click()
                Catch ex As Exception
                    'クイックログインJSエラーに対する処置
                    Me.ListView.Items(CurrentItem).SubItems(7).Text = "送信エラー"
                    StartNextItem()
                End Try

            End If

        ElseIf Me.BrowserFlag = "StartNextItem" Then
            ' An answer with the site's error box is a refusal, not a listing.
            If Me.AxWebBrowser1.Document.body.innerHTML.IndexOf("<DIV class=decErrorBox>") <> -1 Then
                Me.ListView.Items(CurrentItem).SubItems(7).Text = "入力値エラー"
            Else
                ' Any answer page without the error box is counted as a success.
                Me.ListView.Items(CurrentItem).SubItems(7).Text = "成功"
            End If
            ' Both outcomes move on to the next item.
            StartNextItem()
        End If
    End Sub

#End Region

End Class
