' Automates the listing of an item by reacting to each finished page load in the embedded browser,
' so the sequence of pages becomes a state machine. A login page is recognised by its URL and
' filled in from the stored credentials, with LoginCounter capping the number of attempts. Every
' other page is handled according to the string in BrowserFlag, which selects the login, category
' or listing step. Each step sets BrowserFlag to its successor before it starts the next
' navigation, so the following DocumentComplete call runs that successor. ProgressBar1 and
' StatusLabel report progress along the way.
Imports System.ComponentModel
Imports System.Threading

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "変数宣言"

    '-------------------------------------------------------------------------------
    ' ユーザー設定項目
    '-------------------------------------------------------------------------------

    '---ユーザーID
    '---パスワード

    '-------------------------------------------------------------------------------
    ' オークション出品用
    '-------------------------------------------------------------------------------
    '---クラス宣言
    '---ページロードカウンター
    '---ブラウザフラグ

#End Region

    ''' <summary>
    ''' Called for each completed document. The URL decides whether this is the login page;
    ''' otherwise BrowserFlag picks the step to run.
    ''' </summary>
    Private Sub AxWebBrowser1_DocumentComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles AxWebBrowser1.DocumentComplete

        '空白ページへの遷移を無視
        If e.uRL = "about:blank" Then Exit Sub

        '--------------------------------------------------
        '   ログイン要求画面
        '--------------------------------------------------
        If e.uRL Like "https://login.yahoo.co.jp/config/login*" Then

            '---ログイン回数確認
            If LoginCounter >= 5 Then
                ' LoginCounter goes up only when this handler submits the form. Five submits that
                ' each land back here bring it to 5, so the sixth arrival stops the program.
                ' Nothing shown resets the counter.
                MessageBox.Show("Yahoo!オークションへのログインが5回以上繰り返されています。" & vbCrLf & _
                                "アカウントロック防止のためソフトウェアを終了します。" & vbCrLf & vbCrLf & _
                                "このエラーメッセージが繰り返し表示される時は、ソフトウェアに登録されているアカウント情報が間違っている可能性があります。" _
                                , "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Application.Exit()
                ' Stops after Application.Exit so that the rest of the handler does not act on
                ' this page.
                Exit Sub
            End If

            'もしID・バスワードが違いますのときは処理終了
            If AxWebBrowser1.Document.body.innerText.ToString.IndexOf("IDまたはパスワードが違います。") <> -1 Then Return

            'ページ読み込み時に保持を選択する(エラー処理)
            Try
                ' The checkbox is looked up by its element name. The empty Catch lets the login
                ' continue on a page that has no such element.
                AxWebBrowser1.Document.forms(0).elements(".persistent").checked = True
            Catch ex As Exception

            End Try

            'yahoo!にログイン
            If UserID = "" Or Password = "" Then
                ' With no stored credentials the page is left for the user to log in by hand, and
                ' LoginCounter is not increased.
                MessageBox.Show("Yahoo!にログインしてください。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The one-second Sleep blocks the thread running this handler before the ID is filled
            ' in. Because of the Finally, the password fill, the submit and the counter increment
            ' run even if setting the login field throws.
            Try
                Thread.Sleep(1000)
                AxWebBrowser1.Document.forms(0).login.value = UserID
            Finally
                AxWebBrowser1.Document.forms(0).passwd.value = Password
                AxWebBrowser1.Document.forms(0).submit()
                LoginCounter += 1
            End Try

            '--------------------------------------------------
            '   オークション出品処理開始
            '--------------------------------------------------
            '出品/再出品
        Else

            '※※※※※※※※※※○○○○○○○○○○○○○○○○○○○○○○○○○※※※※※※※※※※
            '    出品開始
            '※※※※※※※※※※○○○○○○○○○○○○○○○○○○○○○○○○○※※※※※※※※※※
            Select Case BrowserFlag

                '--------------------------------------------------
                '   ログイン処理
                '--------------------------------------------------
            Case "Login"

                ' The flag is cleared first so that the login page is handled by the URL branch
                ' above. Later pages reach Case Else with an empty flag, match no step there and
                ' are ignored.
                BrowserFlag = ""
                AxWebBrowser1.Navigate("https://login.yahoo.co.jp/config/login?.lg=jp&.intl=jp&.src=auc&.done=http://auctions.yahoo.co.jp/jp")

                '--------------------------------------------------
                '   カテゴリー解析処理開始
                '--------------------------------------------------
            Case "Category"

                'カテゴリーリスト出現
                If e.uRL Like "*/submit?category=*" Then

                    ' The whole URL, including its category query, goes to CategoryAnalysis.
                    CategoryAnalysis(e.uRL)

                    'カテゴリー指定画面出現（特殊）
                ElseIf e.uRL Like "*/jp/show/submit" Then

                    Try
                        ' This page's URL has no query, so one is built from the category field of
                        ' the second form; for example, a value of 2084 gives
                        ' ".../jp/show/submit?category=2084". If the field is missing, the empty
                        ' Catch skips the analysis.
                        CategoryAnalysis(e.uRL + "?category=" + AxWebBrowser1.Document.forms(1).category.value)
                    Catch

                    End Try

                End If

                '--------------------------------------------------
                '   カテゴリー入力情報による検索
                '--------------------------------------------------
            Case "CategoryByKeyword"

                ' Set before the search starts, so the results page is handled by the "Category"
                ' case.
                BrowserFlag = "Category"

                Try
                    ' The keyword goes into field p of the second form, and the page's own search
                    ' function is then run through a javascript: URL.
                    AxWebBrowser1.Document.forms(1).p.value = CateKeyword.Text
                    AxWebBrowser1.Navigate("javascript:search(document.forms[1]);")
                Catch

                End Try

                '--------------------------------------------------
                '   商品をアップロード
                '--------------------------------------------------
            Case Else

                '出品画面エラー（再出品）
                If BrowserFlag <> "" AndAlso VisibleCheck() = True Then
                    ' This check runs before the step dispatch, so whenever a step is in progress
                    ' and VisibleCheck returns True, Retry runs in place of that step.
                    Retry()

                Else

                    Select Case BrowserFlag

                        '--------------------------------------------------
                        '   1回目の出品確認
                        '--------------------------------------------------
                    Case "1_Confirm"

                        ' With no first picture path, the picture steps are skipped and the flow
                        ' jumps straight to "6_LastConfirm".
                        Try
                            '画像がない場合は直接データを送信
                            If CurrentSellingData.PicturePath(0) = "" Then

                                Dim uri As New System.Uri(e.uRL)
                                BrowserFlag = "6_LastConfirm"

                                '---ステータス表示
                                ProgressBar1.Value += 1
                                StatusLabel.Text = "商品データ送信中"

                                ' When the first form is named "draft", the listing form is the
                                ' second one, and its index (1 or 0) is passed to SubmitData
                                ' together with that form's action.
                                If AxWebBrowser1.Document.forms(0).name = "draft" Then
                                    SubmitData("http://" + uri.Host.ToString + AxWebBrowser1.Document.forms(1).action, 1)
                                Else
                                    SubmitData("http://" + uri.Host.ToString + AxWebBrowser1.Document.forms(0).action, 0)
                                End If

                                ' Returns here so that the picture branch below is not run as
                                ' well.
                                Exit Sub

                            End If

                            '1枚以上の画像がある場合 
                            BrowserFlag = "2_PictureUpload"

                            If AxWebBrowser1.Document.forms(0).name = "draft" Then
                                AxWebBrowser1.Navigate("javascript:submitDescription();Ya.submit(document.auction,'http://" + AxWebBrowser1.Document.forms(1).uploadserver.value + "/f/imgup/');")
                            Else
                                AxWebBrowser1.Navigate("javascript:submitDescription();Ya.submit(document.auction,'http://" + AxWebBrowser1.Document.forms(0).uploadserver.value + "/f/imgup/');")
                            End If

                        Catch ex As Exception

                            ' Any failure while reading the forms or navigating shows the
                            ' exception text, and BrowserFlag keeps whatever value it had been
                            ' given before the failure.
                            MessageBox.Show("ページの遷移に失敗しました。" & vbCrLf & vbCrLf & ex.ToString, "遷移エラー(1)", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        End Try

                        '--------------------------------------------------
                        '   画像のアップロード
                        '--------------------------------------------------
                    Case "2_PictureUpload"

                        Try

                            ' Advanced before PictureAllUpload so that the page that results from
                            ' the upload is handled as "3_PictureClose".
                            BrowserFlag = "3_PictureClose"

                            '---ステータス表示
                            ProgressBar1.Value += 1
                            StatusLabel.Text = "画像アップロード中"

                            PictureAllUpload()

                        Catch ex As Exception
                            MessageBox.Show("ページの遷移に失敗しました。" & vbCrLf & vbCrLf & ex.ToString, "遷移エラー(2)", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        End Try

                        '--------------------------------------------------
                        '   画像のアップロードを完成
                        '--------------------------------------------------
                    Case "3_PictureClose"

                        ' Submitting the second form ends the picture stage, and "4_PictureCheck"
                        ' handles the page that follows.
                        Try
                            'ステータスの書き込み
                            BrowserFlag = "4_PictureCheck"

                            '---ステータス表示
                            ProgressBar1.Value += 1
                            StatusLabel.Text = "画像アップロード完了"

                            'Submit命令
                            AxWebBrowser1.Document.forms(1).submit()
                        Catch ex As Exception
                            MessageBox.Show("ページの遷移に失敗しました。" & vbCrLf & vbCrLf & ex.ToString, "遷移エラー(3)", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try


                        '--------------------------------------------------
                        '   画像が表示されているか確認->お急ぎ便PC対応
                        '--------------------------------------------------
                    Case "4_PictureCheck"

                        ' This step only advances the flag and starts no navigation itself, so
                        ' "5_SubmitData" runs on whichever page load completes next.
                        BrowserFlag = "5_SubmitData"

                        '--------------------------------------------------
                        '   データの送信と1回目の出品確認 お急ぎ便PC対応
                        '--------------------------------------------------
                    Case "5_SubmitData"

                        Try
                            ' Builds the submit URL exactly as the no-picture path of "1_Confirm"
                            ' does. With pictures the bar advances four times in all (steps 2, 3,
                            ' 5 and 6); without pictures it advances twice.
                            Dim uri As New System.Uri(e.uRL)

                            '1回目の出品確認
                            BrowserFlag = "6_LastConfirm"
                            '---ステータス表示
                            ProgressBar1.Value += 1
                            StatusLabel.Text = "商品データ送信中"

                            If AxWebBrowser1.Document.forms(0).name = "draft" Then
                                SubmitData("http://" + uri.Host.ToString + AxWebBrowser1.Document.forms(1).action, 1)
                            Else
                                SubmitData("http://" + uri.Host.ToString + AxWebBrowser1.Document.forms(0).action, 0)
                            End If

                        Catch Ex As Exception
                            MessageBox.Show("ページの遷移に失敗しました。" & vbCrLf & vbCrLf & Ex.ToString, "遷移エラー(4)", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                        '--------------------------------------------------
                        '   2回目の出品確認
                        '--------------------------------------------------
                    Case "6_LastConfirm"

                        ' Cleared first, so that every exit from this step, including an error,
                        ' leaves the handler idle for later page loads.
                        BrowserFlag = ""

                        'エラーメッセージの確認
                        If AxWebBrowser1.Document.body.innerHTML.IndexOf("<DIV class=decErrorBox>") <> -1 Then
                            ' Finding the error box marker in the HTML stops the flow here, and
                            ' the user has to correct the data.
                            StatusLabel.Text = "エラーメッセージがあります"
                            MessageBox.Show("入力された出品データに不備があります。", "入力値エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Select
                        End If

                        ' Without the final check, the page is left for the user to review, and
                        ' SubmitButton is shown and focused for the manual submit.
                        If FinalCheck.Checked = False Then
                            StatusLabel.Text = "最終確認を行い出品してください！"
                            SubmitButton.Visible = True
                            SubmitButton.Focus()
                        Else
                            Try
                                ' The submit element is found by its id and clicked, and the bar
                                ' advances once more.
                                AxWebBrowser1.Document.getElementById("auc_preview_submit").Click()

                                '---ステータス表示
                                ProgressBar1.Value += 1
                                StatusLabel.Text = "出品処理を完了しました"
                            Catch ex As Exception
                                MessageBox.Show("データの送信時にエラーが発生しました。" & vbCrLf & vbCrLf & ex.ToString, "送信エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End Try
                        End If

                    End Select

                End If

            End Select

        End If

    End Sub

End Class
