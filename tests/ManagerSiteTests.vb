' The manager against the stand-in site: its three list fetches read the site's pages over two pages and
' stop at the end, its access counts follow the views, and its five actions (early end, cancel, edit,
' feature, re-listing) change the auctions on the site, as a fetch or the auction's page shows afterwards.
Public Class ManagerSiteTests
    ''' <summary>
    ''' Every test starts the same way: the harness is reset, the data folder is renewed and the
    ''' account named seller is written. That is the same seller the Auctions lines carry.
    ''' </summary>
    Public Sub New()
        Ui.Reset()
        Ui.FreshData()
        Fixtures.WriteSetting("seller", "secret")
    End Sub

    ' Data file lines: n auctions of the account, IDs x<prefix>00000001 on, titles 品<prefix>-<i>, with the keys given (| between).
    Private Shared Function Auctions(ByVal prefix As Integer, ByVal n As Integer, ByVal keys As String) As String
        ' Each line holds tab-separated key=value fields, and the pipes in keys become tabs. For
        ' example, Auctions(1, 2, "watch=3") gives IDs x100000001 and x100000002: the prefix, then
        ' i padded to eight digits. It also gives titles 品1-1 and 品1-2, start 1000, and watch=3
        ' last. With empty keys the line ends in a tab before the line feed.
        Return String.Concat(Enumerable.Range(1, n).Select(Function(i) String.Format("auction{3}id=x{0}{1:D8}{3}seller=seller{3}title=品{0}-{1}{3}" &
            "category=2084005001{3}start=1000{3}{2}" & vbLf, prefix, i, keys.Replace("|", vbTab), vbTab)))
    End Function

    ''' <summary>
    ''' These keys put an auction in the ended state with a fixed end time. The ended-list tests
    ''' read that time back in the list's own format.
    ''' </summary>
    Private Const Ended As String = "state=ended|endtime=2024/01/31 22:00"

    ' Runs a fetch job by its menu item and waits until the manager's flag is cleared.
    Private Shared Function Fetch(ByVal form As Object, ByVal menu As String, ByVal list As String) As ListView
        ' The result of Ui.WaitFor is asserted. A fetch that never clears BrowserFlag therefore
        ' fails the test instead of returning a half-filled list.
        Ui.Click(form, menu)
        Assert.True(Ui.WaitFor(Function() CStr(Ui.Get(form, "BrowserFlag")) = ""))
        ' The same ListView object comes back on each call, so a caller that keeps it sees later
        ' fetches refill it.
        Return CType(Ui.Get(form, list), ListView)
    End Function

    Private Shared Function Row(ByVal list As ListView, ByVal id As String) As String()
        ' First throws when no row has that ID, so a missing auction fails the test here. The
        ' array holds every cell, including the ID.
        Return list.Items.Cast(Of ListViewItem).First(Function(i) i.Text = id).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()
    End Function

    ' Checks the rows of the given IDs and opens a dialog by its menu item; once shown, act starts it. Waits
    ' for the message that ends its run, closes it and gives its rows' status cells.
    Private Shared Function RunDialog(Of T As Form)(ByVal form As Object, ByVal list As ListView, ByVal menu As String, ByVal ids As String(), ByVal done As String, ByVal act As Action(Of T)) As String()
        ' before counts the done messages already logged. A completion message left by an earlier
        ' run, as in the re-listing loop, therefore cannot end this wait early.
        Dim statuses As String() = Nothing, offRow As String() = Nothing, before As Integer = Ui.Messages.Where(Function(m) m = done).Count()
        For Each item As ListViewItem In list.Items
            ' Every row is set, not only the wanted ones, so rows checked for an earlier dialog
            ' are cleared.
            item.Checked = ids.Contains(item.Text)
        Next
        ' The handler is registered before the click, because the click opens the dialog and
        ' returns only after the handler has closed it. statuses and offRow are filled inside the
        ' handler and read after the click.
        Ui.OnShown(Of T)(Sub(d)
                             act(d)
                             ' This waits up to 60 seconds for one more done message than before.
                             ' The wait's result is not checked; the statuses asserted by the
                             ' caller decide the test.
                             Ui.WaitFor(Function() Ui.Messages.Where(Function(m) m = done).Count() > before, 60000)
                             Dim rows As ListView = CType(Ui.Get(d, "ListView"), ListView)
                             ' The status is the last cell of each row, whatever the dialog's
                             ' column count.
                             statuses = rows.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(i.SubItems.Count - 1).Text).ToArray()
                             offRow = Ui.OffRow(rows)
                             d.Close()
                         End Sub)
        Ui.Click(form, menu)
        Assert.Empty(offRow)
        Return statuses
    End Function

    <Fact>
    Public Sub SellingListFillsOverTwoPagesAndStops()
        ' Twelve rows are expected: the eleven open auctions of prefix 1 and the bare one of
        ' prefix 2. The ended, cancelled and other seller's auctions must stay out of the selling
        ' list.
        Using New Site(Auctions(1, 11, "current=1500|bids=2|bidder=b1|server=3|watch=4") & Auctions(2, 1, "") & Auctions(3, 1, Ended) &
                       Auctions(4, 1, "state=cancelled") & Auctions(5, 1, "").Replace("seller=seller", "seller=other"))
            Ui.Run(Sub()
                       Dim form As AuctionMagicManager.MainForm = Fixtures.OpenManager()
                       Dim list As ListView = Fetch(form, "MenuItem_getSellingList", "ListView4")
                       Assert.Equal(12, list.Items.Count)
                       ' CurrentPage ending at 3 is what the test takes as the fetch having gone
                       ' through two pages and stopped.
                       Assert.Equal(3, Ui.Get(form, "CurrentPage"))
                       ' Keys map to cells here. current 1500 shows as 1,500 円, followed by bids
                       ' 2, bidder b1, server 3 and watch 4, while access stays "-".
                       Assert.Equal({"x100000001", "品1-1", "1,500 円", "2", "b1", "6 日", "3", "-", "4"}, Row(list, "x100000001"))
                       ' Without keys the price falls back to start=1000. Bids and bidder show
                       ' "-", server shows 1 and watch shows 0.
                       Assert.Equal({"x200000001", "品2-1", "1,000 円", "-", "-", "6 日", "1", "-", "0"}, Row(list, "x200000001"))
                       form.Close()
                   End Sub)
        End Using
        Assert.Empty(Ui.Errors)
    End Sub

    ' F6 and F7: the ended auctions with a winner, and those without, each list on its own.
    <Theory>
    <InlineData("MenuItem_getReSubmitList1", "ListView2", "|bids=3|bidder=b1|winner=b1", "b1")>
    <InlineData("MenuItem_getReSubmitList2", "ListView3", "", "-")>
    Public Sub EndedListFillsOverTwoPagesAndStops(ByVal menu As String, ByVal name As String, ByVal won As String, ByVal bidder As String)
        ' For the winner list, won gives prefix 1 the winner b1 and prefix 2 none. For the other
        ' list, prefix 1 has no winner and prefix 2 gets the winner b2. Either way the chosen list
        ' holds the eleven prefix-1 auctions, and prefix 3, still open, is in neither.
        Using New Site(Auctions(1, 11, Ended & "|current=2500" & won) & Auctions(2, 1, Ended & If(won = "", "|bids=1|bidder=b2|winner=b2", "")) & Auctions(3, 1, ""))
            Ui.Run(Sub()
                       Dim form As AuctionMagicManager.MainForm = Fixtures.OpenManager()
                       Dim list As ListView = Fetch(form, menu, name)
                       Assert.Equal(11, list.Items.Count)
                       Assert.Equal(3, Ui.Get(form, "CurrentPage"))
                       ' The last auction, x100000011, checks the end of the second page. Its
                       ' cells are the price from current=2500, the end time from Ended, the
                       ' bidder column, the re-listing link built from the ID, and two "-" cells.
                       Assert.Equal({"x100000011", "品1-11", "2,500 円", "1月 31日 22時 0分", bidder, "http://edit.auctions.yahoo.co.jp/jp/show/resubmit?aID=x100000011", "-", "-"}, Row(list, "x100000011"))
                       form.Close()
                   End Sub)
        End Using
        Assert.Empty(Ui.Errors)
    End Sub

    <Fact>
    Public Sub AccessCountsFollowTheViews()
        ' Both auctions start with access=5, so the views the manager makes raise what the next
        ' count fetch reads.
        Using New Site(Auctions(1, 2, "access=5|watch=3"))
            Ui.Run(Sub()
                       Dim form As AuctionMagicManager.MainForm = Fixtures.OpenManager()
                       Dim list As ListView = Fetch(form, "MenuItem_getSellingList", "ListView4")
                       ' MenuItem5 fetches the access counts into the rows already listed. After
                       ' one run x100000002 reads 6, which is 5 plus the view, and watch stays 3.
                       Fetch(form, "MenuItem5", "ListView4")
                       Assert.Equal({"6", "3"}, Row(list, "x100000002").Skip(7))
                       Fetch(form, "MenuItem5", "ListView4")
                       ' A second run reads 7 for x100000001, one more view again. Skip(7) keeps
                       ' only the access and watch cells.
                       Assert.Equal({"7", "3"}, Row(list, "x100000001").Skip(7))
                       form.Close()
                   End Sub)
        End Using
        Assert.Empty(Ui.Errors)
    End Sub

    ' The auction with bids ends won by its top bidder, the one without ends unsold; both leave the selling list.
    ' A row taken off the dialog before the start stays open and in the list.
    <Fact>
    Public Sub EarlyEndMovesTheAuctionsToTheEndedLists()
        Using New Site(Auctions(1, 1, "bids=2|bidder=b1") & Auctions(2, 1, "") & Auctions(3, 1, ""))
            Ui.Run(Sub()
                       Dim form As AuctionMagicManager.MainForm = Fixtures.OpenManager()
                       Dim list As ListView = Fetch(form, "MenuItem_getSellingList", "ListView4")
                       Assert.Equal({"成功", "成功"}, RunDialog(Of AuctionMagicManager.CloseAuction)(form, list, "MenuItem10", {"x100000001", "x200000001", "x300000001"},
                                    "一括早期終了処理が完了しました。", Sub(d)
                                                                 ' Selecting x300000001 and clicking MenuItem1 takes
                                                                 ' that row off the dialog before Start, so only two
                                                                 ' statuses come back.
                                                                 CType(Ui.Get(d, "ListView"), ListView).Items.Cast(Of ListViewItem).First(Function(i) i.Text = "x300000001").Selected = True
                                                                 Ui.Click(d, "MenuItem1")
                                                                 Ui.Click(d, "Start")
                                                             End Sub))
                       ' The list kept from the first fetch is already cut down to the row that
                       ' did not run, without a new fetch.
                       Assert.Equal("x300000001", list.Items.Cast(Of ListViewItem).Single().Text)
                       ' Cell 4 is the top bidder. b1, who placed the bids, is the winner.
                       Assert.Equal("b1", Row(Fetch(form, "MenuItem_getReSubmitList1", "ListView2"), "x100000001")(4))
                       Assert.Equal("x200000001", Fetch(form, "MenuItem_getReSubmitList2", "ListView3").Items.Cast(Of ListViewItem).Single().Text)
                       ' A fresh selling fetch agrees with the local list: the site still has
                       ' x300000001 open.
                       Assert.Equal("x300000001", Fetch(form, "MenuItem_getSellingList", "ListView4").Items.Cast(Of ListViewItem).Single().Text)
                       form.Close()
                   End Sub)
        End Using
        Assert.Empty(Ui.Errors)
    End Sub

    ' Cancelling an auction with bids asks first; cancelled auctions are in none of the lists.
    <Fact>
    Public Sub CancelTakesTheAuctionsOffTheLists()
        ' Prefix 2 adds two auctions, x200000001 and x200000002. Only the first is checked, so the
        ' second is the one left afterwards.
        Using New Site(Auctions(1, 1, "bids=2|bidder=b1") & Auctions(2, 2, ""))
            Ui.Run(Sub()
                       Dim form As AuctionMagicManager.MainForm = Fixtures.OpenManager()
                       Dim list As ListView = Fetch(form, "MenuItem_getSellingList", "ListView4")
                       Assert.Equal({"成功", "成功"}, RunDialog(Of AuctionMagicManager.CancelAuction)(form, list, "MenuItem11", {"x100000001", "x200000001"},
                                    "一括取り消し処理が完了しました。", Sub(d) Ui.Click(d, "Start")))
                       ' Single demands exactly one message naming the cancellation fee. That is
                       ' the confirmation for x100000001, the only checked auction with bids.
                       Assert.StartsWith("入札があるオークションを取り消すとキャンセル料が発生します。", Ui.Messages.Single(Function(m) m.Contains("キャンセル料")))
                       Assert.Equal("x200000002", Fetch(form, "MenuItem_getSellingList", "ListView4").Items.Cast(Of ListViewItem).Single().Text)
                       ' Cancelled auctions show up in neither ended list.
                       Assert.Empty(Fetch(form, "MenuItem_getReSubmitList1", "ListView2").Items)
                       Assert.Empty(Fetch(form, "MenuItem_getReSubmitList2", "ListView3").Items)
                       form.Close()
                   End Sub)
        End Using
        Assert.Empty(Ui.Errors)
    End Sub

    <Fact>
    Public Sub EditAddsToTheDescriptionAndSetsThePaidOption()
        ' Prefix 2 comes first on the site, so the checked auction x100000001 is not the first
        ' row.
        Using site As New Site(Auctions(2, 1, "") & Auctions(1, 1, "description=元の説明"))
            Ui.Run(Sub()
                       Dim form As AuctionMagicManager.MainForm = Fixtures.OpenManager()
                       Dim list As ListView = Fetch(form, "MenuItem_getSellingList", "ListView4")
                       Assert.Equal({"成功"}, RunDialog(Of AuctionMagicManager.UpdateAuction)(form, list, "MenuItem12", {"x100000001"}, "一括編集処理が完了しました。",
                           Sub(d)
                               ' The text contains a CRLF. With checkboxAutoBr set, the site page
                               ' shows it as <br>, as the pattern below expects.
                               CType(Ui.Get(d, "textboxAddComment"), TextBox).Text = "追記" & vbCrLf & "二行目"
                               CType(Ui.Get(d, "checkboxAutoBr"), CheckBox).Checked = True
                               CType(Ui.Get(d, "CheckBox1"), CheckBox).Checked = True
                               Ui.Click(d, "Start")
                           End Sub))
                       form.Close()
                   End Sub)
            Dim page As String = site.AuctionPage("x100000001")
            ' The page is read after Ui.Run returns but inside the Using, while the site still
            ' serves. The .* covers the header text before 追加, which the test does not pin down.
            Assert.Matches("<DIV>元の説明<P>（.* 追加）<BR>追記<br>二行目</P></DIV>", page)
            ' CheckBox1 is the paid option, and it shows on the page as boldSelected.
            Assert.Contains("<TR><TH>オプション</TH><TD>boldSelected</TD></TR>", page)
        End Using
        Assert.Empty(Ui.Errors)
    End Sub

    ' The new amount is taken when it is at least 10 yen above the current one, else the site refuses it.
    <Fact>
    Public Sub FeatureSetsTheAmountOrIsRefusedBelowTheCurrentOnePlusTen()
        ' x100000001 has no amount yet and x200000001 is featured at 95. Prefix 3 is listed but
        ' not checked.
        Using site As New Site(Auctions(3, 1, "") & Auctions(1, 1, "") & Auctions(2, 1, "featured=95"))
            Ui.Run(Sub()
                       Dim form As AuctionMagicManager.MainForm = Fixtures.OpenManager()
                       Dim list As ListView = Fetch(form, "MenuItem_getSellingList", "ListView4")
                       Assert.Equal({"成功", "金額エラー"}, RunDialog(Of AuctionMagicManager.FeatureAuction)(form, list, "MenuItem13", {"x100000001", "x200000001"},
                           "一括注目処理が完了しました。", Sub(d)
                                                   For Each item As ListViewItem In CType(Ui.Get(d, "ListView"), ListView).Items
                                                       item.Selected = True
                                                   Next
                                                   ' Button1 sets the amount 100 on every selected
                                                   ' dialog row before Start.
                                                   CType(Ui.Get(d, "Price"), TextBox).Text = "100"
                                                   Ui.Click(d, "Button1")
                                                   Ui.Click(d, "Start")
                                               End Sub))
                       form.Close()
                   End Sub)
            ' Worked numbers: 100 is at least 0 + 10, so x100000001 takes it. x200000001 needed 95
            ' + 10 = 105, so it is refused and stays at 95 円.
            Assert.Contains("<TR><TH>注目のオークション</TH><TD>100 円</TD></TR>", site.AuctionPage("x100000001"))
            Assert.Contains("<TR><TH>注目のオークション</TH><TD>95 円</TD></TR>", site.AuctionPage("x200000001"))
        End Using
        Assert.Empty(Ui.Errors)
    End Sub

    ' The ended auction is listed again from its own form, pictures and options kept, the free edition's
    ' line added; a second try is refused as already re-listed.
    <Fact>
    Public Sub ReListingListsTheEndedAuctionAgainOnce()
        ' This is one ended auction with no winner, so it appears only in ListView3. It carries a
        ' buy-now price, a paid option, a description and a picture, all of which must survive
        ' re-listing.
        Using site As New Site(Auctions(3, 1, Ended & "|buynow=3000|flags=boldSelected|description=説明|pictures=http://pictures.example/1.jpg"))
            Dim fresh As String = Nothing
            Ui.Run(Sub()
                       Dim form As AuctionMagicManager.MainForm = Fixtures.OpenManager()
                       ' Each pass re-fetches ListView3 and runs the dialog on x300000001. The
                       ' first pass must succeed and the second must be refused as already
                       ' re-listed.
                       For Each status As String In {"成功", "再出品済エラー"}
                           Assert.Equal({status}, RunDialog(Of AuctionMagicManager.ReSubmitAuction)(form, Fetch(form, "MenuItem_getReSubmitList2", "ListView3"), "MenuItem23",
                                        {"x300000001"}, "一括再出品処理が完了しました。", Sub(d) Ui.Click(d, "Start")))
                       Next
                       ' The refused row stays in the list.
                       Assert.Equal("x300000001", CType(Ui.Get(form, "ListView3"), ListView).Items.Cast(Of ListViewItem).Single().Text)
                       ' The new auction takes the next ID of its prefix, x300000002, and cell 1
                       ' is its title.
                       fresh = Row(Fetch(form, "MenuItem_getSellingList", "ListView4"), "x300000002")(1)
                       form.Close()
                   End Sub)
            ' The title is asserted outside Ui.Run, after the closure has filled fresh.
            Assert.Equal("品3-1", fresh)
            Dim page As String = site.AuctionPage("x300000002")
            ' The buy-now price of 3000 comes back formatted as 3,000 円.
            Assert.Contains("<TR><TH>即決価格</TH><TD>3,000 円</TD></TR>", page)
            Assert.Contains("boldSelected", page)
            Assert.Contains("<IMG src=""http://pictures.example/1.jpg"" width=120>", page)
            ' The description is followed by an added right-aligned block.
            Assert.Contains("<DIV>説明<div align=""right"">", page)
        End Using
        Assert.Empty(Ui.Errors)
    End Sub
End Class
