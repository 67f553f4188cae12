' Stand-in auction site (see README, "Stand-ins"): the pages the manager reads and acts on. The seller's
' lists (selling, ended with and without a winner) in the LISTING blocks its parsers read, a fixed number of
' rows a page; the early end, cancel, edit and featured pages with their confirmations; and the re-listing
' form, filled from an ended auction, which posts to the listing flow's preview.
Partial Public Class Pages
    Public Const RowsPerPage As Integer = 10
    Private Const AuctionUrl As String = "http://page.auctions.yahoo.co.jp/jp/auction/"
    Private Shared ReadOnly PaidFlags As String() = {"boldSelected", "highlightlistingSelected", "wrappingSelected"}

    ' mystatus?select=selling | closed&hasWinner=1|0, page apg (from 1): the open auctions, the soonest ending
' first, or the ended ones, the latest first; past the last page the list's empty text.
    Private Function SellerList(ByVal r As Request) As Response
        Dim user As String = SignedIn(r)
        If user Is Nothing Then Return NeedLogin(r)
        Dim selling As Boolean = r.Field("select") = "selling", won As Boolean = r.Field("hasWinner") = "1", apg As Integer
        If Not Integer.TryParse(r.Field("apg"), apg) OrElse apg < 1 Then apg = 1
        Dim items As List(Of Auction) = S.Auctions.Where(Function(a) a.Seller = user AndAlso
            If(selling, a.State = "open", a.State = "ended" AndAlso (a.Winner <> "") = won)).OrderBy(Function(a) If(selling, 1, -1) * a.EndTime.Ticks).ToList()
        Dim title As String = If(selling, "出品中のオークション", If(won, "終了分（落札者あり）", "終了分（落札者なし）"))
        Dim first As Integer = (apg - 1) * RowsPerPage, shown As List(Of Auction) = items.Skip(first).Take(RowsPerPage).ToList()
        If shown.Count = 0 Then Return Page(title, "<H1>" & title & "</H1><P>" & If(selling, "出品中の", "終了した") & "オークションはありません。</P>")
        Dim rows As New StringBuilder(If(selling, "<TR><TH>オークションID</TH><TH>商品名</TH><TH>現在の価格</TH><TH>開始価格</TH><TH>即決価格</TH>" &
            "<TH>ウォッチ</TH><TH>入札数</TH><TH>最高入札者</TH><TH>残り時間</TH><TH>操作</TH></TR>",
            "<TR><TH>選択</TH><TH>商品名</TH><TH>最高入札額</TH><TH>終了日時</TH><TH>最高入札者</TH><TH colSpan=3>操作</TH></TR>") & vbLf)
        For i As Integer = 0 To shown.Count - 1
            rows.Append("<TR bgColor=" & If(i Mod 2 = 0, "#ffffff", "#e2ffe2") & ">" & vbLf & If(selling, SellingRow(shown(i)), ClosedRow(shown(i), won)) & "</TR>" & vbLf)
        Next
        Dim nextPage As String = r.Scheme & "://" & r.Host & r.Path & "?select=" & r.Field("select") &
            If(selling, "", "&hasWinner=" & r.Field("hasWinner")) & "&apg=" & (apg + 1)
        Return Page(title, "<H1>" & title & "</H1><P>" & items.Count & "件中 " & (first + 1) & "～" & (first + shown.Count) & "件 " &
            If(first + shown.Count < items.Count, Link(nextPage, "次のページ"), "") & "</P>" & vbLf & "<!--" & vbLf & "LISTING" & vbLf & "-->" & vbLf &
            "<TABLE>" & vbLf & rows.ToString() & "</TABLE>" & vbLf & "<!--" & vbLf & "/LISTING" & vbLf & "-->" & vbLf)
    End Function

    Private Shared Function Cell(ByVal html As String) As String
        Return "<TD noWrap align=center>" & html & "</TD>" & vbLf
    End Function

    ' ID, title, current price, start and buy-now prices, watch count, bids ("-" for none), top bidder,
    ' time left with an anchor in its cell, and the edit link on the auction's pageinfoN host.
    Private Shared Function SellingRow(ByVal a As Auction) As String
        Dim left As TimeSpan = a.EndTime - Date.Now
        Return "<TD align=center>" & a.Id & "</TD>" & vbLf & "<TD>" & Link(AuctionUrl & a.Id, a.Title) & "</TD>" & vbLf &
            "<TD noWrap align=right><B>" & Price(a.CurrentPrice) & "</B></TD>" & vbLf & Cell(Price(a.StartPrice)) &
            Cell(If(a.BuyNowPrice > 0, Price(a.BuyNowPrice), "-")) & Cell(a.Watch.ToString()) & Cell(If(a.Bids = 0, "-", a.Bids.ToString())) &
            Cell(If(a.TopBidder = "", "-", Enc(a.TopBidder))) & "<TD noWrap align=right>" &
            If(left.Days > 0, left.Days & " 日", If(left.Hours > 0, left.Hours & " 時間", Math.Max(left.Minutes, 0) & " 分")) & "<A name=" & a.Id & "></A></TD>" & vbLf &
            "<TD noWrap>[" & Link("http://pageinfo" & a.Server & ".auctions.yahoo.co.jp/jp/show/updateauction?aID=" & a.Id, "編集") & "]</TD>" & vbLf
    End Function

    ' Check box, title, top bid, end time, then the winner, contact and rating links (with a winner) or the
    ' top bidder's cell (without), and last the re-listing link.
    Private Shared Function ClosedRow(ByVal a As Auction, ByVal won As Boolean) As String
        Dim s As String = "<TD align=center><INPUT type=checkbox value=" & a.Id & " name=aidlist></TD>" & vbLf &
            "<TD>" & Link(AuctionUrl & a.Id, a.Title) & "</TD>" & vbLf & "<TD noWrap align=right><B>" & Price(a.CurrentPrice) & "</B></TD>" & vbLf &
            "<TD noWrap align=right>" & a.EndTime.ToString("M月 d日 H時 m分") & "</TD>" & vbLf
        If won Then
            s &= Cell(Link("http://rating.auctions.yahoo.co.jp/jp/show/rating?userID=" & a.Winner, a.Winner)) &
                Cell(Link("http://contact.auctions.yahoo.co.jp/jp/show/contact?aID=" & a.Id, "連絡")) &
                Cell(Link("http://rating.auctions.yahoo.co.jp/jp/show/leavefeedback?aID=" & a.Id, "評価"))
        Else
            s &= Cell(If(a.TopBidder = "", "-", Enc(a.TopBidder)))
        End If
        Return s & Cell(Link("http://edit.auctions.yahoo.co.jp/jp/show/resubmit?aID=" & a.Id, "再出品"))
    End Function

    ' The signed-in seller's auction named by aID, or Nothing.
    Private Function Mine(ByVal r As Request, ByVal user As String) As Auction
        Dim a As Auction = S.FindAuction(r.Field("aID"))
        Return If(a IsNot Nothing AndAlso a.Seller = user, a, Nothing)
    End Function

    ' A form that posts the auction's ID and the fields back to the page's own address.
    Private Shared Function PostBack(ByVal r As Request, ByVal a As Auction, ByVal fields As String) As String
        Return "<FORM method=post action=" & Attr(r.Scheme & "://" & r.Host & r.Path) & ">" & Input("hidden", "aID", a.Id) & fields & "</FORM>"
    End Function

    ' closeauction / cancelauction: a confirmation whose form posts back; the post ends the auction (won by
    ' its top bidder when it has bids) or cancels it.
    Private Function EndAuction(ByVal r As Request, ByVal cancel As Boolean) As Response
        Dim user As String = SignedIn(r)
        If user Is Nothing Then Return NeedLogin(r)
        Dim a As Auction = Mine(r, user), what As String = If(cancel, "取り消し", "早期終了")
        If a Is Nothing OrElse a.State <> "open" Then Return Page(what, "<P>このオークションは" & what & "できません。</P>")
        If r.Method <> "POST" Then
            Return Page(what, "<H1>オークションの" & what & "</H1><TABLE>" & vbLf & Details(a) & Row("入札件数", a.Bids.ToString()) & "</TABLE>" & vbLf &
                PostBack(r, a, "<INPUT type=submit value=" & Attr(what & "する") & ">"))
        End If
        If cancel Then
            a.State = "cancelled"
        Else
            a.EndTime = Date.Now
            S.Settle()
        End If
        Return Page(what, "<P>オークション " & a.Id & " を" & If(cancel, "取り消しました。", "早期終了しました。") & "</P>")
    End Function

    ' updateauction: the form (an addition to the description, the paid options); its post gives the
    ' confirmation, whose post appends the addition and sets the options.
    Private Function UpdatePage(ByVal r As Request) As Response
        Dim user As String = SignedIn(r)
        If user Is Nothing Then Return NeedLogin(r)
        Dim a As Auction = Mine(r, user), addition As String = r.Field("Description_plain_work")
        If a Is Nothing OrElse a.State <> "open" Then Return Page("編集", "<P>このオークションは編集できません。</P>")
        If r.Method <> "POST" Then
            Return Page("オークションの編集", "<H1>オークションの編集</H1><TABLE>" & vbLf & Details(a) & "</TABLE><DIV>" & a.Description & "</DIV>" & vbLf &
                PostBack(r, a, "<P>追加説明<BR><TEXTAREA name=Description_plain_work rows=6 cols=60></TEXTAREA></P><P>" &
                Check("boldSelected", "太字テキスト") & Check("highlightlistingSelected", "背景色") & Check("wrappingSelected", "贈答品アイコン") & "</P><INPUT type=submit value=確認画面へ>"))
        End If
        Dim chosen As List(Of String) = PaidFlags.Where(Function(f) r.Field(f) <> "").ToList()
        If r.Field("confirm") = "" Then
            Return Page("編集内容の確認", "<H1>編集内容の確認</H1><P>追加説明</P><DIV>" & addition & "</DIV><P>有料オプション：" &
                If(chosen.Count = 0, "なし", String.Join(" ", chosen)) & "</P>" & vbLf & PostBack(r, a, Input("hidden", "Description_plain_work", addition) &
                String.Concat(chosen.Select(Function(f) Input("hidden", f, "yes"))) & Input("hidden", "confirm", "1") & "<INPUT type=submit value=同意して更新する>"))
        End If
        If addition <> "" Then a.Description &= "<P>（" & DateText(Date.Now) & " 追加）<BR>" & addition & "</P>"
        a.Flags.AddRange(chosen.Except(a.Flags).ToList())
        Return Page("編集", "<P>オークション " & a.Id & " を更新しました。</P>")
    End Function

    ' featured: the form (tos, the daily amount dpd, the button named submit); its post gives the
    ' confirmation, or the error when the amount is not at least 10 yen above the current one; the
    ' confirmed post sets the amount.
    Private Function FeaturePage(ByVal r As Request) As Response
        Dim user As String = SignedIn(r), amount As Integer
        If user Is Nothing Then Return NeedLogin(r)
        Dim a As Auction = Mine(r, user), title As String = "注目のオークション"
        If a Is Nothing OrElse a.State <> "open" Then Return Page(title, "<P>このオークションには設定できません。</P>")
        Dim current As String = "<H1>" & title & "</H1><P>" & Enc(a.Title) & "</P><P>現在の設定金額：" & If(a.Featured > 0, Price(a.Featured), "なし") & "（1日あたり）</P>"
        If r.Method <> "POST" Then
            Return Page(title, current & PostBack(r, a, "<P>" & Check("tos", "利用規約に同意する") & "</P><P>1日あたり " & Input("text", "dpd") & " 円</P>" &
                Input("submit", "submit", "確認する")))
        End If
        If r.Field("tos") = "" Then Return Page(title, current & "<P>利用規約に同意してください。</P>")
        If Not Integer.TryParse(r.Field("dpd"), amount) OrElse amount < a.Featured + 10 Then
            Return Page(title, current & "<P>設定金額は、現在の設定金額よりも10円以上高くしたうえで、再度お申し込みください。</P>")
        End If
        If r.Field("confirm") = "" Then
            Return Page(title, current & "<P>新しい設定金額：" & Price(amount) & "（1日あたり）</P>" & PostBack(r, a, Input("hidden", "tos", "yes") &
                Input("hidden", "dpd", amount.ToString()) & Input("hidden", "confirm", "1") & Input("submit", "submit", "申し込む")))
        End If
        a.Featured = amount
        Return Page(title, "<P>オークション " & a.Id & " の設定金額を " & Price(amount) & " にしました。</P>")
    End Function

    ' resubmit?aID=: for the seller's ended auction the guideline page, and with tos=yes the listing form
    ' filled from it, posting to the preview (whose hidden aID carries the pictures and marks the re-listing).
    Private Function ResubmitForm(ByVal r As Request) As Response
        Dim user As String = SignedIn(r)
        If user Is Nothing Then Return NeedLogin(r)
        Dim a As Auction = Mine(r, user)
        If a Is Nothing OrElse a.State <> "ended" Then Return Page("再出品", "<P>このオークションは再出品できません。</P>")
        If S.Auctions.Any(Function(x) x.Origin = a.Id) Then Return Page("再出品", "<P>このオークションはすでに再出品されています。</P>")
        If r.Field("tos") <> "yes" Then Return Page("再出品", "<P>ガイドラインに同意のうえ再出品してください。</P><P>" & Link(r.Url & "&tos=yes", "同意して再出品する") & "</P>")
        Dim f As New StringBuilder("<H1>再出品</H1>" & vbLf & "<FORM name=auction method=post action=""/jp/show/preview"">" & vbLf)
        f.Append(Input("hidden", "aID", a.Id) & Input("hidden", "category", a.Category) & Input("hidden", "submit_description", "html") &
                 Input("hidden", "Duration", "7") & Input("hidden", "tmpClosingDate", "7") & Input("hidden", "tmpClosingTime", a.EndTime.Hour.ToString()) & vbLf & "<TABLE>" & vbLf)
        f.Append(Row("カテゴリ", Enc(S.CategoryPath(a.Category))) & Row("画像", Pictures(a.Pictures)) & Row("タイトル", Input("text", "Title", a.Title, " size=60")) &
                 Row("商品説明", "<TEXTAREA name=Description rows=8 cols=60>" & Enc(a.Description) & "</TEXTAREA>") & Row("個数", Input("text", "Quantity", a.Quantity.ToString())))
        f.Append(Row("開始価格", Input("text", "StartPrice", a.StartPrice.ToString())) & Row("即決価格", Input("text", "BidOrBuyPrice", If(a.BuyNowPrice > 0, a.BuyNowPrice.ToString(), ""))) &
                 Row("販売形式", Radios("salesmode", "auction", "オークション", "buynow", "定額", "offer", "値下げ交渉")))
        f.Append(Row("終了時間", Choice("ClosingTime", Numbers(0, 23, "{0}"), Numbers(0, 23, "{0}時台"), a.EndTime.Hour.ToString())) &
                 Row("自動再出品", Choice("numResubmit", Numbers(0, 3, "{0}"), Numbers(0, 3, "{0}回"), "0")))
        f.Append(Row("オプション", String.Concat(FlagNames.Where(Function(n) n <> "Offer").Select(Function(n) Input("checkbox", n, "yes", If(a.Flags.Contains(n), " checked", "")) & n & " "))))
        f.Append(Row("商品の状態", Radios("istatus", "used", "中古", "new", "新品", "other", "その他")) & Row("返品", Radios("retpolicy", "0", "返品不可", "1", "返品可")) &
                 Row("注目のオークション", Input("text", "featuredAmount", If(a.Featured > 0, a.Featured.ToString(), "")) & " 円"))
        Return Page("再出品", f.Append("</TABLE>" & vbLf & "<INPUT type=submit value=確認する></FORM>").ToString())
    End Function
End Class
