' Walks a web browser control through a site's resubmit form, one ListView row at a time, using
' each page-load event as a step of a state machine keyed on BrowserFlag. On the confirm page it
' rebuilds the first form's fields into a POST body, swapping in values from the row's columns and
' this form's controls, and posts it to the form's action. On the next load it clicks the
' preview-submit button, and on the load after that it records the site's answer. Every outcome,
' including each parse failure, writes a status into column 12 of the current row and calls
' StartNextItem to move on.
Partial Public Class ReSubmitAuction
    Inherits System.Windows.Forms.Form

    Private Sub AxWebBrowser1_DocumentComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles AxWebBrowser1.DocumentComplete

        '[1] 自動ログインスクリプトの動作中かを調べる
        If e.uRL = "about:blank" Or e.uRL.ToString.IndexOf("facebook.com") <> -1 Then
            ' Returning here leaves BrowserFlag unchanged, so the same step runs again when the
            ' real page finishes loading after the login script.
            Exit Sub
        End If

        '[2] サーバー混雑などによるエラーが発生していると判断した場合は、リトライボタンをクリック
        If VisibleCheck() Then
            ' Retry is called with BrowserFlag untouched, so the reloaded page is handled by the
            ' same branch as the one that failed.
            Retry()
            Exit Sub
        End If

        ' The text checks below match markup as the browser control serializes it, such as the
        ' uppercase DIV tag in the error-box test.
        Dim Source As String = AxWebBrowser1.Document.body.innerHTML

        '1_Confirmの場合 -------------------------------------------------------------------------
        If BrowserFlag = "1_Confirm" Then
            ' A page saying the auction was already resubmitted ends this row without posting
            ' anything.
            If Source.IndexOf("このオークションはすでに再出品されています。") <> -1 Then
                ListView.Items(CurrentItem).SubItems(12).Text = "再出品済エラー"
                StartNextItem()
                Exit Sub
            End If

            ' パラメーターを生成して待つ。
            BrowserFlag = "6_LastConfirm"

            ' BrowserFlag has already been switched before the post, so the page that Navigate
            ' returns is handled by the 6_LastConfirm branch; any failure while building the body
            ' skips to the next row instead.
            Try
                ' Param collects "&name=value" pairs in document order; the leading ampersand is
                ' dropped when the body is sent.
                Dim Param As String = ""

                ' Only the host of this URL is used, to turn a relative form action into an
                ' absolute one.
                Dim address As New System.Uri(e.uRL)
                ' Each radio button is a separate INPUT node, so these flags let a group emit one
                ' pair only. BidCreditLimitPossible guards the istatus group, BidRatePossible
                ' guards retpolicy, and salesmodePossible guards salesmode.
                Dim BidCreditLimitPossible As Boolean = True
                Dim BidRatePossible As Boolean = True
                Dim salesmodePossible As Boolean = True
                ' These hold the effective prices for the salesmode comparison. They are filled as
                ' inputs are met, so the comparison sees both prices only if StartPrice and
                ' BidOrBuyPrice come before salesmode in the form.
                Dim BuyPrice As String = ""
                Dim startPrice As String = ""
                Dim value As String

                ' Only forms(0) is read, for inputs, selects and textareas alike.
                For Each node As Object In AxWebBrowser1.Document.forms(0).getElementsByTagName("INPUT")
                    Try
                        If node.name IsNot Nothing Then
                            If node.type = "hidden" Or node.type = "text" Then
                                If node.name = "Duration" Then
                                    ' The term is the list index plus one, so the third entry of
                                    ' AucTerm sends 3, for both Duration and tmpClosingDate.
                                    Param += "&" & node.name & "=" & (AucTerm.SelectedIndex + 1).ToString
                                ElseIf node.name = "tmpClosingDate" Then
                                    Param += "&" & node.name & "=" & (AucTerm.SelectedIndex + 1).ToString
                                ElseIf node.name = "tmpClosingTime" Then
                                    ' The closing time is sent as the raw zero-based index, unlike
                                    ' the term.
                                    Param += "&" & node.name & "=" & AucClosingTime.SelectedIndex.ToString
                                ElseIf node.name = "StartPrice" AndAlso ListView.Items(CurrentItem).SubItems(8).Text <> "変更なし" Then
                                    ' Thousands separators and the yen suffix are stripped, so
                                    ' "1,500 円" becomes 1500. The value is sent without URL
                                    ' encoding.
                                    startPrice = ListView.Items(CurrentItem).SubItems(8).Text.Replace(",", "").Replace(" 円", "")
                                    Param += "&" & node.name & "=" & startPrice
                                ElseIf node.name = "BidOrBuyPrice" AndAlso ListView.Items(CurrentItem).SubItems(9).Text <> "変更なし" Then
                                    ' The "no buy-it-now" marker sends an empty price and clears
                                    ' BuyPrice, so it compares equal to an empty start price only.
                                    If ListView.Items(CurrentItem).SubItems(9).Text = "即決なし" Then
                                        BuyPrice = ""
                                        Param += "&" & node.name & "="
                                    Else
                                        BuyPrice = ListView.Items(CurrentItem).SubItems(9).Text.Replace(",", "").Replace(" 円", "")
                                        Param += "&" & node.name & "=" & BuyPrice
                                    End If
                                ElseIf node.name = "Quantity" AndAlso ListView.Items(CurrentItem).SubItems(11).Text <> "変更なし" Then
                                    ' The quantity column is sent exactly as shown in the row.
                                    Param += "&" & node.name & "=" & ListView.Items(CurrentItem).SubItems(11).Text
                                ElseIf node.name = "submit_description" Then
                                    ' submit_description is always forced to "text".
                                    Param += "&" & node.name & "=text"
                                ElseIf node.name = "Offer" Then
                                Else
                                    ' Offer inputs reach the empty branch above and send nothing
                                    ' here, because the salesmode branch writes Offer itself.
                                    ' Every other field keeps the page's value, but StartPrice and
                                    ' BidOrBuyPrice still record it for the later comparison.
                                    If node.name = "StartPrice" Then
                                        startPrice = node.value.Replace(",", "")
                                    ElseIf node.name = "BidOrBuyPrice" Then
                                        If node.value <> "" Then
                                            BuyPrice = node.value.Replace(",", "")
                                        Else
                                            BuyPrice = ""
                                        End If
                                    End If
                                    If node.value <> "" Then
                                        ' Page values are URL-encoded as EUC-JP. Empty values
                                        ' still send the name with nothing after the equals sign.
                                        Param += "&" & node.name & "=" & System.Web.HttpUtility.UrlEncode(node.value, System.Text.Encoding.GetEncoding("euc-jp"))
                                    Else
                                        Param += "&" & node.name & "="
                                    End If
                                End If
                            ElseIf node.type = "checkbox" Or node.type = "radio" Then
                                ' Each of these optional checkboxes is sent with the page's own
                                ' value only when the matching checkbox on this form is ticked;
                                ' otherwise the field is left out entirely.
                                If node.name = "minBidRating" Then
                                    If chkminBidRating.Checked Then
                                        Param += "&" & node.name & "=" & node.value
                                    End If
                                ElseIf node.name = "badRatingRatio" Then
                                    If chkBadRatingRatio.Checked Then
                                        Param += "&" & node.name & "=" & node.value
                                    End If
                                ElseIf node.name = "bidCreditLimit" Then
                                    If chkBidCreditLimit.Checked Then
                                        Param += "&" & node.name & "=" & node.value
                                    End If
                                ElseIf node.name = "AutoExtension" Then
                                    If chkAutoExtension.Checked Then
                                        Param += "&" & node.name & "=" & node.value
                                    End If
                                ElseIf node.name = "CloseEarly" Then
                                    If chkCloseEarly.Checked Then
                                        Param += "&" & node.name & "=" & node.value
                                    End If
                                ElseIf node.name = "salesmode" Then
                                    ' The sale mode can change only when the start and buy prices
                                    ' are equal, e.g. both 1000. Column 10 "変更なし" keeps the page's
                                    ' checked button and adds Offer=1 only if that button is
                                    ' "offer". "○" forces offer, and "×" forces buynow with an
                                    ' empty Offer. With unequal prices, such as 1000 and 2000, the
                                    ' first checked button sends auction.
                                    If (startPrice = BuyPrice) And salesmodePossible Then
                                        If ListView.Items(CurrentItem).SubItems(10).Text = "変更なし" And node.checked = True Then
                                            Param += "&" & node.name & "=" & node.value
                                            If node.value = "offer" Then
                                                Param += "&Offer=1"
                                            Else
                                                Param += "&Offer="
                                            End If
                                            salesmodePossible = False
                                        ElseIf ListView.Items(CurrentItem).SubItems(10).Text = "○" And salesmodePossible Then
                                            Param += "&" & node.name & "=offer&Offer=1"
                                            salesmodePossible = False
                                        ElseIf ListView.Items(CurrentItem).SubItems(10).Text = "×" And salesmodePossible Then
                                            Param += "&" & node.name & "=buynow&Offer="
                                            salesmodePossible = False
                                        End If
                                    Else
                                        If node.checked = True And salesmodePossible Then
                                            Param += "&" & node.name & "=auction&Offer="
                                            salesmodePossible = False
                                        End If
                                    End If
                                ElseIf node.name = "istatus" Then
                                    ' The first istatus node sends "used" or "new" for the first
                                    ' two radios, whatever that node is. The third radio instead
                                    ' keeps whichever istatus button the page has checked.
                                    If radioStatus1.Checked And BidCreditLimitPossible Then
                                        Param += "&" & node.name & "=used"
                                        BidCreditLimitPossible = False
                                    ElseIf radioStatus2.Checked And BidCreditLimitPossible Then
                                        Param += "&" & node.name & "=new"
                                        BidCreditLimitPossible = False
                                    ElseIf radioStatus3.Checked Then
                                        If node.checked = True Then
                                            Param += "&" & node.name & "=" & node.value
                                        End If
                                    End If
                                ElseIf node.name = "retpolicy" Then
                                    ' Same pattern for the return policy: fixed 0 or 1 once, or
                                    ' the page's checked button when the third radio is chosen.
                                    If radioRetPolicy1.Checked And BidRatePossible Then
                                        Param += "&" & node.name & "=0"
                                        BidRatePossible = False
                                    ElseIf radioRetPolicy2.Checked And BidRatePossible Then
                                        Param += "&" & node.name & "=1"
                                        BidRatePossible = False
                                    ElseIf radioRetPolicy3.Checked Then
                                        If node.checked = True Then
                                            Param += "&" & node.name & "=" & node.value
                                        End If
                                    End If
                                ElseIf node.name = "ypkOK" Then
                                    ' ypkOK follows chkHacoboon instead of its own page state.
                                    If chkHacoboon.Checked Then
                                        Param += "&" & node.name & "=" & node.value
                                    End If
                                Else
                                    ' Any other checkbox or radio is sent only if the page has it
                                    ' checked, with its own value.
                                    If node.checked = True Then
                                        Param += "&" & node.name & "=" & node.value
                                    End If
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        ' An exception on any single node abandons the whole row. The number in
                        ' the status shows the stage: inputs, selects, textareas, or the post
                        ' itself.
                        ListView.Items(CurrentItem).SubItems(12).Text = "解析エラー(1)"
                        StartNextItem()
                        Exit Sub
                    End Try
                Next

                ' The select lists repeat the choices already given to the tmp hidden fields, and
                ' numResubmit takes AucRepeat's zero-based index.
                For Each node As Object In AxWebBrowser1.Document.forms(0).getElementsByTagName("SELECT")
                    Try
                        If node.name IsNot Nothing Then
                            If node.name = "ClosingDate" Then
                                Param += "&" & node.name & "=" & (AucTerm.SelectedIndex + 1).ToString
                            ElseIf node.name = "ClosingTime" Then
                                Param += "&" & node.name & "=" & AucClosingTime.SelectedIndex.ToString
                            ElseIf node.name = "numResubmit" Then
                                Param += "&" & node.name & "=" & AucRepeat.SelectedIndex.ToString
                            Else
                                Param += "&" & node.name & "=" & System.Web.HttpUtility.UrlEncode(node.value, System.Text.Encoding.GetEncoding("euc-jp"))
                            End If
                        End If
                    Catch ex As Exception
                        ListView.Items(CurrentItem).SubItems(12).Text = "解析エラー(2)"
                        StartNextItem()
                        Exit Sub
                    End Try
                Next

                For Each node As Object In AxWebBrowser1.Document.forms(0).getElementsByTagName("TEXTAREA")
                    Try
                        If node.name IsNot Nothing Then
                            If node.value <> "" Then
                                If node.name = "Description" Then
                                    Dim orgProductDescription As String = node.value
                                    ' Every Description has the fixed banner markup removed first.
                                    ' When Edition is False and the text contains neither marker
                                    ' string, a right-aligned credit footer is appended. Because
                                    ' the footer's text contains one of the markers, a later
                                    ' resubmit of the same text does not append it again.
                                    If Edition Then

                                        ' ライトユーザーの場合
                                        value = System.Web.HttpUtility.UrlEncode( _
                                            node.value.replace("<A HREF=http://banner.example TARGET=new><IMG SRC=http://banner.example/banner.gif BORDER=0></A><P>", ""), System.Text.Encoding.GetEncoding("euc-jp"))
                                        Param += "&" & node.name & "=" & value

                                    Else
                                        ' 通常ユーザーの場合
                                        If orgProductDescription.IndexOf("AuctionMagic") <> -1 _
                                            Or orgProductDescription.IndexOf("おまかせ君") <> -1 Then

                                            value = System.Web.HttpUtility.UrlEncode( _
                                                node.value.replace("<A HREF=http://banner.example TARGET=new><IMG SRC=http://banner.example/banner.gif BORDER=0></A><P>", ""), System.Text.Encoding.GetEncoding("euc-jp"))
                                            Param += "&" & node.name & "=" & value
                                        Else
                                            value = System.Web.HttpUtility.UrlEncode( _
                                                node.value.replace( _
                                                "<A HREF=http://banner.example TARGET=new><IMG SRC=http://banner.example/banner.gif BORDER=0></A><P>", "" _
                                                ) & "<div align=""right""><a href=""http://www.vendor.example/"" target=""new""><font size=""2"" color=""#666666"">こちらのオークションは、おまかせ君を利用して出品されました。</font></a></div>", System.Text.Encoding.GetEncoding("euc-jp"))
                                            Param += "&" & node.name & "=" & value
                                        End If
                                    End If
                                Else
                                    Param += "&" & node.name & "=" & System.Web.HttpUtility.UrlEncode(node.value, System.Text.Encoding.GetEncoding("euc-jp"))
                                End If
                            ElseIf node.name = "Description_plain" Then
                                ' An empty Description_plain reuses value, the encoded Description
                                ' built above. This relies on Description coming earlier in the
                                ' form and being non-empty.
                                Param += "&" & node.name & "=" & value
                            Else
                                ' Any other empty textarea is sent with an empty value.
                                Param += "&" & node.name & "="
                            End If
                        End If
                    Catch ex As Exception
                        ListView.Items(CurrentItem).SubItems(12).Text = "解析エラー(3)"
                        StartNextItem()
                        Exit Sub
                    End Try
                Next

                ' 最終確認をする
                If FinalCheck.Checked Then
                    ' This pairs with the 6_LastConfirm branch, which stops at the next page while
                    ' FinalCheck is ticked.
                    BrowserWrapper.ImageOn()
                End If

                Dim orgActionURL As String = AxWebBrowser1.Document.forms(0).action
                If Not orgActionURL.StartsWith("http") Then
                    orgActionURL = "http://" & address.Host.ToString & orgActionURL
                End If
                ' Supplying post data makes Navigate send a POST. If Param were empty,
                ' Substring(1) would throw and the row would end with error (4).
                AxWebBrowser1.Navigate(orgActionURL, Nothing, Nothing, System.Text.Encoding.ASCII.GetBytes(Param.Substring(1)), Nothing)

            Catch ex As Exception
                ListView.Items(CurrentItem).SubItems(12).Text = "解析エラー(4)"
                StartNextItem()
            End Try

            '6_LastConfirm --------------------------------------------------------------------------------------------
        ElseIf BrowserFlag = "6_LastConfirm" Then

            ' With FinalCheck ticked, focus moves to goNextSubmit and the handler returns with the
            ' flag still 6_LastConfirm, so the confirmation page stays shown.
            If FinalCheck.Checked Then
                goNextSubmit.Focus()
                Exit Sub
            End If

            ' The site's error box on the confirmation page means it rejected a posted value, so
            ' the submit button is not clicked.
            If Source.IndexOf("<DIV class=decErrorBox>") <> -1 Then
                ListView.Items(CurrentItem).SubItems(12).Text = "入力値エラー"
                StartNextItem()
                Exit Sub
            End If

            Try
                ' The flag is set before Click so that the next page load, the site's answer, is
                ' recorded below.
                BrowserFlag = "StartNextItem"
                ' If the page has no element with this id, the call on Nothing throws and the row
                ' is marked as a send error.
                AxWebBrowser1.Document.getElementById("auc_preview_submit").Click()
            Catch ex As Exception
                ListView.Items(CurrentItem).SubItems(12).Text = "送信エラー"
                StartNextItem()
            End Try

            'StartNextItem ----------------------------------------------------------------------------------------------
        ElseIf BrowserFlag = "StartNextItem" Then
            ' An answer with the site's error box is a refusal, not a listing.
            If Source.IndexOf("<DIV class=decErrorBox>") <> -1 Then
                ListView.Items(CurrentItem).SubItems(12).Text = "入力値エラー"
            Else
                ' Any answer page without the error box is counted as a successful listing.
                ListView.Items(CurrentItem).SubItems(12).Text = "成功"
            End If
            ' StartNextItem runs on both outcomes, so the next row starts whatever the answer was.
            StartNextItem()
        End If
    End Sub
End Class
