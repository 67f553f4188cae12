' Stand-in auction site (see README, "Stand-ins"): the listing flow. The listing form (form "auction" with
' the fields the programs' SubmitData fill and the page scripts they call through javascript: URLs), the
' picture upload server (/f/imgup/, which takes the hand-built multipart POST and keeps the pictures), the
' page that forwards back to the form, the preview (errors in <DIV class=decErrorBox>, else the button
' auc_preview_submit) and the final page, which lists the auction.
Imports System.Web

Partial Public Class Pages
    Private Const Scripts As String = "<SCRIPT type=text/javascript>" & vbLf &
        "function submitDescription() { var f = document.auction; f.Description.value = f.Description_plain.value; }" & vbLf &
        "var Ya = { submit: function (f, u) { f.action = u; f.submit(); } };" & vbLf & "</SCRIPT>"
    Private Const Prefectures As String = "北海道,青森県,岩手県,宮城県,秋田県,山形県,福島県,茨城県,栃木県,群馬県,埼玉県,千葉県,東京都,神奈川県," &
        "新潟県,富山県,石川県,福井県,山梨県,長野県,岐阜県,静岡県,愛知県,三重県,滋賀県,京都府,大阪府,兵庫県,奈良県,和歌山県,鳥取県,島根県," &
        "岡山県,広島県,山口県,徳島県,香川県,愛媛県,高知県,福岡県,佐賀県,長崎県,熊本県,大分県,宮崎県,鹿児島県,沖縄県,海外"
    ' The check boxes kept as the auction's option flags.
    Private Shared ReadOnly FlagNames As String() = {"AutoExtension", "CloseEarly", "minBidRating", "badRatingRatio", "bidCreditLimit",
        "ypmOK", "ypkOK", "intlOK", "boldSelected", "highlightlistingSelected", "wrappingSelected", "affiliate", "Offer"}

    Private Shared Function Row(ByVal label As String, ByVal html As String) As String
        Return "<TR><TH>" & label & "</TH><TD>" & html & "</TD></TR>" & vbLf
    End Function

    Private Shared Function Check(ByVal name As String, ByVal label As String) As String
        Return Input("checkbox", name, "yes") & label & " "
    End Function

    ' Radio buttons of one group; the first is checked.
    Private Shared Function Radios(ByVal name As String, ByVal ParamArray valueLabel As String()) As String
        Dim sb As New StringBuilder()
        For i As Integer = 0 To valueLabel.Length - 1 Step 2
            sb.Append(Input("radio", name, valueLabel(i), If(i = 0, " checked", "")) & valueLabel(i + 1) & " ")
        Next
        Return sb.ToString()
    End Function

    Private Shared Function Choice(ByVal name As String, ByVal values As IEnumerable(Of String), ByVal labels As IEnumerable(Of String), ByVal selected As String) As String
        Dim sb As New StringBuilder("<SELECT name=" & name & ">")
        For Each v In values.Zip(labels, Function(a, b) {a, b})
            sb.Append("<OPTION value=" & Attr(v(0)) & If(v(0) = selected, " selected", "") & ">" & Enc(v(1)) & "</OPTION>")
        Next
        Return sb.Append("</SELECT>").ToString()
    End Function

    Private Shared Function Numbers(ByVal first As Integer, ByVal last As Integer, ByVal fmt As String) As String()
        Return Enumerable.Range(first, last - first + 1).Select(Function(n) String.Format(fmt, n)).ToArray()
    End Function

    Private Shared Function Texts(ByVal name As String, ByVal count As Integer) As String
        Return String.Join(" ", Enumerable.Range(1, count).Select(Function(n) Input("text", name & n)))
    End Function

    Private Shared Function PictureUrl(ByVal key As String, ByVal n As Integer) As String
        Return "http://" & UploadServer & "/f/img/" & key & "-" & n
    End Function

    Private Shared Function Pictures(ByVal urls As IEnumerable(Of String)) As String
        If Not urls.Any() Then Return "なし"
        Return String.Join(" ", urls.Select(Function(u) "<IMG src=""" & Enc(u) & """ width=120>"))
    End Function

    Private Function UploadedUrls(ByVal key As String) As List(Of String)
        Dim up As Upload = Nothing, urls As New List(Of String)
        If key <> "" AndAlso S.Uploads.TryGetValue(key, up) Then
            For n As Integer = 1 To 3
                If up.Files(n - 1) IsNot Nothing Then urls.Add(PictureUrl(key, n))
            Next
        End If
        Return urls
    End Function

    ' The listing form for ?category=<code>, or for ?imgkey=<key> after the pictures were uploaded.
    Private Function ListingForm(ByVal r As Request) As Response
        If SignedIn(r) Is Nothing Then Return NeedLogin(r)
        Dim key As String = r.Field("imgkey"), code As String = r.Field("category"), up As Upload = Nothing
        If key <> "" AndAlso S.Uploads.TryGetValue(key, up) Then code = up.Category Else key = ""
        Dim path As String = S.CategoryPath(code)
        If path = "" Then Return Page("出品", "<P>指定されたカテゴリには出品できません。</P>")
        Dim f As New StringBuilder("<H1>商品の出品</H1>" & vbLf & "<FORM name=auction method=post action=""/jp/show/preview"">" & vbLf)
        f.Append(Input("hidden", "category", code) & Input("hidden", "uploadserver", UploadServer) & Input("hidden", "imgkey", key) &
                 Input("hidden", "submit_description", "html") & Input("hidden", "Description") & Input("hidden", "Duration", "7") &
                 Input("hidden", "tmpClosingDate", "7") & Input("hidden", "tmpClosingTime", "22") & Input("hidden", "Offer") & vbLf & "<TABLE>" & vbLf)
        f.Append(Row("カテゴリ", Enc(path)) & Row("画像", Pictures(UploadedUrls(key))) & Row("画像の説明", Texts("image_comment", 3)))
        f.Append(Row("タイトル", Input("text", "Title", "", " size=60")) & Row("商品説明", "<TEXTAREA name=Description_plain rows=8 cols=60></TEXTAREA>"))
        f.Append(Row("個数", Input("text", "Quantity", "1")) & Row("開始価格", Input("text", "StartPrice")) & Row("即決価格", Input("text", "BidOrBuyPrice")) &
                 Row("最低落札価格", Input("text", "ReservePrice")) & Row("販売形式", Radios("salesmode", "auction", "オークション", "buynow", "定額", "offer", "値下げ交渉")))
        f.Append(Row("終了時間", Choice("ClosingTime", Numbers(0, 23, "{0}"), Numbers(0, 23, "{0}時台"), "22")) &
                 Row("自動再出品", Choice("numResubmit", Numbers(0, 3, "{0}"), Numbers(0, 3, "{0}回"), "0")))
        f.Append(Row("オプション", Check("AutoExtension", "自動延長") & Check("CloseEarly", "早期終了") & Check("minBidRating", "総合評価で制限") &
                 Check("badRatingRatio", "悪い評価の割合で制限") & Check("bidCreditLimit", "本人確認で制限")))
        f.Append(Row("支払い方法", Check("ypmOK", "かんたん決済") & Check("aspj1", "銀行振込") & Check("aspj8", "銀行1") & Check("aspj9", "銀行2") &
                 Check("aspj2", "銀行3") & Check("aspj11", "銀行4") & Check("aspj10", "銀行5") & Check("aspj3", "現金書留") & Check("aspj4", "商品代引") &
                 "<BR>銀行名 " & Texts("bkname", 10) & "<BR>その他 " & Texts("paymethod", 4)))
        f.Append(Row("送料負担", Radios("shipping", "buyer", "落札者", "seller", "出品者")) & Row("発送のタイミング", Radios("shiptime", "payment", "入金確認後", "close", "落札後")))
        f.Append(Row("商品の状態", Radios("istatus", "used", "中古", "new", "新品", "other", "その他") & Input("text", "istatus_comment")) &
                 Row("返品", Radios("retpolicy", "0", "返品不可", "1", "返品可") & Input("text", "retpolicy_comment")))
        f.Append(Row("発送元", Choice("loc_cd", Numbers(1, 48, "{0}"), Prefectures.Split(","c), "13") & " 市区町村 " & Input("text", "city") & Check("intlOK", "海外発送")))
        f.Append(Row("配送方法", Texts("shipname", 10) & "<BR>" & Check("ypkOK", "はこBOON") &
                 Choice("itemsize", New String() {""}.Concat(Numbers(1, 10, "{0}")), New String() {"サイズ"}.Concat(Numbers(1, 10, "{0}")), "") &
                 Choice("itemweight", New String() {""}.Concat(Numbers(1, 17, "{0}")), New String() {"重量"}.Concat(Numbers(1, 17, "{0}")), "")))
        f.Append(Row("有料オプション", "注目のオークション " & Input("text", "featuredAmount") & " 円 " & Check("boldSelected", "太字") &
                 Check("highlightlistingSelected", "背景色") & Check("wrappingSelected", "贈答品") & Check("affiliate", "アフィリエイト") &
                 Choice("affiliateRate", Numbers(1, 5, "{0}"), Numbers(1, 5, "{0}%"), "1")))
        f.Append("</TABLE>" & vbLf & "<INPUT type=submit value=確認する></FORM>")
        Return Page("商品の出品", f.ToString(), Scripts)
    End Function

    ' /f/imgup/: the listing form posted by Ya.submit opens an upload key; the multipart POST stores
    ' ImageFile1..3 under the key named in its hidden fields. Either way the upload page answers, with the
    ' upload form first and the form that returns to the listing form second.
    Private Function UploadPage(ByVal r As Request) As Response
        If SignedIn(r) Is Nothing Then Return NeedLogin(r)
        Dim key As String = r.Field("imgkey"), up As Upload = Nothing
        If Not S.Uploads.TryGetValue(key, up) Then
            key = S.NewKey()
            up = New Upload With {.Category = r.Field("category")}
            S.Uploads(key) = up
        End If
        For n As Integer = 1 To 3
            Dim file As UploadedFile = Nothing
            If r.Files.TryGetValue("ImageFile" & n, file) AndAlso file.Data.Length > 0 Then
                file.Name = file.Name.Substring(file.Name.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
                up.Files(n - 1) = file
            End If
        Next
        Dim rows As New StringBuilder()
        For n As Integer = 1 To 3
            rows.Append(Row("画像" & n, If(up.Files(n - 1) Is Nothing, "未登録", Enc(up.Files(n - 1).Name) & " " & Pictures({PictureUrl(key, n)}))))
        Next
        Return Page("画像のアップロード", "<H1>画像のアップロード</H1><TABLE>" & rows.ToString() & "</TABLE>" & vbLf &
            "<FORM name=imgup method=post action="""" enctype=multipart/form-data>" & Input("hidden", "imgkey", key) &
            Input("hidden", "category", up.Category) & "<P>" & Input("file", "ImageFile1") & Input("file", "ImageFile2") & Input("file", "ImageFile3") &
            "<INPUT type=submit value=アップロード></P></FORM>" & vbLf &
            "<FORM name=imgdone method=post action=" & Attr("http://" & UploadServer & "/f/imgup/done") & ">" & Input("hidden", "imgkey", key) &
            "<INPUT type=submit value=完了></FORM>")
    End Function

    ' Forwards by itself to the listing form with the pictures attached: one page load that the programs
    ' wait through (their step 4_PictureCheck), then the listing form.
    Private Function UploadDone(ByVal r As Request) As Response
        Dim url As String = "http://list.auctions.yahoo.co.jp/jp/show/submit?imgkey=" & HttpUtility.UrlEncode(r.Field("imgkey"))
        Return Page("画像のアップロード", "<P>画像を登録しました。出品フォームに戻ります。</P><P>" & Link(url, "出品フォームへ") & "</P>",
                    "<META http-equiv=refresh content=""0; URL=" & url & """>")
    End Function

    Private Function Picture(ByVal name As String) As Response
        Dim parts As String() = name.Split("-"c), up As Upload = Nothing, n As Integer
        If parts.Length <> 2 OrElse Not S.Uploads.TryGetValue(parts(0), up) OrElse Not Integer.TryParse(parts(1), n) OrElse
           n < 1 OrElse n > 3 OrElse up.Files(n - 1) Is Nothing Then Return NotFound()
        Return New Response With {.ContentType = up.Files(n - 1).ContentType, .Body = up.Files(n - 1).Data}
    End Function

    ' The end: the first ClosingTime o'clock more than Duration - 1 days and 12 hours from now.
    Private Shared Function EndTime(ByVal duration As Integer, ByVal hour As Integer) As Date
        Dim least As Date = Date.Now.AddDays(duration - 1).AddHours(12)
        Dim t As Date = least.Date.AddHours(hour)
        Return If(t <= least, t.AddDays(1), t)
    End Function

    ' The preview: the site's rules are checked; a draft is kept for the final click.
    Private Function Preview(ByVal r As Request) As Response
        Dim user As String = SignedIn(r)
        If user Is Nothing Then Return NeedLogin(r)
        Dim errors As New List(Of String), start, buyNow, n As Integer
        If r.Field("Title").Trim() = "" Then errors.Add("タイトルを入力してください。")
        If Not Integer.TryParse(r.Field("StartPrice"), start) OrElse start <= 0 Then errors.Add("開始価格を入力してください。")
        If r.Field("BidOrBuyPrice") <> "" AndAlso (Not Integer.TryParse(r.Field("BidOrBuyPrice"), buyNow) OrElse buyNow < start) Then
            errors.Add("即決価格は開始価格以上にしてください。")
        End If
        If S.CategoryPath(r.Field("category")) = "" Then errors.Add("カテゴリを選択してください。")
        Dim back As String = "http://" & r.Host & "/jp/show/submit?category=" & r.Field("category") & "&cc=jp"
        If errors.Count > 0 Then
            Return Page("入力内容の確認", "<DIV class=decErrorBox><B>入力内容に誤りがあります。</B><UL>" &
                String.Concat(errors.Select(Function(e) "<LI>" & e & "</LI>")) & "</UL></DIV><P>" & Link(back, "出品フォームに戻る") & "</P>")
        End If
        Dim a As New Auction With {.Seller = user, .Title = r.Field("Title"), .Category = r.Field("category"), .StartPrice = start,
            .CurrentPrice = start, .BuyNowPrice = buyNow, .Quantity = If(Integer.TryParse(r.Field("Quantity"), n) AndAlso n > 0, n, 1),
            .Description = If(r.Field("Description") <> "", r.Field("Description"), r.Field("Description_plain"))}
        Dim days, hour As Integer
        If Not Integer.TryParse(r.Field("Duration"), days) OrElse days < 1 OrElse days > 7 Then days = 7
        If Not Integer.TryParse(r.Field("ClosingTime"), hour) OrElse hour < 0 OrElse hour > 23 Then hour = 22
        a.EndTime = EndTime(days, hour)
        a.Pictures.AddRange(UploadedUrls(r.Field("imgkey")))
        Dim old As Auction = S.FindAuction(r.Field("aID"))        ' a re-listing (ManagerPages): its pictures, its origin
        If old IsNot Nothing AndAlso old.Seller = user Then
            a.Origin = old.Id
            a.Pictures.AddRange(old.Pictures)
        End If
        Integer.TryParse(r.Field("featuredAmount"), a.Featured)
        a.Flags.AddRange(FlagNames.Where(Function(f) r.Field(f) <> ""))
        Dim key As String = S.NewKey()
        S.Drafts(key) = a
        Return Page("入力内容の確認", "<H1>入力内容の確認</H1><TABLE>" & vbLf & Details(a) & "</TABLE><DIV>" & a.Description & "</DIV>" & vbLf &
            "<FORM name=preview method=post action=" & Attr("http://" & r.Host & "/jp/config/submit") & ">" & Input("hidden", "draft", key) &
            "<INPUT type=submit id=auc_preview_submit value=出品する></FORM><P>" & Link(back, "出品フォームに戻る") & "</P>")
    End Function

    ' Rows of an auction's details, shared by the preview and the auction page.
    Private Function Details(ByVal a As Auction) As String
        Return Row("タイトル", Enc(a.Title)) & Row("カテゴリ", Enc(S.CategoryPath(a.Category))) & Row("画像", Pictures(a.Pictures)) &
            Row("出品者", Enc(a.Seller)) & Row("開始価格", Price(a.StartPrice)) & Row("現在の価格", Price(a.CurrentPrice)) &
            Row("即決価格", If(a.BuyNowPrice > 0, Price(a.BuyNowPrice), "なし")) & Row("個数", a.Quantity.ToString()) &
            Row("終了日時", DateText(a.EndTime)) & Row("オプション", If(a.Flags.Count = 0, "なし", String.Join(" ", a.Flags))) &
            Row("注目のオークション", If(a.Featured > 0, Price(a.Featured), "なし"))
    End Function

    ' The final click: the draft becomes a new auction.
    Private Function Submit(ByVal r As Request) As Response
        Dim user As String = SignedIn(r), a As Auction = Nothing
        If user Is Nothing Then Return NeedLogin(r)
        If Not S.Drafts.TryGetValue(r.Field("draft"), a) OrElse a.Seller <> user Then
            Return Page("出品", "<P>出品データが見つかりません。出品フォームからやり直してください。</P>")
        End If
        S.Drafts.Remove(r.Field("draft"))
        S.List(a)
        Return Page("出品完了", "<H1>出品が完了しました。</H1><P>オークションID：<B>" & a.Id & "</B></P><P>" &
            Link("http://page.auctions.yahoo.co.jp/jp/auction/" & a.Id, a.Title) & "</P><P>" &
            Link("http://openuser.auctions.yahoo.co.jp/jp/show/mystatus?select=selling", "出品中のオークション") & "</P>")
    End Function
End Class
