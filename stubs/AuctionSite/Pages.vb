' Stand-in auction site (see README, "Stand-ins"): the pages, answered by the request's host and path and
' computed from the site's state. This file: the dispatch, the shared markup helpers, the sign-in service,
' the vendor's portal pages, the category pages and lookups, and the licence server (which always refuses).
' Markup is written as Internet Explorer serialised it (upper-case tags, unquoted simple attribute values),
' because the programs search the body's source text for it.
Imports System.Web

Partial Public Class Pages
    Private ReadOnly S As SiteState
    Public Const TopUrl As String = "http://auctions.yahoo.co.jp/jp/"
    Public Const LoginUrl As String = "https://login.yahoo.co.jp/config/login"
    Public Const UploadServer As String = "upload.auctions.yahoo.co.jp"
    Public Const CategoryPortalUrl As String = "http://www.omakase-portal.example/prog/aucm/portal/category.html"

    Public Sub New(ByVal state As SiteState)
        S = state
    End Sub

    Public Function Answer(ByVal r As Request) As Response
        S.Settle()
        Dim h As String = r.Host, p As String = r.Path, post As Boolean = r.Method = "POST"
        Select Case True
            Case h = "login.yahoo.co.jp" AndAlso p = "/config/login" : Return Login(r)
            Case h = "www.shareware-vendor.example" AndAlso p = "/prog/aucm/version.html"
                Return Page("おまかせ君 バージョン情報", "<H1>おまかせ君</H1><P>最新バージョン：エディター 1.80、マネージャー 1.80</P>")
            Case h = "www.shareware-vendor.example" AndAlso p = "/prog/aucm/regist_get.php"
                Return Page("ユーザー認証", "エラー：ユーザーIDまたは認証キーが正しくありません。")
            Case p = "/prog/aucm/portal/" AndAlso (h = "www.auction-tools.example" OrElse h = "www.aucm-portal.example" OrElse h = "www.omakase-portal.example")
                Return Portal(r)
            Case h = "www.omakase-portal.example" AndAlso p = "/prog/aucm/portal/category.html" : Return CategoryPortal()
            Case h = "www.omakase-portal.example" AndAlso p = "/software/omakasekun/api/getCategory/index.php", h = "www.category-api.example" AndAlso p = "/api/getCategory/index.php"
                Return CategoryLookup(r)
            Case Not (h = "auctions.yahoo.co.jp" OrElse h.EndsWith(".auctions.yahoo.co.jp")) : Return NotFound()
            Case p = "/" OrElse p = "/jp" OrElse p = "/jp/" : Return Top(r)
            Case p = "/jp/show/topsubmit" : Return CategoryTree(r)
            Case p = "/jp/show/submit" : Return ListingForm(r)
            Case p = "/jp/show/preview" AndAlso post : Return Preview(r)
            Case p = "/jp/config/submit" AndAlso post : Return Submit(r)
            Case p = "/f/imgup/" : Return UploadPage(r)
            Case p = "/f/imgup/done" : Return UploadDone(r)
            Case p.StartsWith("/f/img/") : Return Picture(p.Substring(7))
            Case p.StartsWith("/jp/auction/") : Return AuctionPage(p.Substring(12))
            Case p = "/jp/show/mystatus" AndAlso (r.Field("select") = "selling" OrElse r.Field("select") = "closed") : Return SellerList(r)
            Case p = "/jp/show/closeauction", p = "/jp/show/cancelauction" : Return EndAuction(r, p = "/jp/show/cancelauction")
            Case p = "/jp/show/updateauction" : Return UpdatePage(r)
            Case p = "/jp/config/featured" : Return FeaturePage(r)
            Case p = "/jp/show/resubmit" : Return ResubmitForm(r)
            Case p = "/jp/show/mystatus" : Return MyStatus(r)
            Case p = "/show/billing" : Return Billing(r)
        End Select
        Return NotFound()
    End Function

    '---------------------------------------------------------------- markup helpers

    Public Shared Function Page(ByVal title As String, ByVal body As String, Optional ByVal head As String = "") As Response
        Dim html As String = "<HTML><HEAD><META http-equiv=Content-Type content=""text/html; charset=EUC-JP""><TITLE>" & Enc(title) &
            "</TITLE>" & head & "</HEAD>" & vbLf & "<BODY>" & body & "</BODY></HTML>" & vbLf
        Return New Response With {.Body = Euc.GetBytes(html)}
    End Function

    Public Shared Function Redirect(ByVal url As String) As Response
        Dim r As Response = Page("Moved", "<A href=" & Attr(url) & ">" & Enc(url) & "</A>")
        r.Status = 302
        r.Headers.Add("Location: " & url)
        Return r
    End Function

    Public Shared Function NotFound() As Response
        Dim r As Response = Page("ページが見つかりません", "<P>ページが見つかりません。</P>")
        r.Status = 404
        Return r
    End Function

    ' Text for markup: & < and " escaped (a bare > stays, so category paths read as they are).
    Public Shared Function Enc(ByVal s As String) As String
        Return If(s, "").Replace("&", "&amp;").Replace("<", "&lt;").Replace("""", "&quot;")
    End Function

    ' An attribute value, unquoted when it is simple, as IE wrote it.
    Public Shared Function Attr(ByVal v As String) As String
        If v <> "" AndAlso v.All(Function(c) Char.IsLetterOrDigit(c) AndAlso c < ChrW(128) OrElse "._-".Contains(c)) Then Return v
        Return """" & Enc(v) & """"
    End Function

    ' A link; the & of a query stays bare, so the URL reads the same whether or not entities are decoded.
    Public Shared Function Link(ByVal url As String, ByVal text As String) As String
        Return "<A href=""" & url.Replace("""", "%22") & """>" & Enc(text) & "</A>"
    End Function

    Public Shared Function Input(ByVal type As String, ByVal name As String, Optional ByVal value As String = "", Optional ByVal extra As String = "") As String
        Return "<INPUT type=" & type & " name=" & name & " value=" & Attr(value) & extra & ">"
    End Function

    Public Shared Function Price(ByVal yen As Integer) As String
        Return yen.ToString("#,0") & " 円"
    End Function

    Public Shared Function DateText(ByVal t As Date) As String
        Return t.ToString("yyyy年M月d日 H時m分")
    End Function

    '---------------------------------------------------------------- sign-in service

    ' The signed-in user named by the request's login cookie, or Nothing.
    Public Function SignedIn(ByVal r As Request) As String
        For Each token As String In r.Cookies("Y")
            If S.Sessions.ContainsKey(token) Then Return S.Sessions(token)
        Next
        Return Nothing
    End Function

    Public Shared Function NeedLogin(ByVal r As Request) As Response
        Return Redirect(LoginUrl & "?.lg=jp&.intl=jp&.src=auc&.done=" & HttpUtility.UrlEncode(r.Url))
    End Function

    Private Function Login(ByVal r As Request) As Response
        Dim done As String = r.Field(".done"), res As Response
        If r.Field("logout") = "1" Then
            For Each old As String In r.Cookies("Y")
                S.Sessions.Remove(old)
            Next
            res = If(done = "", LoginPage(done, ""), Redirect(done))
            res.Headers.Add("Set-Cookie: Y=; Domain=.yahoo.co.jp; Path=/; Expires=Thu, 01 Jan 1970 00:00:00 GMT")
            Return res
        End If
        If r.Method <> "POST" Then Return LoginPage(done, "")
        ' Only the one account passed to SiteState can sign in here; any other ID or password
        ' returns the login form with an error message. The live sign-in service, by contrast,
        ' accepts any registered account.
        If r.Field("login") <> S.UserId OrElse r.Field("passwd") <> S.Password Then Return LoginPage(done, "IDまたはパスワードが違います。")
        ' Sessions are kept only in SiteState's memory. A cookie saved during an earlier run of
        ' this stub is therefore unknown here, and SignedIn gives Nothing for it.
        Dim token As String = Guid.NewGuid().ToString("N")
        S.Sessions(token) = S.UserId
        res = Redirect(If(done = "", TopUrl, done))
        res.Headers.Add("Set-Cookie: Y=" & token & "; Domain=.yahoo.co.jp; Path=/" &
                        If(r.Field(".persistent") = "", "", "; Expires=" & Date.UtcNow.AddDays(14).ToString("R")))
        Return res
    End Function

    Private Function LoginPage(ByVal done As String, ByVal message As String) As Response
        Return Page("ログイン", "<H1>ログイン</H1>" & If(message = "", "", "<P><B>" & message & "</B></P>") &
            "<FORM name=login_form method=post action=" & Attr(LoginUrl) & ">" & Input("hidden", ".done", done) &
            "<P>ID " & Input("text", "login") & "</P><P>パスワード " & Input("password", "passwd") & "</P>" &
            "<P>" & Input("checkbox", ".persistent", "y") & "ログインしたままにする</P><P><INPUT type=submit value=ログイン></P></FORM>")
    End Function

    '---------------------------------------------------------------- portals and categories

    Private Function Portal(ByVal r As Request) As Response
        Return Page("おまかせ君ポータル", "<H1>おまかせ君ポータル</H1><P>お使いのバージョン：" & Enc(r.Field("version")) & "</P><UL>" &
            "<LI>" & Link(TopUrl, "オークショントップ") & "</LI><LI>" & Link(CategoryPortalUrl, "カテゴリから出品する") & "</LI>" &
            "<LI>" & Link(LoginUrl & "?.lg=jp&.intl=jp&.src=auc&.done=" & TopUrl, "ログイン") & "</LI></UL>")
    End Function

    Private Function CategoryPortal() As Response
        Return Page("カテゴリを選ぶ", "<H1>カテゴリを選ぶ</H1><P>出品するカテゴリを開いてください。</P>" & CategoryLinks("0") &
            "<P>" & Link("http://auctions.yahoo.co.jp/jp/show/topsubmit?category=0", "すべてのカテゴリ") & "</P>")
    End Function

    ' The children of a category: branches lead further down the tree, leaves to the listing form.
    Public Function CategoryLinks(ByVal code As String) As String
        Dim sb As New StringBuilder("<UL>")
        For Each c As Category In S.Children(code)
            Dim url As String = If(S.Children(c.Code).Count > 0, "http://auctions.yahoo.co.jp/jp/show/topsubmit?category=" & c.Code,
                                   "http://list.auctions.yahoo.co.jp/jp/show/submit?category=" & c.Code & "&cc=jp")
            sb.Append("<LI>" & Link(url, c.Name) & "</LI>")
        Next
        Return sb.Append("</UL>").ToString()
    End Function

    Private Function CategoryTree(ByVal r As Request) As Response
        Dim code As String = If(r.Field("category") = "", "0", r.Field("category"))
        If code <> "0" AndAlso S.FindCategory(code) Is Nothing Then Return Page("カテゴリ", "<P>指定されたカテゴリはありません。</P>")
        Dim body As String = "<H1>出品するカテゴリを選択</H1><P>" & Link("http://auctions.yahoo.co.jp/jp/show/topsubmit?category=0", "すべて") &
            If(code = "0", "", " > " & Enc(S.CategoryPath(code))) & "</P>"
        If S.Children(code).Count = 0 Then
            body &= "<P>" & Link("http://list.auctions.yahoo.co.jp/jp/show/submit?category=" & code & "&cc=jp", "このカテゴリに出品する") & "</P>"
        End If
        Return Page("カテゴリ", body & CategoryLinks(code))
    End Function

    ' The category lookup: the category's path in the element categoryPath.
    Private Function CategoryLookup(ByVal r As Request) As Response
        Dim path As String = S.CategoryPath(r.Field("cid"))
        If path = "" Then Return Page("カテゴリ", "<P>指定されたカテゴリはありません。</P>")
        Return Page("カテゴリ", "<DIV id=categoryPath>" & Enc(path) & "</DIV>")
    End Function
End Class
