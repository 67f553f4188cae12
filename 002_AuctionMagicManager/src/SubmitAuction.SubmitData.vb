' Builds a URL-encoded POST body from the form at position index in the page loaded in
' AxWebBrowser1 and submits it to URL through the same browser. The form's INPUT, SELECT and
' TEXTAREA elements are walked in that order, and each pair is appended to one string as
' "&name=value". Values come from CurrentSellingData, from form.SettingData, from the AucTerm and
' AucRepeat selectors, or from the element's own value. Japanese text is percent-encoded as
' EUC-JP. Any failure marks the ListView row at CurrentItem with a numbered error text, calls
' StartNextItem and sends nothing.
Imports Microsoft.Win32
Imports System.Text
Imports System.Web

Partial Public Class SubmitAuction
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' URL is where the body is posted, and index chooses which form of the loaded document is
    ''' read. Each element is handled in its own Try block, so one bad element stops the whole
    ''' submission for this item rather than being skipped.
    ''' </summary>
    Private Sub SubmitData(ByVal URL As String, ByVal index As Integer)
        'データを準備。
        Dim objElementsRef, objElementsRef0, objElementsRef9, k, n As Object

        ' Param collects every pair with a leading "&", and the first "&" is removed just before
        ' sending. dat2 holds the encoded description so it can be written under two field names.
        Dim Param, dat2 As String
        ' These flags stop a radio group from being written more than once. Each group has several
        ' buttons with the same name, but only the first button met may add the group's pair.
        Dim shiptime, shipping, salesmode, istatus, retpolicy As Boolean

        ' Holds the ASCII bytes of the finished body that are passed to Navigate as post data.
        Dim postDataBytes As Byte()

        ' Catches failures outside the per-element handlers, such as a missing form or document.
        ' The same catch also handles an empty Param, because Substring(1) throws when the string
        ' is empty.
        Try

            ' Starts the body empty so that every later append can add its own leading "&".
            Param = ""
            ' Each group flag starts True so that the first matching radio button writes the
            ' value. The flag is then set to False so that the rest of the group adds nothing.
            shiptime = True
            shipping = True
            salesmode = True
            istatus = True
            retpolicy = True

            'ドキュメントコレクションを得る。
            objElementsRef = AxWebBrowser1.Document.forms(index)

            'すべてのinputオブジェクトを得る。
            objElementsRef = objElementsRef.getElementsByTagName("INPUT")


            'それぞれを回してタイトルを入力する。
            For Each k In objElementsRef
                ' When an element throws, for example because a late-bound member is missing or a
                ' settings array index is out of range, the handler below ends the whole
                ' submission.
                Try
                    ' Elements without a name cannot form a pair and are skipped.
                    If k.name Is Nothing = False Then
                        ' Only hidden and text inputs take this path. Checkbox and radio inputs
                        ' are handled further down, and every other input type, such as submit or
                        ' button, adds nothing.
                        If k.type = "hidden" Or k.type = "text" Then

                            If k.name = "Title" Then
                                ' The title comes from the stored item data, not from the page,
                                ' and is percent-encoded as EUC-JP.
                                Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(CurrentSellingData.Title, System.Text.Encoding.GetEncoding("euc-jp"))
                            ElseIf k.name = "StartPrice" Then
                                ' Numbers are appended with ToString and no encoding, because
                                ' digits need no escaping.
                                Param = Param & "&" & k.name & "=" & CurrentSellingData.StartPrice.ToString
                            ElseIf k.name = "Quantity" Then
                                Param = Param & "&" & k.name & "=" & CurrentSellingData.Quantity.ToString
                            ElseIf k.name = "Duration" Then
                                ' Selector index 0 means the item's own Duration is used, plus
                                ' one: a stored Duration of 2 sends "3". Any other index is sent
                                ' unchanged: index 4 sends "4".
                                If AucTerm.SelectedIndex = 0 Then
                                    Param = Param & "&" & k.name & "=" & ((CurrentSellingData.Duration + 1).ToString)
                                Else
                                    Param = Param & "&" & k.name & "=" & (AucTerm.SelectedIndex.ToString)
                                End If

                            ElseIf k.name = "tmpClosingDate" Then
                                ' This uses the same rule as Duration, so tmpClosingDate always
                                ' carries the same value as Duration.
                                If AucTerm.SelectedIndex = 0 Then
                                    Param = Param & "&" & k.name & "=" & ((CurrentSellingData.Duration + 1).ToString)
                                Else
                                    Param = Param & "&" & k.name & "=" & (AucTerm.SelectedIndex.ToString)
                                End If
                            ElseIf k.name = "tmpClosingTime" Then
                                ' The closing time is sent as the ToString of the stored value,
                                ' without encoding.
                                Param = Param & "&" & k.name & "=" & CurrentSellingData.ClosingTime.ToString
                            ElseIf k.name = "city" Then '都道府県
                                ' The city text is encoded as EUC-JP like the other Japanese
                                ' strings.
                                Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(CurrentSellingData.city, System.Text.Encoding.GetEncoding("euc-jp"))
                            ElseIf k.name = "bkname1" Then '銀行名1設定
                                ' A bank name is sent only when aspj1 and a flag for that bank are
                                ' both set. For banks 1 to 5 the flags are aspj8, aspj9, aspj2,
                                ' aspj11 and aspj10, in that order. Banks 6 to 10 use the flags
                                ' bkname6 to bkname10. If the flags are not set, the field is left
                                ' out entirely, not sent empty.
                                If CurrentSellingData.aspj1 = True And CurrentSellingData.aspj8 = True Then
                                    Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.BankName(0), System.Text.Encoding.GetEncoding("euc-jp"))
                                End If
                            ElseIf k.name = "bkname2" Then '銀行名2設定
                                ' Bank 2 reads BankName(1) and is gated by aspj1 and aspj9.
                                If CurrentSellingData.aspj1 = True And CurrentSellingData.aspj9 = True Then
                                    Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.BankName(1), System.Text.Encoding.GetEncoding("euc-jp"))
                                End If
                            ElseIf k.name = "bkname3" Then '銀行名3設定
                                ' Bank 3 reads BankName(2) and is gated by aspj1 and aspj2.
                                If CurrentSellingData.aspj1 = True And CurrentSellingData.aspj2 = True Then
                                    Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.BankName(2), System.Text.Encoding.GetEncoding("euc-jp"))
                                End If
                            ElseIf k.name = "bkname4" Then '銀行名4設定
                                ' Bank 4 reads BankName(3) and is gated by aspj1 and aspj11.
                                If CurrentSellingData.aspj1 = True And CurrentSellingData.aspj11 = True Then
                                    Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.BankName(3), System.Text.Encoding.GetEncoding("euc-jp"))
                                End If
                            ElseIf k.name = "bkname5" Then '銀行名5設定
                                ' Bank 5 reads BankName(4) and is gated by aspj1 and aspj10.
                                If CurrentSellingData.aspj1 = True And CurrentSellingData.aspj10 = True Then
                                    Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.BankName(4), System.Text.Encoding.GetEncoding("euc-jp"))
                                End If
                            ElseIf k.name = "bkname6" Then '銀行名6設定
                                ' Banks 6 to 10 use a flag named after the field, still together
                                ' with aspj1. The settings array is zero-based, so bkname6 reads
                                ' BankName(5).
                                If CurrentSellingData.aspj1 = True And CurrentSellingData.bkname6 = True Then

                                    Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.BankName(5), System.Text.Encoding.GetEncoding("euc-jp"))
                                End If
                            ElseIf k.name = "bkname7" Then '銀行名7設定
                                If CurrentSellingData.aspj1 = True And CurrentSellingData.bkname7 = True Then
                                    Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.BankName(6), System.Text.Encoding.GetEncoding("euc-jp"))
                                End If
                            ElseIf k.name = "bkname8" Then '銀行名8設定
                                If CurrentSellingData.aspj1 = True And CurrentSellingData.bkname8 = True Then
                                    Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.BankName(7), System.Text.Encoding.GetEncoding("euc-jp"))
                                End If
                            ElseIf k.name = "bkname9" Then '銀行名9設定
                                If CurrentSellingData.aspj1 = True And CurrentSellingData.bkname9 = True Then
                                    Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.BankName(8), System.Text.Encoding.GetEncoding("euc-jp"))
                                End If
                            ElseIf k.name = "bkname10" Then '銀行名10設定
                                If CurrentSellingData.aspj1 = True And CurrentSellingData.bkname10 = True Then
                                    Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.BankName(9), System.Text.Encoding.GetEncoding("euc-jp"))
                                End If
                            ElseIf k.name = "paymethod1" Then  '支払方法
                                ' Each paymethodN is sent only when its item flag is set, and it
                                ' takes the text from the zero-based PayMethod(N-1) setting. Unset
                                ' methods are left out.
                                If CurrentSellingData.paymethod1 = True Then
                                    Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.PayMethod(0), System.Text.Encoding.GetEncoding("euc-jp"))
                                End If
                            ElseIf k.name = "paymethod2" Then  '支払方法
                                If CurrentSellingData.paymethod2 = True Then
                                    Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.PayMethod(1), System.Text.Encoding.GetEncoding("euc-jp"))
                                End If
                            ElseIf k.name = "paymethod3" Then  '支払方法
                                If CurrentSellingData.paymethod3 = True Then
                                    Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.PayMethod(2), System.Text.Encoding.GetEncoding("euc-jp"))
                                End If
                            ElseIf k.name = "paymethod4" Then  '支払方法
                                If CurrentSellingData.paymethod4 = True Then
                                    Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.PayMethod(3), System.Text.Encoding.GetEncoding("euc-jp"))
                                End If
                            ElseIf k.name = "istatus_comment" Then
                                ' The item-status and return-policy comments are always sent, even
                                ' when empty, because UrlEncode of an empty string gives an empty
                                ' value.
                                Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(CurrentSellingData.StatusComment, System.Text.Encoding.GetEncoding("euc-jp"))
                            ElseIf k.name = "retpolicy_comment" Then
                                Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(CurrentSellingData.RetComment, System.Text.Encoding.GetEncoding("euc-jp"))
                            ElseIf k.name = "image_comment1" Then
                                ' An image caption is sent only when the matching picture path is
                                ' not empty. image_comment1 checks PicturePath(0) and sends
                                ' PictureComment(0).
                                If CurrentSellingData.PicturePath(0) <> "" Then
                                    Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(CurrentSellingData.PictureComment(0), System.Text.Encoding.GetEncoding("euc-jp"))
                                End If
                            ElseIf k.name = "image_comment2" Then
                                If CurrentSellingData.PicturePath(1) <> "" Then
                                    Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(CurrentSellingData.PictureComment(1), System.Text.Encoding.GetEncoding("euc-jp"))
                                End If
                            ElseIf k.name = "image_comment3" Then
                                If CurrentSellingData.PicturePath(2) <> "" Then
                                    Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(CurrentSellingData.PictureComment(2), System.Text.Encoding.GetEncoding("euc-jp"))
                                End If
                            ElseIf k.name = "BidOrBuyPrice" Then
                                ' The buy-now price is left out when it is 0 or below, so only a
                                ' positive price is posted.
                                If CurrentSellingData.BidOrBuyPrice > 0 Then
                                    Param = Param & "&" & k.name & "=" & CurrentSellingData.BidOrBuyPrice.ToString
                                End If
                            ElseIf k.name = "ReservePrice" Then
                                ' The reserve price and featured amount are joined by string
                                ' concatenation with no encoding.
                                Param = Param & "&" & k.name & "=" & CurrentSellingData.ReservePrice
                            ElseIf k.name = "featuredAmount" Then
                                Param = Param & "&" & k.name & "=" & CurrentSellingData.featuredAmount
                            ElseIf k.name = "shipname1" Then
                                ' A carrier is posted only when its flag is set. The Exit Try on
                                ' an empty ship name ends this element's processing, so neither
                                ' the name nor the fee for that slot is sent, and the loop goes on
                                ' to the next input.
                                If CurrentSellingData.ship1 = True Then
                                    If form.SettingData.ShipName(0) <> "" Then
                                        Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.ShipName(0), System.Text.Encoding.GetEncoding("euc-jp"))
                                    Else
                                        Exit Try
                                    End If
                                    ' A value that starts with "http" is sent as shipratelink1.
                                    ' Any other value, such as "800", is sent as shipfee1. The
                                    ' paired field name is built here, not read from the page.
                                    If CurrentSellingData.shipval1.IndexOf("http") = 0 Then
                                        Param = Param & "&" & "shipratelink1" & "=" & HttpUtility.UrlEncode(CurrentSellingData.shipval1, System.Text.Encoding.GetEncoding("euc-jp"))
                                    Else
                                        Param = Param & "&" & "shipfee1" & "=" & HttpUtility.UrlEncode(CurrentSellingData.shipval1, System.Text.Encoding.GetEncoding("euc-jp"))
                                    End If
                                End If
                            ElseIf k.name = "shipname2" Then
                                ' Slots 2 to 10 repeat the slot 1 rule with ShipName(N-1), the
                                ' shipN flag, shipvalN, and the shipratelinkN or shipfeeN field
                                ' names.
                                If CurrentSellingData.ship2 = True Then
                                    If form.SettingData.ShipName(1) <> "" Then
                                        Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.ShipName(1), System.Text.Encoding.GetEncoding("euc-jp"))
                                    Else
                                        Exit Try
                                    End If
                                    If CurrentSellingData.shipval2.IndexOf("http") = 0 Then
                                        Param = Param & "&" & "shipratelink2" & "=" & HttpUtility.UrlEncode(CurrentSellingData.shipval2, System.Text.Encoding.GetEncoding("euc-jp"))
                                    Else
                                        Param = Param & "&" & "shipfee2" & "=" & HttpUtility.UrlEncode(CurrentSellingData.shipval2, System.Text.Encoding.GetEncoding("euc-jp"))
                                    End If
                                End If
                            ElseIf k.name = "shipname3" Then
                                If CurrentSellingData.ship3 = True Then
                                    If form.SettingData.ShipName(2) <> "" Then
                                        Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.ShipName(2), System.Text.Encoding.GetEncoding("euc-jp"))
                                    Else
                                        Exit Try
                                    End If
                                    If CurrentSellingData.shipval3.IndexOf("http") = 0 Then
                                        Param = Param & "&" & "shipratelink3" & "=" & HttpUtility.UrlEncode(CurrentSellingData.shipval3, System.Text.Encoding.GetEncoding("euc-jp"))
                                    Else
                                        Param = Param & "&" & "shipfee3" & "=" & HttpUtility.UrlEncode(CurrentSellingData.shipval3, System.Text.Encoding.GetEncoding("euc-jp"))
                                    End If
                                End If
                            ElseIf k.name = "shipname4" Then
                                If CurrentSellingData.ship4 = True Then
                                    If form.SettingData.ShipName(3) <> "" Then
                                        Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.ShipName(3), System.Text.Encoding.GetEncoding("euc-jp"))
                                    Else
                                        Exit Try
                                    End If
                                    If CurrentSellingData.shipval4.IndexOf("http") = 0 Then
                                        Param = Param & "&" & "shipratelink4" & "=" & HttpUtility.UrlEncode(CurrentSellingData.shipval4, System.Text.Encoding.GetEncoding("euc-jp"))
                                    Else
                                        Param = Param & "&" & "shipfee4" & "=" & HttpUtility.UrlEncode(CurrentSellingData.shipval4, System.Text.Encoding.GetEncoding("euc-jp"))
                                    End If
                                End If
                            ElseIf k.name = "shipname5" Then
                                If CurrentSellingData.ship5 = True Then
                                    If form.SettingData.ShipName(4) <> "" Then
                                        Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.ShipName(4), System.Text.Encoding.GetEncoding("euc-jp"))
                                    Else
                                        Exit Try
                                    End If
                                    If CurrentSellingData.shipval5.IndexOf("http") = 0 Then
                                        Param = Param & "&" & "shipratelink5" & "=" & HttpUtility.UrlEncode(CurrentSellingData.shipval5, System.Text.Encoding.GetEncoding("euc-jp"))
                                    Else
                                        Param = Param & "&" & "shipfee5" & "=" & HttpUtility.UrlEncode(CurrentSellingData.shipval5, System.Text.Encoding.GetEncoding("euc-jp"))
                                    End If
                                End If
                            ElseIf k.name = "shipname6" Then
                                If CurrentSellingData.ship6 = True Then
                                    If form.SettingData.ShipName(5) <> "" Then
                                        Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.ShipName(5), System.Text.Encoding.GetEncoding("euc-jp"))
                                    Else
                                        Exit Try
                                    End If
                                    If CurrentSellingData.shipval6.IndexOf("http") = 0 Then
                                        Param = Param & "&" & "shipratelink6" & "=" & HttpUtility.UrlEncode(CurrentSellingData.shipval6, System.Text.Encoding.GetEncoding("euc-jp"))
                                    Else
                                        Param = Param & "&" & "shipfee6" & "=" & HttpUtility.UrlEncode(CurrentSellingData.shipval6, System.Text.Encoding.GetEncoding("euc-jp"))
                                    End If
                                End If
                            ElseIf k.name = "shipname7" Then
                                If CurrentSellingData.ship7 = True Then
                                    If form.SettingData.ShipName(6) <> "" Then
                                        Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.ShipName(6), System.Text.Encoding.GetEncoding("euc-jp"))
                                    Else
                                        Exit Try
                                    End If
                                    If CurrentSellingData.shipval7.IndexOf("http") = 0 Then
                                        Param = Param & "&" & "shipratelink7" & "=" & HttpUtility.UrlEncode(CurrentSellingData.shipval7, System.Text.Encoding.GetEncoding("euc-jp"))
                                    Else
                                        Param = Param & "&" & "shipfee7" & "=" & HttpUtility.UrlEncode(CurrentSellingData.shipval7, System.Text.Encoding.GetEncoding("euc-jp"))
                                    End If
                                End If
                            ElseIf k.name = "shipname8" Then
                                If CurrentSellingData.ship8 = True Then
                                    If form.SettingData.ShipName(7) <> "" Then
                                        Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.ShipName(7), System.Text.Encoding.GetEncoding("euc-jp"))
                                    Else
                                        Exit Try
                                    End If
                                    If CurrentSellingData.shipval8.IndexOf("http") = 0 Then
                                        Param = Param & "&" & "shipratelink8" & "=" & HttpUtility.UrlEncode(CurrentSellingData.shipval8, System.Text.Encoding.GetEncoding("euc-jp"))
                                    Else
                                        Param = Param & "&" & "shipfee8" & "=" & HttpUtility.UrlEncode(CurrentSellingData.shipval8, System.Text.Encoding.GetEncoding("euc-jp"))
                                    End If
                                End If
                            ElseIf k.name = "shipname9" Then
                                If CurrentSellingData.ship9 = True Then
                                    If form.SettingData.ShipName(8) <> "" Then
                                        Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.ShipName(8), System.Text.Encoding.GetEncoding("euc-jp"))
                                    Else
                                        Exit Try
                                    End If
                                    If CurrentSellingData.shipval9.IndexOf("http") = 0 Then
                                        Param = Param & "&" & "shipratelink9" & "=" & HttpUtility.UrlEncode(CurrentSellingData.shipval9, System.Text.Encoding.GetEncoding("euc-jp"))
                                    Else
                                        Param = Param & "&" & "shipfee9" & "=" & HttpUtility.UrlEncode(CurrentSellingData.shipval9, System.Text.Encoding.GetEncoding("euc-jp"))
                                    End If
                                End If
                            ElseIf k.name = "shipname10" Then
                                If CurrentSellingData.ship10 = True Then
                                    If form.SettingData.ShipName(9) <> "" Then
                                        Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(form.SettingData.ShipName(9), System.Text.Encoding.GetEncoding("euc-jp"))
                                    Else
                                        Exit Try
                                    End If
                                    If CurrentSellingData.shipval10.IndexOf("http") = 0 Then
                                        Param = Param & "&" & "shipratelink10" & "=" & HttpUtility.UrlEncode(CurrentSellingData.shipval10, System.Text.Encoding.GetEncoding("euc-jp"))
                                    Else
                                        Param = Param & "&" & "shipfee10" & "=" & HttpUtility.UrlEncode(CurrentSellingData.shipval10, System.Text.Encoding.GetEncoding("euc-jp"))
                                    End If
                                End If
                            ElseIf k.name = "submit_description" Then
                                ' This field is always sent with the fixed value "text", whatever
                                ' the page holds.
                                Param = Param & "&" & k.name & "=" & "text"
                            ElseIf k.name = "Offer" Then

                            Else

                                ' In this branch the form's own value is used, or an empty value
                                ' when it has none. Description is skipped here because it is
                                ' written later from the TEXTAREA loop.
                                If Not k.name Like "ship*" Then   '送料は後で検出する。
                                    ' Without this skip, Description would be posted twice: once
                                    ' from the page's input and once from the stored description.
                                    If Not k.name = "Description" Then
                                        If k.value <> "" Then
                                            Param = Param & "&" & k.name & "=" & HttpUtility.UrlEncode(k.value, System.Text.Encoding.GetEncoding("euc-jp"))
                                        Else
                                            Param = Param & "&" & k.name & "="
                                        End If
                                    End If
                                End If
                            End If
                        ElseIf k.type = "checkbox" Or k.type = "radio" Then
                            ' For each known checkbox, the page's value is sent when the item flag
                            ' is True, no matter whether the box is checked on the page.
                            If k.name = "minBidRating" Then
                                If CurrentSellingData.minBidRating = True Then Param = Param & "&" & k.name & "=" & k.value
                            ElseIf k.name = "badRatingRatio" Then
                                If CurrentSellingData.badRatingRatio = True Then Param = Param & "&" & k.name & "=" & k.value
                            ElseIf k.name = "bidCreditLimit" Then
                                If CurrentSellingData.bidCreditLimit = True Then Param = Param & "&" & k.name & "=" & k.value
                            ElseIf k.name = "AutoExtension" Then
                                If CurrentSellingData.AutoExtension = True Then Param = Param & "&" & k.name & "=" & k.value
                            ElseIf k.name = "CloseEarly" Then
                                If CurrentSellingData.CloseEarly = True Then Param = Param & "&" & k.name & "=" & k.value
                            ElseIf k.name = "ypmOK" Then  '送料
                                If CurrentSellingData.ypmOK = True Then
                                    Param = Param & "&" & k.name & "=" & k.value
                                End If
                            ElseIf k.name = "aspj1" Then  'aspj1 = おまかせ君(*)
                                If CurrentSellingData.aspj1 = True Then
                                    Param = Param & "&" & k.name & "=" & k.value
                                End If
                            ElseIf k.name = "aspj3" Then  'aspj3 = 支払方法
                                If CurrentSellingData.aspj3 = True Then
                                    Param = Param & "&" & k.name & "=" & k.value
                                End If
                            ElseIf k.name = "aspj4" Then    'aspj4 = 配送
                                If CurrentSellingData.aspj4 = True Then
                                    Param = Param & "&" & k.name & "=" & k.value
                                End If
                            ElseIf k.name = "salesmode" And salesmode = True Then '販売形態

                                ' A start price equal to the buy-now price allows the offer mode.
                                ' For example, with both at 1000 and Offer True, the body gets
                                ' salesmode=offer and Offer=1. With any other pair of prices, or
                                ' with Offer False, it gets salesmode=auction and an empty Offer.
                                ' The page's own Offer input adds nothing, so this is the only
                                ' place Offer is written.
                                If CurrentSellingData.StartPrice = CurrentSellingData.BidOrBuyPrice Then

                                    If CurrentSellingData.Offer = True Then

                                        Param = Param & "&" & k.name & "=offer"

                                        Param = Param & "&Offer=1"
                                    Else

                                        Param = Param & "&" & k.name & "=auction"

                                        Param = Param & "&Offer="
                                    End If

                                Else

                                    Param = Param & "&" & k.name & "=auction"

                                    Param = Param & "&Offer="
                                End If

                                ' The flag is part of the branch condition, so later salesmode
                                ' buttons no longer match it and fall to the next branch, which
                                ' adds nothing: the group's value is written once.
                                salesmode = False

                            ElseIf k.name = "salesmode" Then

                            ElseIf k.name = "boldSelected" Then '特別掲載-特別リスト
                                ' The special-listing options are sent with the page's value when
                                ' the matching item flag is set.
                                If CurrentSellingData.boldSelected = True Then
                                    Param = Param & "&" & k.name & "=" & k.value
                                End If
                            ElseIf k.name = "highlightlistingSelected" Then '特別掲載-特別リスト
                                If CurrentSellingData.highlightlistingSelected = True Then
                                    Param = Param & "&" & k.name & "=" & k.value
                                End If
                            ElseIf k.name = "wrappingSelected" Then '特別掲載-特別リスト
                                If CurrentSellingData.wrappingSelected = True Then
                                    Param = Param & "&" & k.name & "=" & k.value
                                End If
                            ElseIf k.name = "affiliate" Then 'メール転送
                                If CurrentSellingData.affiliate = True Then
                                    Param = Param & "&" & k.name & "=" & k.value
                                End If
                            ElseIf k.name = "intlOK" Then '海外配送
                                If CurrentSellingData.intlOK = True Then
                                    Param = Param & "&" & k.name & "=" & k.value
                                End If
                            ElseIf k.name = "ypkOK" Then
                                ' The ypkOK field is controlled by the item's hakoboon flag, not
                                ' by a flag of the same name.
                                If CurrentSellingData.hakoboon = True Then
                                    Param = Param & "&" & k.name & "=" & k.value
                                End If
                            ElseIf k.name = "shipping" Then
                                ' Stored value 0 sends shipping=buyer and 1 sends shipping=seller.
                                ' Any other stored value writes nothing for the group, and the
                                ' flag stays True.
                                If CurrentSellingData.shipping = 0 And shipping = True Then
                                    Param = Param & "&" & k.name & "=buyer"
                                    shipping = False
                                ElseIf CurrentSellingData.shipping = 1 And shipping = True Then
                                    Param = Param & "&" & k.name & "=seller"
                                    shipping = False
                                End If
                            ElseIf k.name = "shiptime" Then
                                ' Stored value 0 sends shiptime=payment and 1 sends
                                ' shiptime=close. The first button in the group writes the pair
                                ' and clears the flag.
                                If CurrentSellingData.shiptime = 0 And shiptime = True Then
                                    Param = Param & "&" & k.name & "=payment"
                                    shiptime = False
                                ElseIf CurrentSellingData.shiptime = 1 And shiptime = True Then
                                    Param = Param & "&" & k.name & "=close"
                                    shiptime = False
                                End If
                            ElseIf k.name = "istatus" Then
                                ' ItemStatus 0, 1 and 2 map to used, new and other. Any other
                                ' value leaves istatus out of the body.
                                If CurrentSellingData.ItemStatus = 0 And istatus = True Then
                                    Param = Param & "&" & k.name & "=used"
                                    istatus = False
                                ElseIf CurrentSellingData.ItemStatus = 1 And istatus = True Then
                                    Param = Param & "&" & k.name & "=new"
                                    istatus = False
                                ElseIf CurrentSellingData.ItemStatus = 2 And istatus = True Then
                                    Param = Param & "&" & k.name & "=other"
                                    istatus = False
                                End If
                            ElseIf k.name = "retpolicy" Then
                                ' RetPolicy 0 or 1 is sent as the same digit. Any other value
                                ' sends nothing.
                                If CurrentSellingData.RetPolicy = 0 And retpolicy = True Then
                                    Param = Param & "&" & k.name & "=0"
                                    retpolicy = False
                                ElseIf CurrentSellingData.RetPolicy = 1 And retpolicy = True Then
                                    Param = Param & "&" & k.name & "=1"
                                    retpolicy = False
                                End If
                            Else
                                ' Checkboxes and radios not named above follow the page's own
                                ' state: they are included only when checked.
                                If k.checked = True Then
                                    Param = Param & "&" & k.name & "=" & k.value
                                End If
                            End If
                        End If


                    End If


                Catch ex As Exception
                    ' Column 7 of the current row shows the error text tagged (1) for the INPUT
                    ' loop. Then the next item is started, and this submission ends without
                    ' posting.
                    ListView.Items(CurrentItem).SubItems(7).Text = "解析エラー(1)"

                    StartNextItem()
                    Exit Sub
                End Try
            Next

            'ドキュメントコレクションを得る。
            objElementsRef = AxWebBrowser1.Document.forms(index)

            'すべのSELECTオブジェクトを得る。
            objElementsRef = objElementsRef.getElementsByTagName("SELECT")

            ' SELECT elements are read from the same form again. Their pairs are added after all
            ' INPUT pairs.
            For Each n In objElementsRef
                Try
                    If n.name Is Nothing = False Then

                        ' ClosingDate uses the same rule as Duration: selector index 0 sends
                        ' Duration+1, and any other index is sent as is.
                        If n.name = "ClosingDate" Then
                            If AucTerm.SelectedIndex = 0 Then
                                Param = Param & "&" & n.name & "=" & ((CurrentSellingData.Duration + 1).ToString)

                            Else

                                Param = Param & "&" & n.name & "=" & (AucTerm.SelectedIndex.ToString)
                            End If
                        ElseIf n.name = "ClosingTime" Then
                            Param = Param & "&" & n.name & "=" & CurrentSellingData.ClosingTime.ToString
                        ElseIf n.name = "numResubmit" Then
                            ' Selector index 0 sends the stored numResubmit value. Any other index
                            ' is shifted down by one: index 3 sends "2".
                            If AucRepeat.SelectedIndex = 0 Then
                                Param = Param & "&" & n.name & "=" & (CurrentSellingData.numResubmit).ToString
                            Else
                                Param = Param & "&" & n.name & "=" & (AucRepeat.SelectedIndex - 1).ToString
                            End If
                        ElseIf n.name = "loc_cd" Then '都道府県コード
                            ' The stored prefecture code is zero-based, so one is added: a stored
                            ' 12 is sent as "13".
                            Param = Param & "&" & n.name & "=" & (CurrentSellingData.loc_cd + 1).ToString
                        ElseIf n.name = "itemsize" Then
                            ' An item size of 0 is sent as an empty value rather than "0".
                            If CurrentSellingData.ItemSize = 0 Then
                                Param = Param & "&" & n.name & "="
                            Else
                                Param = Param & "&" & n.name & "=" & CurrentSellingData.ItemSize.ToString
                            End If

                        ElseIf n.name = "itemweight" Then
                            ' The weight value comes from changeWeight applied to ItemWeight.
                            Param = Param & "&" & n.name & "=" & changeWeight(CurrentSellingData.ItemWeight)
                        ElseIf n.name = "affiliateRate" AndAlso CurrentSellingData.affiliate = True Then
                            ' When affiliate is set, affiliateRate is forced to 1. When affiliate
                            ' is not set, the element falls to the last branch and the select's
                            ' current page value is sent.
                            Param = Param & "&" & "affiliateRate=1"

                        Else

                            ' Other select values are escaped as EUC-JP like the text fields.
                            Param = Param & "&" & n.name & "=" & HttpUtility.UrlEncode(n.value, System.Text.Encoding.GetEncoding("euc-jp"))
                        End If
                    End If
                Catch ex As Exception
                    ' A failure in the SELECT loop is tagged (2), and the item is handed on just
                    ' as in the INPUT loop.
                    ListView.Items(CurrentItem).SubItems(7).Text = "解析エラー(2)"

                    StartNextItem()
                    Exit Sub
                End Try
            Next
            'ドキュメントコレクションを得る。
            objElementsRef = AxWebBrowser1.Document.forms(index)
            'すべてのTEXTAREAオブジェクトを得る。
            objElementsRef9 = objElementsRef.getElementsByTagName("TEXTAREA")
            ' TEXTAREA elements come last. Their pairs are added after the SELECT pairs.
            For Each objElementsRef0 In objElementsRef9

                Try
                    ' Nameless text areas are skipped, like nameless inputs and selects.
                    If objElementsRef0.name Is Nothing = False Then
                        If objElementsRef0.name = "Description_plain" Then
                            ' With AutoBr set, the description is sent unchanged. Without it, each
                            ' LF is turned into CRLF first. When Edition is False, a fixed HTML
                            ' footer line is also appended to the description before encoding.
                            If CurrentSellingData.AutoBr = True Then
                                If Edition = True Then
                                    dat2 = HttpUtility.UrlEncode(CurrentSellingData.Description, System.Text.Encoding.GetEncoding("euc-jp"))
                                Else
                                    dat2 = HttpUtility.UrlEncode(CurrentSellingData.Description & "<div align=""right""><a href=""http://www.omakase-tool.example/"" target=""new""><font size=""2"" color=""#666666"">こちらのオークションは、おまかせ君を利用して出品されました。</font></a></div>", System.Text.Encoding.GetEncoding("euc-jp"))
                                End If
                            Else
                                If Edition = True Then
                                    dat2 = HttpUtility.UrlEncode(CurrentSellingData.Description.Replace(vbLf, vbCrLf), System.Text.Encoding.GetEncoding("euc-jp"))
                                Else
                                    dat2 = HttpUtility.UrlEncode(CurrentSellingData.Description.Replace(vbLf, vbCrLf) & "<div align=""right""><a href=""http://www.omakase-tool.example/"" target=""new""><font size=""2"" color=""#666666"">こちらのオークションは、おまかせ君を利用して出品されました。</font></a></div>", System.Text.Encoding.GetEncoding("euc-jp"))
                                End If
                            End If


                            ' The same encoded description goes under the text area's own name
                            ' here, and again under Description on the next line. That second copy
                            ' is why the Description input was skipped earlier.
                            Param = Param & "&" & objElementsRef0.name & "=" & dat2
                            '説明情報を直接挿入
                            Param = Param & "&Description=" & dat2
                        Else
                            ' Other text areas keep their page content, encoded as EUC-JP.
                            Param = Param & "&" & objElementsRef0.name & "=" & HttpUtility.UrlEncode(objElementsRef0.value, System.Text.Encoding.GetEncoding("euc-jp"))
                        End If
                    End If
                Catch ex As Exception
                    ' A failure in the TEXTAREA loop is tagged (3), and the next item is started
                    ' without posting.
                    ListView.Items(CurrentItem).SubItems(7).Text = "解析エラー(3)"
                    StartNextItem()
                    Exit Sub
                End Try
            Next

            'ドキュメントを取得し送信。
            If FinalCheck.Checked Then
                ' When FinalCheck is checked, BrowserWrapper.ImageOn is called before the post is
                ' made.
                BrowserWrapper.ImageOn()
            End If
            ' Substring(1) drops the leading "&" of the first pair. The EUC-JP values are already
            ' percent-escapes, so ASCII bytes can carry them.
            postDataBytes = System.Text.Encoding.ASCII.GetBytes(Param.Substring(1))
            ' Passing post data to Navigate makes the browser send a POST to URL. The response
            ' then loads into the same browser.
            AxWebBrowser1.Navigate(URL, Nothing, Nothing, postDataBytes, Nothing)

            ' The body string and byte array are released, and a garbage collection is forced
            ' after each post.
            Param = Nothing
            postDataBytes = Nothing
            System.GC.Collect()

        Catch ex As Exception
            ' A failure outside the element loops is tagged (4). The full exception is also shown
            ' in a message box before the next item is started.
            ListView.Items(CurrentItem).SubItems(7).Text = "解析エラー(4)"
            MessageBox.Show(ex.ToString)
            StartNextItem()
        End Try

    End Sub

End Class
