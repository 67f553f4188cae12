' Builds an HTML preview of one auction listing, loads saved listings from XML, and drives the
' embedded browser that logs in and collects auction pages. MakeHtml and LoadSellingData both work
' on SellingData; LoadSellingData shifts Duration for files without isNewDuration, and MakeHtml
' then prints Duration plus one. Browser work is driven by shared form state: a menu handler sets
' BrowserFlag and CurrentPage and then navigates. AxWebBrowser1_DocumentComplete handles every
' loaded page. It fills the login form while counting attempts in LoginCounter, or passes the page
' HTML to the parser that BrowserFlag names. BrowserFlag must therefore be set before Navigate is
' called, and it is cleared when a page reports no results.
Imports System.Runtime.InteropServices.Marshal
Imports System.Web

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "定数定義"

    'ログイン失敗回数

#End Region

    '設定保存用変数

    Public Function MakeHtml(ByVal Auction As SellingData) As String
        ' The stylesheet link is relative, so style.css resolves against wherever the HTML is
        ' displayed. Rows are appended in a fixed order: title, quantity, start price, optional
        ' buy price, period, settings, payment, shipping, optional paid options, optional images,
        ' then description.
        Dim Document As String = "<html>" & vbNewLine & "<head>" & vbNewLine & "<link rel=""stylesheet"" href=""style.css"" type=""text/css"" />" & vbNewLine & "</head>" & vbNewLine & "<body>" & vbNewLine & vbNewLine & "<table class=""table"">" & vbNewLine

        Document &= "<tr><td class=""key"">タイトル</td><td class=""val"">" & Auction.Title & "</td></tr>" & vbNewLine

        Document &= "<tr><td class=""key"">個数</td><td class=""val"">" & Auction.Quantity.ToString & "個</td></tr>" & vbNewLine
        Document &= "<tr><td class=""key"" nowrap>開始価格</td><td class=""val"">" & Auction.StartPrice.ToString & "円</td></tr>" & vbNewLine

        If Auction.BidOrBuyPrice <> 0 Then
            Document &= "<tr><td class=""key"">即決価格</td><td class=""val"">" & Auction.BidOrBuyPrice.ToString & "円"
            If Auction.Offer = True And Auction.StartPrice = Auction.BidOrBuyPrice Then
                Document &= "　値下げ交渉あり"
            End If
            Document &= "</td></tr>" & vbNewLine
        End If

        ' Duration is shown plus one, so a stored 2 prints "約3日間". ClosingTime is printed as the
        ' hour: 21 gives "21時台に終了". numResubmit is printed as the count before "回転".
        Document &= "<tr><td class=""key"">開催期間</td><td class=""val"">約" & (Auction.Duration + 1).ToString & "日間 " & Auction.ClosingTime.ToString & "時台に終了 " & Auction.numResubmit.ToString & "回転</td></tr>" & vbNewLine

        ' Each of the five boolean restrictions and options always produces a line, with 有 for
        ' True and 無 for False, so the list never omits a setting.
        Document &= "<tr><td class=""key"">設定</td><td class=""val"">" & vbNewLine & "<ul class=""list"">" & vbNewLine
        If Auction.minBidRating = True Then
            Document &= "<li>入札者制限（総合評価）：有</li>" & vbNewLine
        Else
            Document &= "<li>入札者制限（総合評価）：無</li>" & vbNewLine
        End If
        If Auction.badRatingRatio = True Then
            Document &= "<li>入札者制限（悪い割合）：有</li>" & vbNewLine
        Else
            Document &= "<li>入札者制限（悪い割合）：無</li>" & vbNewLine
        End If
        If Auction.bidCreditLimit = True Then
            Document &= "<li>入札者制限（本人認証）：有</li>" & vbNewLine
        Else
            Document &= "<li>入札者制限（本人認証）：無</li>" & vbNewLine
        End If
        If Auction.AutoExtension = True Then
            Document &= "<li>自動延長：有</li>" & vbNewLine
        Else
            Document &= "<li>自動延長：無</li>" & vbNewLine
        End If
        If Auction.CloseEarly = True Then
            Document &= "<li>早期終了：有</li>" & vbNewLine
        Else
            Document &= "<li>早期終了：無</li>" & vbNewLine
        End If
        ' Only 0 selects the first wording. Any other value, including negative ones, gives the
        ' seller-pays and pay-later lines.
        If Auction.shipping = 0 Then
            Document &= "<li>送料落札者負担</li>" & vbNewLine
        Else
            Document &= "<li>送料出品者負担</li>" & vbNewLine
        End If
        If Auction.shiptime = 0 Then
            Document &= "<li>代金先払い</li>" & vbNewLine
        Else
            Document &= "<li>代金後払い</li>" & vbNewLine
        End If
        ' 0 means used and 1 means new; every other value falls to the generic label. The optional
        ' comment goes inside the same list item in full-width parentheses, so the closing tag is
        ' written only afterwards.
        If Auction.ItemStatus = 0 Then
            Document &= "<li>中古品"
        ElseIf Auction.ItemStatus = 1 Then
            Document &= "<li>新品"
        Else
            Document &= "<li>商品の状態：その他"
        End If
        If Auction.StatusComment <> "" Then
            Document &= "（" & Auction.StatusComment & "）"
        End If
        Document &= "</li>" & vbNewLine

        ' 0 means no returns and any other value means returns accepted. RetComment is appended in
        ' the same way as StatusComment.
        If Auction.RetPolicy = 0 Then
            Document &= "<li>返品不可"
        Else
            Document &= "<li>返品可"
        End If
        If Auction.RetComment <> "" Then
            Document &= "（" & Auction.RetComment & "）"
        End If
        Document &= "</li>" & vbNewLine

        If Auction.intlOK = True Then
            Document &= "<li>海外発送する</li>" & vbNewLine
        End If
        Document &= "</ul>" & vbNewLine & "</td></tr>" & vbNewLine

        ' If no payment flag is set, this cell holds an empty list. The first two items use fixed
        ' labels; the rest take their text from SettingData.
        Document &= "<tr><td class=""key"">決済方法</td><td class=""val"">" & vbNewLine & "<ul class=""list"">" & vbNewLine
        If Auction.ypmOK = True Then
            Document &= "<li>Yahoo!かんたん決済</li>" & vbNewLine
        End If
        If Auction.aspj1 = True Then
            Document &= "<li>銀行振込</li>" & vbNewLine
        End If
        ' The expression X = "" = False parses as (X = "") = False, so an item is written only
        ' when its flag is set and the configured name is non-empty. Flags map to slots out of
        ' numeric order: aspj8→0, aspj9→1, aspj2→2, aspj11→3, aspj10→4, and bkname6–10→5–9.
        If Auction.aspj8 = True And Me.SettingData.BankName(0) = "" = False Then
            Document &= "<li>" & Me.SettingData.BankName(0) & "</li>" & vbNewLine
        End If
        If Auction.aspj9 = True And Me.SettingData.BankName(1) = "" = False Then
            Document &= "<li>" & Me.SettingData.BankName(1) & "</li>" & vbNewLine
        End If
        If Auction.aspj2 = True And Me.SettingData.BankName(2) = "" = False Then
            Document &= "<li>" & Me.SettingData.BankName(2) & "</li>" & vbNewLine
        End If
        If Auction.aspj11 = True And Me.SettingData.BankName(3) = "" = False Then
            Document &= "<li>" & Me.SettingData.BankName(3) & "</li>" & vbNewLine
        End If
        If Auction.aspj10 = True And Me.SettingData.BankName(4) = "" = False Then
            Document &= "<li>" & Me.SettingData.BankName(4) & "</li>" & vbNewLine
        End If
        If Auction.bkname6 = True And Me.SettingData.BankName(5) = "" = False Then
            Document &= "<li>" & Me.SettingData.BankName(5) & "</li>" & vbNewLine
        End If
        If Auction.bkname7 = True And Me.SettingData.BankName(6) = "" = False Then
            Document &= "<li>" & Me.SettingData.BankName(6) & "</li>" & vbNewLine
        End If
        If Auction.bkname8 = True And Me.SettingData.BankName(7) = "" = False Then
            Document &= "<li>" & Me.SettingData.BankName(7) & "</li>" & vbNewLine
        End If
        If Auction.bkname9 = True And Me.SettingData.BankName(8) = "" = False Then
            Document &= "<li>" & Me.SettingData.BankName(8) & "</li>" & vbNewLine
        End If
        If Auction.bkname10 = True And Me.SettingData.BankName(9) = "" = False Then
            Document &= "<li>" & Me.SettingData.BankName(9) & "</li>" & vbNewLine
        End If
        ' paymethod1–4 map to PayMethod slots 0–3 under the same flag-and-non-empty rule.
        If Auction.paymethod1 = True And Me.SettingData.PayMethod(0) = "" = False Then
            Document &= "<li>" & Me.SettingData.PayMethod(0) & "</li>" & vbNewLine
        End If
        If Auction.paymethod2 = True And Me.SettingData.PayMethod(1) = "" = False Then
            Document &= "<li>" & Me.SettingData.PayMethod(1) & "</li>" & vbNewLine
        End If
        If Auction.paymethod3 = True And Me.SettingData.PayMethod(2) = "" = False Then
            Document &= "<li>" & Me.SettingData.PayMethod(2) & "</li>" & vbNewLine
        End If
        If Auction.paymethod4 = True And Me.SettingData.PayMethod(3) = "" = False Then
            Document &= "<li>" & Me.SettingData.PayMethod(3) & "</li>" & vbNewLine
        End If
        Document &= "</ul>" & vbNewLine & "</td></tr>" & vbNewLine

        ' hakoboon has a fixed label. Each shipN is shown with ShipName(N-1) and its cost shipvalN
        ' after a full-width colon, but only when that name slot is non-empty.
        Document &= "<tr><td class=""key"">配送方法</td><td class=""val"">" & vbNewLine & "<ul class=""list"">" & vbNewLine
        If Auction.hakoboon = True Then
            Document &= "<li>はこBOON</li>" & vbNewLine
        End If
        If Auction.ship1 = True And Me.SettingData.ShipName(0) = "" = False Then
            Document &= "<li>" & Me.SettingData.ShipName(0) & "：" & Auction.shipval1 & "</li>" & vbNewLine
        End If
        If Auction.ship2 = True And Me.SettingData.ShipName(1) = "" = False Then
            Document &= "<li>" & Me.SettingData.ShipName(1) & "：" & Auction.shipval2 & "</li>" & vbNewLine
        End If
        If Auction.ship3 = True And Me.SettingData.ShipName(2) = "" = False Then
            Document &= "<li>" & Me.SettingData.ShipName(2) & "：" & Auction.shipval3 & "</li>" & vbNewLine
        End If
        If Auction.ship4 = True And Me.SettingData.ShipName(3) = "" = False Then
            Document &= "<li>" & Me.SettingData.ShipName(3) & "：" & Auction.shipval4 & "</li>" & vbNewLine
        End If
        If Auction.ship5 = True And Me.SettingData.ShipName(4) = "" = False Then
            Document &= "<li>" & Me.SettingData.ShipName(4) & "：" & Auction.shipval5 & "</li>" & vbNewLine
        End If
        If Auction.ship6 = True And Me.SettingData.ShipName(5) = "" = False Then
            Document &= "<li>" & Me.SettingData.ShipName(5) & "：" & Auction.shipval6 & "</li>" & vbNewLine
        End If
        If Auction.ship7 = True And Me.SettingData.ShipName(6) = "" = False Then
            Document &= "<li>" & Me.SettingData.ShipName(6) & "：" & Auction.shipval7 & "</li>" & vbNewLine
        End If
        If Auction.ship8 = True And Me.SettingData.ShipName(7) = "" = False Then
            Document &= "<li>" & Me.SettingData.ShipName(7) & "：" & Auction.shipval8 & "</li>" & vbNewLine
        End If
        If Auction.ship9 = True And Me.SettingData.ShipName(8) = "" = False Then
            Document &= "<li>" & Me.SettingData.ShipName(8) & "：" & Auction.shipval9 & "</li>" & vbNewLine
        End If
        If Auction.ship10 = True And Me.SettingData.ShipName(9) = "" = False Then
            Document &= "<li>" & Me.SettingData.ShipName(9) & "：" & Auction.shipval10 & "</li>" & vbNewLine
        End If
        Document &= "</ul>" & vbNewLine & "</td></tr>" & vbNewLine

        ' featuredAmount and ReservePrice are strings, and empty means unset. The whole row is
        ' skipped unless at least one of the six options is present. Inside the row the order is
        ' featured, reserve, bold, highlight, free-shipping icon, affiliate.
        If Auction.featuredAmount <> "" Or Auction.boldSelected = True Or Auction.highlightlistingSelected = True Or Auction.wrappingSelected = True Or Auction.affiliate = True Or Auction.ReservePrice <> "" Then
            Document &= "<tr><td class=""key""><b>有料設定</b></td><td class=""val"">" & vbNewLine & "<ul class=""list2"">" & vbNewLine
            If Auction.featuredAmount <> "" Then
                Document &= "<li>注目設定" & Auction.featuredAmount.ToString & "円/日</li>" & vbNewLine
            End If
            If Auction.ReservePrice <> "" Then
                Document &= "<li>最低落札価格：" & Auction.ReservePrice.ToString & "円</li>" & vbNewLine
            End If
            If Auction.boldSelected = True Then
                Document &= "<li>タイトル太字</li>" & vbNewLine
            End If
            If Auction.highlightlistingSelected = True Then
                Document &= "<li>タイトル背景色</li>" & vbNewLine
            End If
            If Auction.wrappingSelected = True Then
                Document &= "<li>送料無料アイコン</li>" & vbNewLine
            End If
            If Auction.affiliate = True Then
                Document &= "<li>アフィリエイトを利用</li>" & vbNewLine
            End If
            Document &= "</ul>" & vbNewLine & "</td></tr>" & vbNewLine
        End If

        ' The image row depends only on the first path. Paths 1 and 2 are tested independently, so
        ' an empty second slot still lets the third image show. Each image links to itself in a
        ' new window, and its alt text comes from PictureComment.
        If Auction.PicturePath(0) <> "" Then
            Document &= "<tr><td class=""key"">画像</td><td class=""val""><a href=""" & Auction.PicturePath(0) & """ target=""_blank""><img src=""" & Auction.PicturePath(0) & """ alt=""" & Auction.PictureComment(0) & """ class=""photo"" border=""1""></a>　"
            If Auction.PicturePath(1) <> "" Then
                Document &= "<a href=""" & Auction.PicturePath(1) & """ target=""_blank""><img src=""" & Auction.PicturePath(1) & """ alt=""" & Auction.PictureComment(1) & """ class=""photo"" border=""1""></a>　"
            End If
            If Auction.PicturePath(2) <> "" Then
                Document &= "<a href=""" & Auction.PicturePath(2) & """ target=""_blank""><img src=""" & Auction.PicturePath(2) & """ alt=""" & Auction.PictureComment(2) & """ class=""photo"" border=""1""></a>"
            End If
            Document &= "</td></tr>" & vbNewLine
        End If

        ' With AutoBr the description is inserted unchanged. Otherwise each LF becomes CRLF, so
        ' "a" LF "b" becomes "a" CR LF "b".
        If Auction.AutoBr Then
            Document &= "<tr><td class=""key"">説明</td><td class=""val"">" & Auction.Description & "</td></tr>" & vbNewLine
        Else
            Document &= "<tr><td class=""key"">説明</td><td class=""val"">" & Auction.Description.Replace(vbLf, vbCrLf) & "</td></tr>" & vbNewLine
        End If
        Document &= "</table>" & vbNewLine & "</body>" & vbNewLine & "</html>"
        Return Document
    End Function

#Region "XML形式でハードディスクから読み込む"

    '---------------------------------------------------------------
    ' 機能  : XML形式になっているオブジェクトをハードディスクから復元する
    ' 引数  : FilePath ･･･ 基の情報が保存されているパス
    ' 返り値: 復元したオブジェクト
    '---------------------------------------------------------------
    Public Function LoadSellingData(ByVal FilePath As String) As SellingData
        ' FileMode.Open throws if the file is missing. Because the stream is opened before the
        ' Try, that error reaches the caller with nothing left open.
        Dim fs As New System.IO.FileStream(FilePath, System.IO.FileMode.Open)
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(SellingData))
        ' The new instance is replaced by the deserialized object whenever deserialization
        ' succeeds.
        Dim Data As New SellingData
        Try
            Data = CType(serializer.Deserialize(fs), SellingData)
        Finally
            '必ず閉じる
            fs.Close()
        End Try
        ' Files whose isNewDuration is not True get Duration raised by one on every load. A stored
        ' 2 becomes 3, which MakeHtml then shows as 約4日間.
        If Data.isNewDuration = False Then Data.Duration += 1
        Return Data
    End Function

#End Region

    ''' <summary>
    ''' ItemCheck is raised before the item's state changes, so CheckedItems.Count still holds the
    ''' old count and one is added or subtracted. With 2 of 10 checked, checking another shows
    ''' "3/10個".
    ''' </summary>
    Private Sub ListView1_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ListView1.ItemCheck
        If e.NewValue = CheckState.Checked Then
            StatusBarPanel1.Text = "選択しているオークション：" & (ListView1.CheckedItems.Count + 1).ToString & "/" & ListView1.Items.Count.ToString & "個"
        Else
            StatusBarPanel1.Text = "選択しているオークション：" & (ListView1.CheckedItems.Count - 1).ToString & "/" & ListView1.Items.Count.ToString & "個"
        End If
    End Sub

    Private Sub AxWebBrowser1_DocumentComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles AxWebBrowser1.DocumentComplete
        ' Blank pages, loads containing facebook.com and javascript: URLs return early. They
        ' neither count as login attempts nor reach the parsers below.
        If e.uRL = "about:blank" Or e.uRL.ToString.IndexOf("facebook.com") <> -1 Or e.uRL.ToString.IndexOf("javascript:") <> -1 Then
            Exit Sub
        End If
        ' The trailing * in Like matches any URL that begins with the login config path, including
        ' ones with query strings.
        If e.uRL Like "https://login.yahoo.co.jp/config/login*" Then
            ' LoginCounter rises once per submitted form and is not reset here. Once five
            ' submissions have happened, the next login page closes the application.
            If LoginCounter >= 5 Then
                MessageBox.Show("Yahoo!オークションへのログインが5回以上繰り返されています。" & vbCrLf & "アカウントロック防止のためソフトウェアを終了します。" & vbCrLf & vbCrLf & "このエラーメッセージが繰り返し表示される時は、ソフトウェアに登録されているアカウント情報が間違っている可能性があります。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Application.Exit()
                Exit Sub
            End If
            'ログイン失敗してる時は中止する
            If AxWebBrowser1.Document.body.innerText.ToString.IndexOf("IDまたはパスワードが違います。") <> -1 Then
                Exit Sub
            End If

            'ボタンを選択する
            Try
                ' Any exception, such as the checkbox not being on the page, is ignored so the
                ' login can continue.
                AxWebBrowser1.Document.forms(0).elements(".persistent").checked = True
            Catch ex As Exception
            End Try

            'まずはチェック
            If UserId = "" Or Password = "" Then
                MessageBox.Show("Yahoo!にログインしてください。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Try
                ' This pause of one second blocks the UI thread. Because of the Finally, the
                ' password is set, the form is submitted and the attempt is counted even if
                ' setting the login field throws.
                System.Threading.Thread.Sleep(1000)
                AxWebBrowser1.Document.forms(0).login.value = UserId
            Finally
                AxWebBrowser1.Document.forms(0).passwd.value = Password
                AxWebBrowser1.Document.forms(0).submit()
                LoginCounter += 1
            End Try
            Exit Sub
        End If
        ' Pages with no-results text or the registration navigation clear BrowserFlag. Later loads
        ' then fall through the Select without calling any parser.
        Dim BodyText As String = AxWebBrowser1.Document.body.innerTEXT
        If BodyText.IndexOf("一致するページはありませんでした。") <> -1 Or BodyText.IndexOf("出品中のオークションはありません。") <> -1 Or BodyText.IndexOf("終了したオークションはありません。") <> -1 Or BodyText.IndexOf("Yahoo!オークション 利用登録ナビ") <> -1 Then
            BrowserFlag = ""
            Exit Sub
        End If
        ' BrowserFlag names the parser for the page that just loaded, and each parser receives the
        ' body HTML. An empty or unknown flag calls nothing.
        Select Case BrowserFlag
            Case "getReSubmitList1"
                getReSubmitList1(AxWebBrowser1.Document.body.innerHTML)
            Case "getReSubmitList2"
                getReSubmitList2(AxWebBrowser1.Document.body.innerHTML)
            Case "getSellingList"
                getSellingList(AxWebBrowser1.Document.body.innerHTML)
            Case "getDetailData1"
                getDetailData1(AxWebBrowser1.Document.body.innerHTML)
            Case "getDetailData2"
                getDetailData2(AxWebBrowser1.Document.body.innerHTML)
            Case "getDetailData3"
                getDetailData3(AxWebBrowser1.Document.body.innerHTML)
        End Select
        ' Forces a full garbage collection after every page that reaches this point.
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Returns True only when the body text contains the server-not-found/DNS error message.
    ''' BodySource is typed Object, so indexOf is bound at run time.
    ''' </summary>
    Private Function VisibleCheck() As Boolean
        Dim BodySource As Object
        BodySource = AxWebBrowser1.Document.body.innerText
        If BodySource.indexOf("サーバーが見つからないか、DNS エラーです。") = -1 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Two menu items share this handler. The flag and page number are set before Navigate because
    ''' DocumentComplete reads them when the closed-auctions page arrives.
    ''' </summary>
    Private Sub MenuItem_getReSubmitList1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_getReSubmitList1.Click, MenuItem28.Click
        ListView2.Items.Clear()
        setListViewVisible(2)
        BrowserFlag = "getReSubmitList1"
        CurrentPage = 1
        AxWebBrowser1.Navigate("http://closeduser.auctions.yahoo.co.jp/jp/show/mystatus?select=closed&hasWinner=1")
    End Sub

End Class
