' Stand-in auction site (see README, "Stand-ins"): the auction top page, the auction pages (details, the
' access total counted per view and the watch count, in the rows the manager reads), the signed-in user's
' My Auction pages (selling, closed with and without a winner, bidding, won, watch list) and the billing page.
Partial Public Class Pages
    Public Const MyStatusUrl As String = "http://user.auctions.yahoo.co.jp/jp/show/mystatus"

    Private Function Top(ByVal r As Request) As Response
        Dim user As String = SignedIn(r)
        Return Page("オークション", "<H1>オークション</H1><P>" &
            If(user Is Nothing, Link(LoginUrl & "?.lg=jp&.intl=jp&.src=auc&.done=" & TopUrl, "ログイン"), "ようこそ " & Enc(user) & " さん　" & Link(MyStatusUrl, "マイ・オークション")) &
            "</P>" & CategoryLinks("0") & "<P>" & Link("http://auctions.yahoo.co.jp/jp/show/topsubmit?category=0", "出品する") & "</P>")
    End Function

    Private Function AuctionPage(ByVal id As String) As Response
        Dim a As Auction = S.FindAuction(id)
        If a Is Nothing Then Return Page("オークション", "<P>一致するページはありませんでした。</P>")
        a.Access += 1
        Dim state As String = If(a.State = "open", "出品中", If(a.State = "cancelled", "取り消し", "終了" & If(a.Winner = "", "（落札者なし）", "（落札者：" & Enc(a.Winner) & "）")))
        Return Page(a.Title, "<H1>" & Enc(a.Title) & "</H1><TABLE>" & vbLf & Row("オークションID", a.Id) & Details(a) &
            Row("入札件数", a.Bids.ToString()) & Row("最高入札者", If(a.TopBidder = "", "-", Enc(a.TopBidder))) &
            Row("開始日時", DateText(a.StartTime)) & Row("状態", state) & "</TABLE>" & vbLf &
            "<TABLE><TR><TH vAlign=top>アクセス総数</TH><TD>： " & a.Access & "</TD></TR>" & vbLf &
            "<TR><TH vAlign=top>ウォッチリストに追加された数</TH><TD>： " & a.Watch & "</TD></TR></TABLE>" & vbLf &
            "<DIV>" & a.Description & "</DIV>")
    End Function

    ' mystatus?select=selling | closed&hasWinner=1|0 | bidding | won | watchlist; without select, the menu.
    Private Function MyStatus(ByVal r As Request) As Response
        Dim user As String = SignedIn(r)
        If user Is Nothing Then Return NeedLogin(r)
        Dim mine As IEnumerable(Of Auction) = S.Auctions.Where(Function(a) a.Seller = user)
        Dim lists As MyList() = {
            New MyList("selling", "出品中のオークション", "出品中のオークションはありません。", mine.Where(Function(a) a.State = "open"),
                       "http://openuser.auctions.yahoo.co.jp/jp/show/mystatus?select=selling"),
            New MyList("closed1", "終了分（落札者あり）", "終了したオークションはありません。", mine.Where(Function(a) a.State = "ended" AndAlso a.Winner <> ""),
                       "http://closeduser.auctions.yahoo.co.jp/jp/show/mystatus?select=closed&hasWinner=1"),
            New MyList("closed0", "終了分（落札者なし）", "終了したオークションはありません。", mine.Where(Function(a) a.State = "ended" AndAlso a.Winner = ""),
                       "http://closeduser.auctions.yahoo.co.jp/jp/show/mystatus?select=closed&hasWinner=0"),
            New MyList("bidding", "入札中のオークション", "入札中のオークションはありません。", S.Auctions.Where(Function(a) a.State = "open" AndAlso a.TopBidder = user),
                       "http://openuser.auctions.yahoo.co.jp/jp/show/mystatus?select=bidding"),
            New MyList("won", "落札分", "落札したオークションはありません。", S.Auctions.Where(Function(a) a.State = "ended" AndAlso a.Winner = user),
                       "http://closeduser.auctions.yahoo.co.jp/jp/show/mystatus?select=won"),
            New MyList("watchlist", "ウォッチリスト", "ウォッチリストにオークションはありません。",
                       S.Auctions.Where(Function(a) S.Watching.Contains(a.Id) AndAlso (r.Field("watchclosed") <> "0" OrElse a.State = "open")),
                       "http://openwatchlist7.auctions.yahoo.co.jp/jp/show/mystatus?select=watchlist&watchclosed=0")}
        Dim sel As String = r.Field("select") & If(r.Field("select") = "closed", r.Field("hasWinner"), "")
        For Each l As MyList In lists.Where(Function(x) x.Key = sel)
            Dim items As List(Of Auction) = l.Items.ToList()
            If items.Count = 0 Then Return Page(l.Title, "<H1>" & l.Title & "</H1><P>" & l.Empty & "</P>")
            Dim rows As New StringBuilder("<TR><TH>オークションID</TH><TH>商品名</TH><TH>現在の価格</TH><TH>入札数</TH><TH>最高入札者</TH><TH>出品者</TH><TH>終了日時</TH></TR>")
            For Each a As Auction In items
                rows.Append("<TR><TD>" & a.Id & "</TD><TD>" & Link("http://page.auctions.yahoo.co.jp/jp/auction/" & a.Id, a.Title) & "</TD><TD>" &
                    Price(a.CurrentPrice) & "</TD><TD>" & a.Bids & "</TD><TD>" & If(a.TopBidder = "", "-", Enc(a.TopBidder)) & "</TD><TD>" &
                    Enc(a.Seller) & "</TD><TD>" & DateText(a.EndTime) & "</TD></TR>" & vbLf)
            Next
            Return Page(l.Title, "<H1>" & l.Title & "</H1><TABLE>" & rows.ToString() & "</TABLE>")
        Next
        Dim menu As New StringBuilder("<H1>マイ・オークション</H1><P>" & Enc(user) & " さん</P><UL>")
        For Each l As MyList In lists
            menu.Append("<LI>" & Link(l.Url, l.Title) & "（" & l.Items.Count() & "件）</LI>")
        Next
        Return Page("マイ・オークション", menu.Append("<LI>" & Link("https://billing.auctions.yahoo.co.jp/show/billing", "ご利用明細") & "</LI></UL>").ToString())
    End Function

    Private Class MyList
        Public Key, Title, Empty, Url As String
        Public Items As IEnumerable(Of Auction)
        Public Sub New(ByVal key As String, ByVal title As String, ByVal empty As String, ByVal items As IEnumerable(Of Auction), ByVal url As String)
            Me.Key = key : Me.Title = title : Me.Empty = empty : Me.Items = items : Me.Url = url
        End Sub
    End Class

    ' The paid options of the user's auctions: featured amounts and the paid check boxes.
    Private Function Billing(ByVal r As Request) As Response
        Dim user As String = SignedIn(r)
        If user Is Nothing Then Return NeedLogin(r)
        Dim paid As String() = {"boldSelected", "highlightlistingSelected", "wrappingSelected"}
        Dim items As List(Of Auction) = S.Auctions.Where(Function(a) a.Seller = user AndAlso (a.Featured > 0 OrElse a.Flags.Intersect(paid).Any())).ToList()
        If items.Count = 0 Then Return Page("ご利用明細", "<H1>ご利用明細</H1><P>ご利用明細はありません。</P>")
        Dim rows As New StringBuilder("<TR><TH>オークションID</TH><TH>商品名</TH><TH>注目のオークション</TH><TH>有料オプション</TH></TR>")
        For Each a As Auction In items
            rows.Append("<TR><TD>" & a.Id & "</TD><TD>" & Enc(a.Title) & "</TD><TD>" & Price(a.Featured) & "</TD><TD>" &
                If(a.Flags.Intersect(paid).Any(), String.Join(" ", a.Flags.Intersect(paid)), "-") & "</TD></TR>" & vbLf)
        Next
        Return Page("ご利用明細", "<H1>ご利用明細</H1><TABLE>" & rows.ToString() & "</TABLE><P>注目のオークション合計：" & Price(items.Sum(Function(a) a.Featured)) & "</P>")
    End Function
End Class
